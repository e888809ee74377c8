' Reads rows of the [iInventoryItemTracking] table through a caller-supplied SqlConnection and
' returns them in a typed DataTable or a typed DataSet. Every public method starts from the same
' eight-column SELECT. Each one then adds a WHERE from a single id or from SqlParameters,
' optionally adds an ORDER BY, and fills the result with a SqlDataAdapter. Filter column names
' come from parameter names and are bracket-quoted by QuoteTrackingColumnName. Caller sort text is
' rebuilt by BuildTrackingOrderBy, which accepts only the table's eight columns with an optional
' ASC or DESC. The connection is never opened here; Fill opens a closed connection for the call
' and closes it again, and leaves an already open one open.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiInventoryItemTracking

#Region " Methods "

#Region " Public "

#Region " GetDataTableLikeSort(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataTable, in the specified order.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking

        ' Any failure inside this block, including a rejected parameter name or sort expression,
        ' reaches the Catch clauses below and leaves the method as an ApplicationException, except
        ' a thread abort.
        Try

            ' Holds one predicate per parameter; they are joined with AND, so a row must satisfy
            ' all of them.
            Dim lstWheres As New List(Of String)

            '-- Build SQL SELECT statement with passed parameters as filters.

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Each parameter name does double duty: without its '@' it is the column name, and
            ' with it it is the placeholder. For example, "@SerialNumber" holding "AB%" becomes
            ' "[SerialNumber] LIKE @SerialNumber".
            For Each spParam As SqlParameter In aspParams
                ' Names without the leading '@' are rejected before any SQL is sent. Trim("@"c)
                ' removes '@' from both ends, so "@LotID@" would still filter on [LotID].
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only String values use LIKE, so wildcards the caller puts in the value (% and _)
                ' take effect. Every other type, including DBNull, uses "=", and "= NULL" matches
                ' no rows under standard ANSI null handling.
                If TypeOf spParam.Value Is String Then
                    lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " = " & spParam.ParameterName)
                End If
            Next

            ' With an empty ParamArray no WHERE is added and every row is returned. Two parameters
            ' give, for example, " WHERE [InventoryID] = @InventoryID AND [LotID] LIKE @LotID".
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause. The caller's text is not appended as is but
            ' rebuilt from known column names, so a bad sort throws before the command is created.
            strSQL &= " ORDER BY " & BuildTrackingOrderBy(strOrderBy)

            '-- Execute sql command.

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The same parameter objects are attached, so each placeholder written into the
                ' WHERE text finds a value with the matching name.
                cmdSelect.Parameters.AddRange(aspParams)

                ' The adapter runs the command as its SelectCommand. Both are disposed on leaving
                ' the Using blocks, even on the Return path.
                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    ' A fresh typed table is created on each call, so the result never carries
                    ' rows from an earlier query.
                    Dim dt As New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking

                    ' Rows are added to the typed table by matching result column names. When
                    ' nothing matches, the table comes back empty rather than Nothing.
                    daData.Fill(dt)

                    Return dt

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged so it is not hidden inside an
            ' ApplicationException.
            Throw

        Catch ex As Exception

            ' Every other error is wrapped with the table name and the original message, and the
            ' original exception is kept as InnerException for callers that need the SqlException
            ' detail.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataTable(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataTable.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryItemTrackingID As Long) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking

        ' Looks up by id with plain equality; there is no LIKE or parameter-name handling on this
        ' path.
        Try

            ' The id is bound as a parameter and never concatenated into the SQL text.
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                cmdSelect.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dt As New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking

                    ' An id that matches no row yields an empty table, not an error.
                    daData.Fill(dt)

                    Return dt

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataTableSort(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataTable, in the specified order.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryItemTrackingID As Long) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking

        ' The sort text is validated while the SQL string is built inside this Try. An invalid
        ' column therefore surfaces as an ApplicationException whose InnerException is the one
        ' BuildTrackingOrderBy raised.
        Try

            ' The single-id WHERE comes before the ORDER BY built from the caller's sort text.
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID ORDER BY " & BuildTrackingOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Only the id is bound; the ORDER BY contains no placeholders.
                cmdSelect.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim dt As New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking

                    daData.Fill(dt)

                    Return dt

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSet(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns all records in the [iInventoryItemTracking] table in a DataSet.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiInventoryItemTracking

        ' Returns the whole table, unfiltered and in no guaranteed order, because no ORDER BY is
        ' added.
        Try

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    ' Rows go into the DataSet table named "iInventoryItemTracking". Fill creates
                    ' a table of that name if the DataSet does not already have one.
                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSetSort(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns all records in the [iInventoryItemTracking] table in a DataSet,
    ''' in the specified order.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiInventoryItemTracking

        ' Same as the unfiltered GetDataSet, but with an ORDER BY built from the caller's sort
        ' text.
        Try

            ' An empty or Nothing sort string is rejected by BuildTrackingOrderBy, so this
            ' overload always needs at least one column.
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] ORDER BY " & BuildTrackingOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    ' Fill targets the same table name as every other DataSet method here, so
                    ' callers can read results the same way.
                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSet(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataSet.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryItemTracking

        ' Unlike the "Like" variants, every parameter here is compared with "=", strings included.
        Try

            Dim lstWheres As New List(Of String)

            '-- Build SQL SELECT statement with passed parameters as filters.

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Builds "[Column] = @Column" for each parameter. For example, "@SerialNumber" holding
            ' "AB%" matches only the literal text AB%.
            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because the name is reused both as the placeholder
                ' and, once stripped, as the column.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The column name is only bracket-quoted, not checked against the table. An
                ' unknown name fails at the server and comes back wrapped.
                lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " = " & spParam.ParameterName)
            Next

            ' No parameters means no WHERE, so the overload then returns every row.
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            '-- Execute sql command.

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Adds the caller's parameters so each "= @Name" term written above has its value.
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSetSort(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataSet, in the specified order.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryItemTracking

        ' Filters by equality on each parameter, then sorts with the validated ORDER BY.
        Try

            Dim lstWheres As New List(Of String)

            '-- Build SQL SELECT statement with passed parameters as filters.

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Each parameter adds one equality term; their order only affects the text, not the
            ' result.
            For Each spParam As SqlParameter In aspParams
                ' This check runs before the sort text is validated, so a bad parameter name is
                ' reported first.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " = " & spParam.ParameterName)
            Next

            If lstWheres.Count > 0 Then
                ' The terms are joined with " AND ", so adding a parameter can only narrow the
                ' result.
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            ' Appended after the optional WHERE. For example, "Quantity desc" becomes " ORDER BY
            ' [Quantity] DESC".
            strSQL &= " ORDER BY " & BuildTrackingOrderBy(strOrderBy)

            '-- Execute sql command.

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Parameters are bound only after the full SQL text, including ORDER BY, is final.
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSetLike(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataSet.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryItemTracking

        ' Same filtering as GetDataTableLikeSort, but the result is a DataSet with no ORDER BY.
        Try

            Dim lstWheres As New List(Of String)

            '-- Build SQL SELECT statement with passed parameters as filters.

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Strings give LIKE terms and other values give "=" terms, so a mixed call such as
            ' @LotID "L%" with @InventoryID 7 combines both kinds.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The runtime type of Value decides the operator, not the parameter's declared
                ' SqlDbType.
                If TypeOf spParam.Value Is String Then
                    lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " = " & spParam.ParameterName)
                End If
            Next

            ' An empty ParamArray skips the WHERE and returns the whole table.
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            '-- Execute sql command.

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The placeholder names in the text and the attached parameters are the same
                ' objects' names, so they always line up.
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSetLikeSort(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataSet, in the specified order.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryItemTracking

        ' Combines LIKE/equality filtering with the validated ORDER BY and returns a DataSet.
        Try

            Dim lstWheres As New List(Of String)

            '-- Build SQL SELECT statement with passed parameters as filters.

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Loops over the caller's parameters in order, building one predicate each.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values get LIKE so caller wildcards apply; all other values get "=".
                If TypeOf spParam.Value Is String Then
                    lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " LIKE " & spParam.ParameterName)
                Else
                    lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " = " & spParam.ParameterName)
                End If
            Next

            ' The WHERE is written only when there is at least one predicate.
            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            ' The sort text is validated here, after the filters have been checked.
            strSQL &= " ORDER BY " & BuildTrackingOrderBy(strOrderBy)

            '-- Execute sql command.

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Binds the caller's parameters to the finished command text.
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSet(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataSet.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryItemTrackingID As Long) As clsDsiInventoryItemTracking

        ' Single-id lookup returning a DataSet instead of a DataTable.
        Try

            ' The WHERE compares only the key column, with the id bound as
            ' @InventoryItemTrackingID.
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelect.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    ' A missing id leaves the "iInventoryItemTracking" table empty; the DataSet
                    ' itself is still returned.
                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSetSort(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the records in the [iInventoryItemTracking] table that match the given 
    ''' conditions in a DataSet, in the specified order.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryItemTrackingID As Long) As clsDsiInventoryItemTracking

        ' Single-id lookup that also appends the validated ORDER BY to the query.
        Try

            ' An invalid sort string throws while this line runs, before the command is created.
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID ORDER BY " & BuildTrackingOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelect.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetRecord(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a strongly-typed data set containing only the specified record.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryItemTrackingID As Long) As clsDsiInventoryItemTracking

        ' Runs the same query as the single-id GetDataSet. Whether a row exists is shown by the
        ' row count of the returned table.
        Try

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The id is bound as a bigint parameter, as in the other id overloads.
                cmdSelect.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetRecord: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetRecord(...) "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a strongly-typed data set containing only the specified record.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryItemTracking

        ' Equality filter over the given parameters. Nothing limits the result to one row: every
        ' row matching all filters is returned, and with no parameters that is every row.
        Try

            Dim lstWheres As New List(Of String)

            '-- Build SQL SELECT statement with passed parameters as filters.

            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Each parameter becomes "[Column] = @Column"; no LIKE is used on this path.
            For Each spParam As SqlParameter In aspParams
                ' Parameter names must start with '@' because the stripped name becomes the
                ' column.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWheres.Add(QuoteTrackingColumnName(spParam.ParameterName.Trim("@"c)) & " = " & spParam.ParameterName)
            Next

            If lstWheres.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")
            End If

            '-- Execute sql command.

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlClient.SqlDataAdapter(cmdSelect)

                    Dim ds As New clsDsiInventoryItemTracking

                    ' Rows land in the DataSet table named "iInventoryItemTracking", as for the
                    ' GetDataSet overloads.
                    daData.Fill(ds, "iInventoryItemTracking")

                    Return ds

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryItemTracking.GetRecord: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#End Region

#Region " Private "

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the given column name as a bracket-delimited SQL identifier.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Shared Function QuoteTrackingColumnName(ByVal strName As String) As String

        ' Doubles any ']' so the name cannot close the bracket early. For example, "Lot]ID"
        ' becomes "[Lot]]ID]", which SQL Server reads as the single identifier Lot]ID.
        Return "[" & strName.Replace("]", "]]") & "]"

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Rebuilds an ORDER BY list from column names of the [iInventoryItemTracking]
    ''' table, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Shared Function BuildTrackingOrderBy(ByVal strOrderBy As String) As String

        ' These are the only column names an ORDER BY may contain; they match the SELECT list.
        Dim astrColumns() As String = {"InventoryItemTrackingID", "InventoryID", "SerialNumber", "PalletID", "LotID", "Quantity", "DateCode", "CheckOutQuantity"}
        Dim lstTerms As New List(Of String)

        ' Each comma-separated term is checked and rebuilt on its own. A Nothing argument throws
        ' NullReferenceException here, and an empty string or trailing comma gives an empty term,
        ' which is rejected below.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Any run of spaces, tabs or line breaks separates the column from the direction, so
            ' "LotID   DESC" gives two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column alone or a column plus one direction. "LotID DESC X" has
            ' three parts and is refused.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strColumn As String = astrParts(0)
            ' A table prefix, bracketed or not, is removed case-insensitively. For example,
            ' "[iInventoryItemTracking].[LotID]" leaves "[LotID]".
            If strColumn.StartsWith("[iInventoryItemTracking].", StringComparison.OrdinalIgnoreCase) Then
                strColumn = strColumn.Substring("[iInventoryItemTracking].".Length)
            ElseIf strColumn.StartsWith("iInventoryItemTracking.", StringComparison.OrdinalIgnoreCase) Then
                strColumn = strColumn.Substring("iInventoryItemTracking.".Length)
            End If
            ' Strips the brackets around the column, so "[LotID]" and "LotID" are treated alike.
            strColumn = strColumn.Trim("["c, "]"c)

            Dim strName As String = strColumn
            ' The comparison ignores case, and strMatch takes the list's own spelling. For
            ' example, "lotid" yields "LotID".
            Dim strMatch As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            ' No match leaves Nothing. The error quotes the term as the caller wrote it, prefix
            ' included.
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrParts(0))

            ' The emitted name comes from the fixed list, not from the caller's text, so only
            ' known columns reach the SQL.
            Dim strSortTerm As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' Only ASC or DESC, in any case, is accepted, and it is written uppercase. "lotid
                ' desc" becomes "[LotID] DESC".
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strSortTerm &= " " & astrParts(1).ToUpperInvariant()
                Else
                    ' Any other second word, such as "DOWN", rejects the whole expression.
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If

            lstTerms.Add(strSortTerm)
        Next

        ' Terms keep the caller's order. For example, "Quantity desc,
        ' iInventoryItemTracking.DateCode" becomes "[Quantity] DESC, [DateCode]".
        Return Join(lstTerms.ToArray, ", ")

    End Function

#End Region

#End Region

End Class
