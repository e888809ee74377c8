' Builds SELECT statements over the eight columns of the iSaleOrder table and runs them through
' SqlDataAdapter on a caller-supplied SqlConnection. Results come back as clsDsiSaleOrder sets, a
' clsDtiSaleOrder table or a single clsDriSaleOrder row. Filters take one of three forms: a Long
' matched against SaleOrderID; a ParamArray of SqlParameter objects whose names, without the '@',
' become column names joined with AND; or a Like form that uses LIKE for string-valued parameters.
' Sort variants append ORDER BY only after CheckOrderBy has accepted every term of the caller's
' text. Every method but CheckOrderBy wraps any failure other than ThreadAbortException in an
' ApplicationException that keeps the original as InnerException.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiSaleOrder

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Check that an Order By clause names only columns of iSaleOrder, each
    ''' optionally followed by ASC or DESC.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' The list each sort term is checked against, compared without regard to case, so
        ' "saleorderdate" matches. A column left out of this list cannot be sorted on, even though
        ' the SELECT strings below return it.
        Dim astrColumns As String() = {"SaleOrderID", "SaleOrderNo", "iCustomerCompanyID", _
                                       "SaleOrderDate", "SaleOrderDeliveryNote", "SaleOrderGeneralNote", _
                                       "SaleOrderIsClosed", "SaleOrderIsInactive"}

        ' Each comma-separated piece is one sort term. A trailing or doubled comma yields an empty
        ' term, which fails the zero-word test below, so "SaleOrderNo," is rejected. A Nothing
        ' argument makes Split throw NullReferenceException, which the callers catch and rewrap.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces and tabs separate a column from its direction, and runs of them collapse
            ' because empty entries are dropped: " SaleOrderDate   DESC" gives the two words
            ' "SaleOrderDate" and "DESC".
            Dim astrWords As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A term passes only when it has one or two words, its first word is in the list once
            ' square brackets are trimmed from its ends, and any second word is ASC or DESC in any
            ' case. For example, "[SaleOrderNo] desc, SaleOrderDate" passes, while "SaleOrderNo
            ' DESC NULLS" (three words) and "Total" fail.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 _
                OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) _
                OrElse (astrWords.Length = 2 AndAlso _
                        Not String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso _
                        Not String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                ' The message quotes the whole original text. Callers build their SQL inside a
                ' Try, so their Catch blocks wrap this ArgumentException in an
                ' ApplicationException and it reaches their callers as the inner exception.
                Throw New ArgumentException("Invalid Order By clause: " & strOrderBy)
            End If
        Next

        ' The input is returned exactly as given, not rebuilt from the parsed words. The brackets,
        ' spacing and case the caller wrote go into the SQL unchanged once every term has passed.
        Return strOrderBy

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve a single record as a DataTable that matches the value of the 
    ''' Primary Key.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal lngSaleOrderID As Long _
    ) As clsDtiSaleOrder

        Try

            ' CheckOrderBy runs while this string is built, so an unacceptable sort text throws
            ' before any command exists. The key value reaches the server as the @SaleOrderID
            ' parameter, not as text in the statement.
            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder] " & _
                    "WHERE [SaleOrderID] = @SaleOrderID " & _
                    "ORDER BY " & CheckOrderBy(strOrderBy)

            ' No Open call appears here. SqlDataAdapter.Fill opens a closed connection for the
            ' length of the fill and closes it again, and it leaves an already open connection
            ' open.
            Using scCommand As New SqlCommand(strSelect, scConnection)

                'Add the parameters
                scCommand.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dtiResults As New clsDtiSaleOrder
                    ' The DataTable overload of Fill loads rows directly into this clsDtiSaleOrder
                    ' instance. A key with no match leaves the table with zero rows rather than
                    ' making the method return Nothing.
                    sdaAdapter.Fill(dtiResults)
                    ' Returning inside the Using blocks still disposes the adapter and the
                    ' command. The filled table passes to the caller, who then owns it.
                    Return dtiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown untouched, so the general Catch below does not wrap
            ' it in an ApplicationException.
            Throw
        Catch exError As Exception
            ' Any other failure, such as a rejected sort text or an SQL error, becomes an
            ' ApplicationException. Its message joins a fixed prefix with the original message,
            ' and its InnerException keeps the original.
            Throw New ApplicationException("clsDbiSaleOrder.GetDataTable: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve all records from iSaleOrder Table
    ''' 
    ''' Exceptions:
    ''' ApplicationException
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection _
    ) As clsDsiSaleOrder

        Try

            ' There is no WHERE and no ORDER BY, so every row of iSaleOrder is returned, in
            ' whatever order the server produces.
            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder]"

            Using scCommand As New SqlCommand(strSelect, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    ' The string argument names the DataTable inside the set that receives the
                    ' rows. Fill uses an existing table of that name in clsDsiSaleOrder, or adds
                    ' one if the set has none.
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve all records from iSaleOrder Table Overloaded to include order by
    ''' Exceptions:
    ''' ApplicationException
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection _
    ) As clsDsiSaleOrder

        Try

            ' Same full-table query as GetDataSet, with the checked sort text placed directly
            ' after ORDER BY. An empty strOrderBy fails CheckOrderBy rather than producing an
            ' unsorted query.
            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder] " & _
                    "ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSelect, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve all records from iSaleOrder Table Overloaded to include params
    ''' Exceptions:
    ''' ApplicationException
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams As SqlParameter() _
    ) As clsDsiSaleOrder

        Try

            ' Collects one "[column] = @name" condition per parameter; they are joined with AND
            ' below.
            Dim aList As New List(Of String)

            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder]"

            ' Each parameter's name serves twice. Stripped of '@', it becomes the column name in
            ' the text; unchanged, it is the placeholder the parameter fills.
            For Each spParam As SqlParameter In aspParams
                ' A name without a leading '@' is refused before any SQL runs. This method's own
                ' Catch then rewraps the exception, so the caller sees it nested inside a second
                ' ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@SaleOrderNo" yields
                ' "[SaleOrderNo] = @SaleOrderNo".
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters the list stays empty and no WHERE is added, so the call returns
            ' every row, as the overload without parameters does.
            If aList.Count > 0 Then
                ' Parameters named @SaleOrderNo and @iCustomerCompanyID give " WHERE [SaleOrderNo]
                ' = @SaleOrderNo AND [iCustomerCompanyID] = @iCustomerCompanyID", so a row must
                ' meet every condition.
                strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSelect, scConnection)

                ' The caller's own SqlParameter objects are attached here and supply the values
                ' for the placeholders built above. A SqlParameter can belong to only one
                ' parameter collection at a time, so AddRange throws if an object is already
                ' attached to another command.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve all records from iSaleOrder Table Overloaded to include params
    ''' Exceptions:
    ''' ApplicationException
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams As SqlParameter() _
    ) As clsDsiSaleOrder

        Try

            Dim aList As New List(Of String)

            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aList.Count > 0 Then
                strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause in SQL, so it is appended last. CheckOrderBy
            ' runs only after every parameter name has passed the '@' check.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)


            Using scCommand As New SqlCommand(strSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve all records from iSaleOrder Table Overloaded to include params
    ''' Exceptions:
    ''' ApplicationException
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetLike( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams As SqlParameter() _
    ) As clsDsiSaleOrder

        Try

            Dim aList As New List(Of String)

            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The runtime type of the value picks the operator. A String value gets LIKE, so
                ' wildcards written into the value decide the match: Value "SO-10%" matches every
                ' SaleOrderNo starting with "SO-10". Any other value, including Nothing or DBNull,
                ' gets =.
                If TypeOf (spParam.Value) Is String Then
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aList.Count > 0 Then
                strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve all records from iSaleOrder Table Overloaded to include params
    ''' Exceptions:
    ''' ApplicationException
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams As SqlParameter() _
    ) As clsDsiSaleOrder

        Try

            Dim aList As New List(Of String)

            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf (spParam.Value) Is String Then
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aList.Count > 0 Then
                strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Same as GetDataSetLike, with the checked sort text appended after the mixed = and
            ' LIKE conditions.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)


            Using scCommand As New SqlCommand(strSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve a single record as a DataSet that matches the value of the 
    ''' Primary Key.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal lngSaleOrderID As Long _
    ) As clsDsiSaleOrder

        Try

            ' Filters on the key but has no ORDER BY; GetDataSetSort called with the same key adds
            ' one.
            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder] " & _
                    "WHERE [SaleOrderID] = @SaleOrderID"

            ' The Long is bound through AddWithValue, which infers the parameter type from the
            ' value, giving BigInt for a Long.
            Using scCommand As New SqlCommand(strSelect, scConnection)

                'Add the parameters
                scCommand.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' A new set is created on every call, so calls share no results. An unmatched
                    ' key leaves its iSaleOrder table empty.
                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve a single record as a DataSet that matches the value of the 
    ''' Primary Key. Overloaded to include Order By.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal lngSaleOrderID As Long _
    ) As clsDsiSaleOrder

        Try

            ' Same key query as the GetDataSet overload above, with the checked sort text after
            ' the WHERE clause.
            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder] " & _
                    "WHERE [SaleOrderID] = @SaleOrderID " & _
                    "ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSelect, scConnection)

                'Add the parameters
                scCommand.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataSet: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve a single record that matches the value of the 
    ''' Primary Key.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection, _
        ByVal lngSaleOrderID As Long _
    ) As clsDsiSaleOrder

        Try

            ' Runs the same key query as GetDataSet(scConnection, lngSaleOrderID) and returns the
            ' same kind of set. Zero rows come back as an empty iSaleOrder table, not as Nothing.
            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder] " & _
                    "WHERE [SaleOrderID] = @SaleOrderID"

            Using scCommand As New SqlCommand(strSelect, scConnection)

                'Add the parameters
                scCommand.Parameters.AddWithValue("@SaleOrderID", lngSaleOrderID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetRecord: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve a single record as a DataSet that matches the value of the
    ''' Individual Clause Parameterized Where.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams As SqlParameter() _
    ) As clsDsiSaleOrder

        Try

            Dim aList As New List(Of String)

            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder]"

            ' Nothing here limits the result to one row: every row meeting all the conditions is
            ' loaded into the set.
            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If aList.Count > 0 Then
                strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetRecord: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve a single record as a DataSet that matches the value of the
    ''' Individual Clause Parameterized Where.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetRecordLike( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams As SqlParameter() _
    ) As clsDsiSaleOrder

        Try

            Dim aList As New List(Of String)

            Dim strSelect As String = _
                "SELECT " & _
                    "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                    "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                    "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                    "FROM [iSaleOrder]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' As in GetDataSetLike, string values choose LIKE and all others choose =. For
                ' example, @SaleOrderNo = "SO%" together with @SaleOrderIsClosed = False gives
                ' "[SaleOrderNo] LIKE @SaleOrderNo AND [SaleOrderIsClosed] = @SaleOrderIsClosed".
                If TypeOf (spParam.Value) Is String Then
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aList.Count > 0 Then
                strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiResults As New clsDsiSaleOrder
                    sdaAdapter.Fill(dsiResults, "iSaleOrder")
                    Return dsiResults

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetRecord: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''
    ''' Retrieve selected columns of the first DataRow in a DataTable of all
    ''' records, read within the given transaction.
    ''' If no rows, return Nothing.
    '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction _
        ) As clsDriSaleOrder

        ' Starts as Nothing and is assigned only inside the row-count check, so the method returns
        ' Nothing when the table is empty.
        Dim driData As clsDriSaleOrder = Nothing

        Try

            Dim strSelect As String = _
                "SELECT " & _
                "[SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], " & _
                "[SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], " & _
                "[SaleOrderIsClosed], [SaleOrderIsInactive] " & _
                "FROM [iSaleOrder]"

            ' The transaction is passed to the command because SqlClient refuses to run a command
            ' on a connection with a pending local transaction unless the command is enlisted in
            ' it. The connection must therefore already be open, since a transaction cannot exist
            ' on a closed one.
            Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Using dtiTable As New clsDtiSaleOrder()

                        ' Every row of iSaleOrder is read, though only the first is kept.
                        sdaAdapter.Fill(dtiTable)

                        If dtiTable.Rows.Count > 0 Then
                            ' The cast needs clsDtiSaleOrder to produce clsDriSaleOrder rows; if
                            ' it does not, the Catch below wraps the InvalidCastException. With no
                            ' ORDER BY, row 0 is whichever row the server sends first.
                            driData = CType(dtiTable.Rows(0), clsDriSaleOrder)
                        End If

                    End Using

                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' Rethrown unwrapped, as in the other methods, so only ordinary failures get the
            ' ApplicationException wrapper.
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiSaleOrder.GetDataRow: " & _
                                            "Error retrieving data from table ""iSaleOrder"": " & exError.Message, exError)
        End Try

        ' Returned after the Try so that both outcomes, row found or not, leave through one point.
        ' Nothing means the table had no rows.
        Return driData

    End Function

End Class
