' Reads rows of the iTransactionType table over a SqlConnection supplied by the caller, and
' returns them either as the typed table clsDtiTransactionType or as the typed DataSet
' clsDsiTransactionType. Every query selects the same three columns. Variants add one of these: an
' equality WHERE built from SqlParameter names, a LIKE match for string values, a lookup by ID, or
' an ORDER BY that must first pass CheckOrderBy. Each method builds the SQL text, attaches its
' parameters to a SqlCommand, and lets a SqlDataAdapter fill a new typed container, disposing the
' command and adapter but leaving the connection to the caller. Failures other than
' ThreadAbortException reach the caller as ApplicationException, with the original exception kept
' as the inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

' Recordset Functions for iTransactionType table
Partial Friend NotInheritable Class clsDbiTransactionType

#Region "Data Structures"

#End Region

#Region "Datatable Functions - DataTable Returned"

    '''<summary>
    '''	Retrieves data from table into a DataTable
    '''</summary>
    '''<param name="scConnection">
    ''' 	A valid SqlConnection
    '''</param>
    '''<param name="aspParams">
    ''' An array of SqlParameters
    '''</param>
    '''<returns>clsDbiTransactionType.clsDtiTransactionType; An instance of clsDbiTransactionType.clsDtiTransactionType</returns>
    '''<remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTransactionType.clsDtiTransactionType
        ' Everything below, including the parameter-name check, runs inside this Try. A bad name
        ' therefore reaches the caller wrapped by the generic handler, with its text appended to
        ' the table error message.
        Try
            Dim lstWhere As New List(Of String)
            ' Fill matches result columns to the typed table's columns by name. Renaming a column
            ' here without changing clsDtiTransactionType would leave the typed column empty and
            ' make Fill add a new one.
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                ' Each parameter name doubles as the column to filter on, so "@iTransactionTypeNo"
                ' filters [iTransactionTypeNo]. A name without the leading @ is rejected before
                ' any SQL is sent.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If
                ' Trim removes @ from both ends of the name. For "@iTransactionTypeNo" this adds
                ' "[iTransactionTypeNo] = @iTransactionTypeNo". The value never enters the SQL
                ' text; it travels as the parameter.
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' Called with no parameters, the ParamArray is an empty array, no WHERE is added and
            ' every row comes back. With two parameters the text becomes "... WHERE
            ' [iTransactionTypeNo] = @iTransactionTypeNo AND [iTransactionTypeDescription] =
            ' @iTransactionTypeDescription". Conditions are only ever joined with AND.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            ' The Using disposes the command on exit but never the connection, which stays owned
            ' by the caller.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' These are the same objects whose names built the WHERE, so each placeholder
                ' finds its value by name and the order of arguments does not matter.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtbTable As New clsDbiTransactionType.clsDtiTransactionType

                    ' Fill opens the connection if it is closed and closes it again afterwards; a
                    ' connection the caller already opened is left open. No matching rows gives an
                    ' empty table, not an error.
                    sdaAdapter.Fill(dtbTable)

                    ' Returning inside the Using blocks disposes the adapter and command before
                    ' the caller receives the table. The rows already loaded stay in the table.
                    Return dtbTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            ' ThreadAbortException is caught first and rethrown unchanged, because it derives from
            ' Exception and would otherwise be wrapped here. Everything else is wrapped, with the
            ' original kept as InnerException.
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''	Retrieves data from table into a DataTable
    '''</summary>
    '''<param name="scConnection">
    ''' 	A valid SqlConnection
    '''</param>
    '''<param name="aspParams">
    ''' An array of SqlParameters
    '''</param>
    '''<returns>clsDbiTransactionType.clsDtiTransactionType; An instance of clsDbiTransactionType.clsDtiTransactionType</returns>
    '''<remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTransactionType.clsDtiTransactionType
        ' Same equality filtering as the ParamArray GetDataTable, plus a sort. strOrderBy comes
        ' first because Visual Basic requires the ParamArray to be the last parameter.
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY goes after the WHERE so the clauses appear in valid SQL order. CheckOrderBy
            ' passes accepted text through unchanged: "iTransactionTypeNo DESC" yields "... ORDER
            ' BY iTransactionTypeNo DESC". Null or malformed text throws.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtbTable As New clsDbiTransactionType.clsDtiTransactionType

                    sdaAdapter.Fill(dtbTable)

                    Return dtbTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            ' A sort rejected by CheckOrderBy also lands here and receives this message prefix.
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''	Retrieves data from table into a DataTable
    '''</summary>
    '''<param name="scConnection">
    ''' 	A valid SqlConnection
    '''</param>
    '''<param name="aspParams">
    ''' An array of SqlParameters
    '''</param>
    '''<returns>clsDbiTransactionType.clsDtiTransactionType; An instance of clsDbiTransactionType.clsDtiTransactionType</returns>
    '''<remarks></remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTransactionType.clsDtiTransactionType
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If

                ' The operator is chosen per parameter from the runtime type of Value. A String
                ' value "Sale%" for @iTransactionTypeDescription gives
                ' "[iTransactionTypeDescription] LIKE @iTransactionTypeDescription", and the %
                ' comes from the caller because nothing adds wildcards. A string with no % still
                ' uses LIKE, where _ and [ in it act as pattern characters.
                If TypeOf (spCurrent.Value) Is String Then
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    ' Any non-String value, such as a Long 5 for @iTransactionTypeID, takes the
                    ' equality form. So do Nothing and DBNull.Value, because neither is a String.
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            ' LIKE and equality conditions are combined with AND, the same as in the equality-only
            ' methods.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtbTable As New clsDbiTransactionType.clsDtiTransactionType

                    sdaAdapter.Fill(dtbTable)

                    Return dtbTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''	Retrieves data from table into a DataTable
    '''</summary>
    '''<param name="scConnection">
    ''' 	A valid SqlConnection
    '''</param>
    '''<param name="aspParams">
    ''' An array of SqlParameters
    '''</param>
    '''<returns>clsDbiTransactionType.clsDtiTransactionType; An instance of clsDbiTransactionType.clsDtiTransactionType</returns>
    '''<remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTransactionType.clsDtiTransactionType
        ' Combines the per-type LIKE selection of GetDataTableLike with the ORDER BY handling of
        ' GetDataTableSort.
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If

                If TypeOf (spCurrent.Value) Is String Then
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' The sort is checked only after the WHERE loop. When both a parameter name and the
            ' sort are bad, the parameter error is the one reported.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtbTable As New clsDbiTransactionType.clsDtiTransactionType

                    sdaAdapter.Fill(dtbTable)

                    Return dtbTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngiTransactionTypeID As Long) As clsDbiTransactionType.clsDtiTransactionType
        Try
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which is BigInt. For an
                ' ID of 7 the table holds the rows whose iTransactionTypeID is 7, or none if there
                ' are no such rows.
                scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtbTable As New clsDbiTransactionType.clsDtiTransactionType

                    sdaAdapter.Fill(dtbTable)

                    Return dtbTable
                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Keyed lookup with a sort applied.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngiTransactionTypeID As Long) As clsDbiTransactionType.clsDtiTransactionType
        Try
            ' CheckOrderBy runs while this string is built, before any command exists, so a
            ' rejected sort never reaches the server.
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtbTable As New clsDbiTransactionType.clsDtiTransactionType

                    sdaAdapter.Fill(dtbTable)

                    Return dtbTable
                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "DataSet Functions - DataSet Returned"

    '''<summary>
    '''	Retrieves data from table into a clsDsiTransactionType instance.
    '''</summary>
    '''<param name="scConnection">
    ''' 	A valid SqlConnection
    '''</param>
    '''<returns>clsDsiTransactionType; An instance of clsDsiTransactionType</returns>
    '''<remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiTransactionType
        ' A call with only a connection resolves to this overload rather than the ParamArray one,
        ' because it needs no ParamArray expansion. It returns every row.
        Try
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    ' Rows go into the DataSet table named "iTransactionType". If
                    ' clsDsiTransactionType defines a table by that name the rows land there;
                    ' otherwise Fill creates one. The DataSet is new, so it holds only this
                    ' query's rows.
                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            ' The GetDataSet prefix separates failures on the DataSet path from the GetDataTable
            ' ones.
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    '''	Retrieves data from table into a clsDsiTransactionType instance.
    '''</summary>
    '''<param name="scConnection">
    ''' 	A valid SqlConnection
    '''</param>
    '''<returns>clsDsiTransactionType; An instance of clsDsiTransactionType</returns>
    '''<remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiTransactionType
        Try
            ' Sorting without filtering: the validated order text is appended directly after the
            ' table name.
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' ParamArray equality filter returning a DataSet. It builds the WHERE exactly as the DataTable
    ''' version does, so the same @-name and AND rules apply.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    ' Same target table name as in the other DataSet methods, so callers always
                    ' read results from the "iTransactionType" table of the DataSet.
                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter plus sort into a DataSet. The order string is validated only after the WHERE
    ''' is built.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' The validated sort follows the optional WHERE, so it works whether or not any
            ' parameters were given.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' DataSet form of GetDataTableLike: String values are matched with LIKE, all other values with
    ''' equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If

                ' Same runtime-type test as GetDataTableLike. A string holding digits still gets
                ' LIKE, because the type decides, not the content.
                If TypeOf (spCurrent.Value) Is String Then
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' DataSet form of GetDataTableLikeSort, with the same order of checks: parameter names first,
    ''' then the sort.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            ' Construct where clause.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spCurrent.ParameterName)
                End If

                If TypeOf (spCurrent.Value) Is String Then
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' Appended last, after the LIKE and equality conditions are joined.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Keyed DataSet lookup. An Integer or Long ID selects this overload, as with the DataTable
    ''' version.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType
        Try
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The ID is bound as a BigInt parameter. An unknown ID leaves the
                ' "iTransactionType" table empty rather than failing.
                scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Keyed DataSet lookup with a sort. CheckOrderBy is evaluated during string building, so an
    ''' invalid sort throws before the command is created.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType
        Try
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New clsDsiTransactionType

                    sdaAdapter.Fill(dtsDataSet, "iTransactionType")

                    Return dtsDataSet
                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            'We explicitly want to allow this exception to pass through 
            'Exception handling without interface
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
    End Function

#End Region

    ' Accepts only column names, optionally qualified and followed by ASC or DESC, separated by commas.
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Each comma-separated item may carry a "qualifier." prefix, then a column of word
        ' characters optionally in brackets, then optional ASC or DESC after whitespace;
        ' surrounding spaces are allowed. IgnoreCase lets "desc" pass. "iTransactionTypeNo desc,
        ' [iTransactionTypeID]" matches. An empty string fails because at least one word character
        ' is required, and "iTransactionTypeNo;" fails on the semicolon. OrElse keeps
        ' Regex.IsMatch from being called with Nothing, which would throw ArgumentNullException.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, _
            "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", _
            RegexOptions.IgnoreCase) Then
            ' Nothing concatenates as an empty string, so a null sort gives "Invalid sort order:
            ' ". The calling method's catch then wraps this exception.
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        End If
        ' The text is returned unchanged, not normalised, so its spacing, brackets and case reach
        ' the SQL exactly as the caller wrote them.
        Return strOrderBy
    End Function

End Class	' clsDbiTransactionType
