' Reads rows of the iInventory table through a connection and transaction supplied by the caller,
' and returns them as one typed row, a typed table or a typed data set. Every method selects the
' same ten columns. Some methods filter by one InventoryID, some build a WHERE clause from the
' names of the SqlParameter objects passed in, and some read the whole table; the Sort variants
' also append an ORDER BY text that is first checked against a character pattern. Each method runs
' its query with SqlDataAdapter.Fill. Any failure other than a thread abort is wrapped in an
' ApplicationException that keeps the original error, and nothing here commits or rolls back the
' caller's transaction.
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventory

#Region "Public Methods"

#Region "Get Data Row"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves a data row (iInventory) using parameters for column values
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' <param name="aspParams">
    ''' Parameters or search criteria
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventory
        ' Stays Nothing unless the query returns at least one row, so callers get Nothing, not an
        ' exception, when no row matches.
        Dim driReturn As clsDriInventory = Nothing

        Try
            ' Holds one condition per parameter; they are joined with AND, so a row must satisfy
            ' all of them to be returned.
            Dim alstrWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String

            ' Fill maps result columns to the typed table by name, so this column list and the
            ' columns of clsDtiInventory have to stay in step.
            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]"

            ' An empty ParamArray adds no conditions, so a call with no parameters reads the whole
            ' table and returns its first row.
            For Each spParam In aspParams
                ' Each parameter name is used both as the column name and as the placeholder, so
                ' it must start with '@'. This exception is raised inside the Try, so the caller
                ' receives it wrapped by the Catch below, after the "Error retrieving data"
                ' prefix.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@") strips '@' from both ends to get the column name; for example
                ' "@LocationID" yields "[LocationID] = @LocationID". Only the name reaches the SQL
                ' text; the value is sent as a parameter.
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then
                ' For example, the parameters "@ItemID" and "@LocationID" give " WHERE [ItemID] =
                ' @ItemID AND [LocationID] = @LocationID".
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' The command runs on the caller's connection and inside the caller's transaction;
            ' committing or rolling back is left to the caller.
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' These parameter objects are the ones named in the SQL text. ADO.NET lets a
                ' SqlParameter belong to only one collection at a time, so each call needs
                ' parameter objects that are not already attached to another command.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    ' The typed table is disposed when this block ends; only one of its rows is
                    ' handed back.
                    Using dtSelect As New clsDtiInventory
                        ' Fill opens the connection if it is closed and restores its original
                        ' state afterwards.
                        adSelect.Fill(dtSelect)
                        If dtSelect.Rows.Count > 0 Then
                            ' When several rows match, only the first is returned, and without an
                            ' ORDER BY the server decides which row comes first. The cast relies
                            ' on the typed table creating clsDriInventory rows. Disposing the
                            ' table does not clear those rows, so the returned row stays readable
                            ' after the block ends.
                            driReturn = CType(dtSelect.Rows(0), clsDriInventory)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged, so a thread abort is not wrapped in the ApplicationException
            ' below.
            Throw
        Catch exAny As Exception
            ' Every other failure, including the missing '@' check above, becomes an
            ' ApplicationException whose message names the method and the table and whose
            ' InnerException keeps the original error.
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return driReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves a data row (iInventory) using parameters for column values
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' <param name="aspParams">
    ''' Parameters or search criteria
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventory
        ' As in GetDataRow, Nothing is returned when no row matches.
        Dim driReturn As clsDriInventory = Nothing

        Try
            Dim alstrWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]"

            ' Builds the same AND-joined conditions as GetDataRow, but chooses the operator for
            ' each parameter from the runtime type of its Value.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a value whose runtime type is String gets LIKE, so any wildcards must be
                ' inside the value. For example, "@Code" with value "AB%" gives "[Code] LIKE
                ' @Code" and matches values that start with AB. A numeric or DBNull value is not a
                ' String and gets "=".
                If TypeOf spParam.Value Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtSelect As New clsDtiInventory
                        adSelect.Fill(dtSelect)
                        If dtSelect.Rows.Count > 0 Then
                            ' LIKE patterns can match many rows; only the first one returned by
                            ' the server is kept.
                            driReturn = CType(dtSelect.Rows(0), clsDriInventory)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort passes through without being wrapped.
            Throw
        Catch exAny As Exception
            ' The wrapped message uses the same text as the GetDataRow overloads.
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return driReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves a data row (iInventory) using a single parameter
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryID As Long) As clsDriInventory
        ' Nothing is returned when no row has this InventoryID.
        Dim driReturn As clsDriInventory = Nothing

        Try
            Dim strSQL As String

            ' The ID is the only condition and its placeholder name is fixed, so no parameter-name
            ' check is needed here.
            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]" _
                & " WHERE [InventoryID] = @InventoryID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Long argument, which gives a bigint
                ' parameter.
                cmdSelect.Parameters.AddWithValue("@InventoryID", lngInventoryID)  ' Primary Key

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtSelect As New clsDtiInventory
                        adSelect.Fill(dtSelect)
                        If dtSelect.Rows.Count > 0 Then
                            ' This uses the same first-row cast as the parameter overload; the row
                            ' stays readable after its table is disposed.
                            driReturn = CType(dtSelect.Rows(0), clsDriInventory)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            ' Failures are wrapped the same way as in the other GetDataRow overloads.
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return driReturn
    End Function

#End Region ' Get Data Row

#Region "Typed Data Table"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiInventory
        ' Has no initial value: every path either assigns it inside the inner Using or throws, so
        ' the Return is reached only after Fill has run.
        Dim dtReturn As clsDtiInventory

        Try
            Dim strSQL As String

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]"

            ' There is no WHERE clause, so every row of iInventory is read within the caller's
            ' transaction.
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    ' The table is created for each call and is not disposed here, so the caller
                    ' owns it. The row-returning methods above, by contrast, dispose their tables.
                    dtReturn = New clsDtiInventory
                    ' An empty iInventory table gives an empty typed table, not Nothing.
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is; everything else is wrapped below.
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiInventory
        ' Always assigned by Fill before the Return, or the method throws.
        Dim dtReturn As clsDtiInventory

        Try
            Dim strSQL As String

            ' The sort text is joined into the SQL as it is, so it is checked first. The pattern
            ' allows only word characters, dots, square brackets, whitespace and commas: "[ItemID]
            ' DESC, LocationID" passes, while "LEN(ItemID)" fails on its parentheses. If() turns
            ' Nothing into "" because Regex.IsMatch does not accept a null input.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\.\[\]\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' The checked text follows ORDER BY directly, so it may name any column the server can
            ' resolve in this query, with ASC or DESC.
            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
               & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
               & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
               & " FROM [iInventory]" _
               & " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtReturn = New clsDtiInventory
                    ' The new table is handed to the caller, which then owns it.
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort passes through; other errors are wrapped with this method's table
            ' name.
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' <param name="aspParams">
    ''' Parameters or search criteria
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventory
        ' Always assigned by Fill before the Return, or the method throws.
        Dim dtReturn As clsDtiInventory

        Try
            Dim alstrWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
               & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
               & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
               & " FROM [iInventory]"

            ' Uses the same name rules and "=" conditions as the parameter overload of GetDataRow;
            ' an empty ParamArray returns every row.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameter objects join this command's collection, so they cannot also be
                ' attached to another command.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtReturn = New clsDtiInventory
                    ' Every matching row is kept, not only the first, and the caller owns the
                    ' table.
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is; other errors are wrapped below with the original
            ' kept as the inner exception.
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventory
        Dim dtReturn As clsDtiInventory

        Try
            Dim alstrWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]"

            ' Builds the "=" conditions the same way as GetDataTable; an empty ParamArray means no
            ' WHERE clause.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' The sort text is checked after the WHERE clause is built, so a parameter missing its
            ' '@' is reported before a bad sort text.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\.\[\]\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' ORDER BY must follow WHERE in SQL, so it is added last. For example, "@ItemID" with
            ' "InventoryInStockQty DESC" gives "... WHERE [ItemID] = @ItemID ORDER BY
            ' InventoryInStockQty DESC".
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtReturn = New clsDtiInventory
                    ' The sorted table goes to the caller, which owns it from then on.
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

    ''' <summary>
    ''' Returns every row that meets all the parameter conditions, using LIKE for String values and
    ''' "=" for all others, in a new typed table owned by the caller.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventory
        Dim dtReturn As clsDtiInventory

        Try
            Dim alstrWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
               & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
               & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
               & " FROM [iInventory]"

            ' An empty ParamArray adds no conditions and returns the whole table.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The operator depends on the runtime type of the value: "A%" gives LIKE, while a
                ' number or DBNull gives "=".
                If TypeOf spParam.Value Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameter objects are attached to this command, so they must not already
                ' belong to another command's collection.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtReturn = New clsDtiInventory
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort passes through; other failures are wrapped below.
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

    ''' <summary>
    ''' Combines the LIKE conditions of GetDataTableLike with the checked ORDER BY of
    ''' GetDataTableSort, in that order.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventory
        Dim dtReturn As clsDtiInventory

        Try
            Dim alstrWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values need their own wildcards; a value without "%" or "_" matches like
                ' a plain text comparison.
                If TypeOf spParam.Value Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If alstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' The same character pattern is applied to the sort text after the WHERE clause is
            ' built, so parameter-name errors are raised first.
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\.\[\]\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' The sort text is appended after any WHERE clause; with no parameters the SQL reads
            ' the whole table and sorts it.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtReturn = New clsDtiInventory
                    ' The caller owns the returned table.
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory using a single parameter
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryID As Long) As clsDtiInventory
        ' Always assigned by Fill before the Return, or the method throws.
        Dim dtReturn As clsDtiInventory

        Try
            Dim strSQL As String

            ' Filters on one InventoryID; the result has no rows when the ID is absent.
            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]" _
                & " WHERE [InventoryID] = @InventoryID"

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The Long argument makes AddWithValue send a bigint parameter.
                cmdSelect.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtReturn = New clsDtiInventory
                    ' Unlike the GetDataRow overload for an ID, this returns a table, which the
                    ' caller owns and can check for zero rows.
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory using a single parameter
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryID As Long) As clsDtiInventory
        Dim dtReturn As clsDtiInventory

        Try
            Dim strSQL As String

            ' The pattern accepts only word characters, dots, brackets, whitespace and commas, and
            ' Nothing is checked as "".
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\.\[\]\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' ORDER BY follows the fixed WHERE on InventoryID; the sort text is added only after
            ' it has passed the check above.
            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
                & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
                & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]" _
                & " WHERE [InventoryID] = @InventoryID" _
                & " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The ID is sent as a bigint parameter; only the sort text is joined into the SQL.
                cmdSelect.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtReturn = New clsDtiInventory
                    adSelect.Fill(dtReturn)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort passes through; other errors are wrapped with the original as the
            ' inner exception.
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        Return dtReturn
    End Function

#End Region ' Typed Data Table

#Region "Typed Data Set"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiInventory
        ' Always assigned before the Return, or the method throws.
        Dim dsReturn As clsDsiInventory

        Try
            Dim strSQL As String

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
               & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
               & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
                & " FROM [iInventory]"

            ' There is no WHERE clause, so every row of iInventory is read within the caller's
            ' transaction.
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dsReturn = New clsDsiInventory
                    ' The rows go into the data set's table named "iInventory". If the typed data
                    ' set defines that table, Fill uses it; otherwise Fill creates a table with
                    ' that name.
                    adSelect.Fill(dsReturn, "iInventory")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        ' The data set is not disposed here, so the caller owns it.
        Return dsReturn
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves all data rows in iInventory
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlClient.SQLConnection connection object to be used for the query
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlClient.SqlTransaction transaction object to be used for the query
    ''' </param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiInventory
        ' Always assigned before the Return, or the method throws.
        Dim dsReturn As clsDsiInventory

        Try
            Dim strSQL As String

            ' The sort text is joined into the SQL as it is, so it must consist only of word
            ' characters, dots, brackets, whitespace and commas; Nothing is tested as "".
            If Not Regex.IsMatch(If(strOrderBy, ""), "^[\w\.\[\]\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            strSQL = _
                "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty]" _
               & ", [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect]" _
               & ", [InventoryInStockQty], [LocationID], [InventoryIsActive]" _
               & " FROM [iInventory]" _
               & " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using adSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dsReturn = New clsDsiInventory
                    ' The sorted rows go into the data set's "iInventory" table, the same target
                    ' as GetDataSet.
                    adSelect.Fill(dsReturn, "iInventory")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAny As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & exAny.Message, exAny)
        End Try

        ' The filled data set passes to the caller, which owns it.
        Return dsReturn
    End Function

#End Region ' Typed Data Set

#End Region ' Public Methods

End Class ' clsDbiInventory
