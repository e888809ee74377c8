' Reads and writes rows of the iSerialStocktake table through ADO.NET. The two Update overloads
' run on a connection and transaction supplied by the caller, so their changes commit or roll back
' with the caller's other work. The read methods open their own connection from gConnectionString
' and select the same eight columns, then fill a clsDtiSerialStocktake. Some add a WHERE clause
' built from the names of the supplied SqlParameters, and some add an ORDER BY that
' ValidatedOrderBy checks first. All the Friend methods rethrow ThreadAbortException unchanged and
' wrap any other failure in an ApplicationException that keeps the original as InnerException.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbiSerialStocktake

    ''' <summary>
    ''' Overwrites every non-key column of the row whose SerialStocktakeID matches.
    ''' ExecuteNonQuery's affected-row count is discarded, so an ID that matches no row changes
    ''' nothing and raises no error. The connection must already be open, and stTransaction must
    ''' belong to it, or SqlClient rejects the command.
    ''' </summary>
    Friend Shared Sub Update(
    ByVal scConnection As SqlConnection,
    ByVal stTransaction As SqlTransaction,
    ByVal guidSerialStocktakeID As Guid,
    ByVal strSerialStocktakeCode As String,
    ByVal dtSerialStocktakeDate As Date,
    ByVal lngInventoryID As Long,
    ByVal strSerialStocktakeSerialNo As String,
    ByVal decSerialStocktakeLength As Decimal?,
    ByVal strSerialStocktakeMobile As String,
    ByVal blnSerialStocktakeIsComplete As Boolean
    )

        Try

            Dim strSQL As String

            strSQL = "UPDATE [iSerialStocktake] SET" _
         & " [SerialStocktakeCode] = @SerialStocktakeCode" _
         & ", [SerialStocktakeDate] = @SerialStocktakeDate" _
         & ", [InventoryID] = @InventoryID" _
         & ", [SerialStocktakeSerialNo] = @SerialStocktakeSerialNo" _
         & ", [SerialStocktakeLength] = @SerialStocktakeLength" _
         & ", [SerialStocktakeMobile] = @SerialStocktakeMobile" _
         & ", [SerialStocktakeIsComplete] = @SerialStocktakeIsComplete" _
         & " WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scCommand
                    .Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                    .Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                    ' SqlDbType.DateTime cannot hold years before 1753, so an uninitialised Date
                    ' (Date.MinValue) fails here when the command runs.
                    .Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                    .Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                    .Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                    ' A missing length is sent as DBNull so the column becomes NULL. The string
                    ' arguments get no such conversion: a Nothing string leaves the parameter
                    ' value unset, and SqlClient then reports the parameter as not supplied.
                    If decSerialStocktakeLength Is Nothing Then
                        .Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                    End If
                    .Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                    .Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete
                    .ExecuteNonQuery()
                End With
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Catching ThreadAbortException first keeps it out of the general handler below. This
            ' means an aborting thread sees the original exception rather than an
            ' ApplicationException wrapper.
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.Update: Error updating record in table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Sub

    Friend Shared Sub Update(
        ByVal scConnection As SqlConnection,
        ByVal stTransaction As SqlTransaction,
        ByVal guidSerialStocktakeID As Guid,
        ByVal ParamArray aspParams() As SqlParameter
    )

        Dim lstrUpdateSQL As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams
                ' The '@' check runs before any SQL is sent, so one badly named parameter stops
                ' the whole update.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The column name is the parameter name with its leading '@' characters removed.
                ' The name is inserted into the SQL text as written, so it must match a real
                ' column exactly.
                lstrUpdateSQL.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String

            strSQL = "UPDATE [iSerialStocktake] SET " & String.Join(", ", lstrUpdateSQL.ToArray()) & " WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scCommand
                    ' The key parameter is added before the caller's parameters. A caller
                    ' parameter also named @SerialStocktakeID would declare the same variable
                    ' twice, and the command would fail.
                    .Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                    ' The caller's own SqlParameter objects are attached to this command, so their
                    ' Value, SqlDbType and size decide what is sent for each column.
                    .Parameters.AddRange(aspParams)
                    .ExecuteNonQuery()
                End With
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.Update: Error updating record in table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first row of an unfiltered, unordered SELECT, or Nothing when the table is
    ''' empty. Without an ORDER BY, SQL Server does not guarantee which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriSerialStocktake

        GetDataRow = Nothing

        Try

            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            ' Each read opens its own connection from gConnectionString, separate from any
            ' transaction a caller holds open for Update.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtiResults As New clsDtiSerialStocktake
                            sdaAdapter.Fill(dtiResults)
                            If dtiResults.Rows.Count > 0 Then
                                ' The cast relies on clsDtiSerialStocktake creating its rows as
                                ' clsDriSerialStocktake. Only the first row is kept, and any
                                ' others are dropped.
                                GetDataRow = CType(dtiResults.Rows(0), clsDriSerialStocktake)
                            End If
                        End Using
                    End Using
                End Using
                ' Closing is repeated by the Using block's Dispose, which also closes the
                ' connection when an exception skips this line.
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row matching every parameter, with each one compared by equality and the
    ''' comparisons joined with AND. With no parameters there is no WHERE clause, and the method
    ''' acts like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriSerialStocktake

        GetDataRow = Nothing

        Try

            Dim lstrWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, @InventoryID with value 42 adds "[InventoryID] = @InventoryID". A
                ' parameter whose value is DBNull yields "= NULL", which matches no rows under SQL
                ' Server's default ANSI_NULLS setting.
                lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The WHERE keyword is added only when there is at least one condition, so an empty
            ' parameter list gives a valid unfiltered query.
            If lstrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhereClause.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The parameters are added after the SQL text is final, and their names must
                    ' match the placeholders written into the WHERE clause.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtiResults As New clsDtiSerialStocktake
                            sdaAdapter.Fill(dtiResults)
                            If dtiResults.Rows.Count > 0 Then
                                GetDataRow = CType(dtiResults.Rows(0), clsDriSerialStocktake)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Works like the filtered GetDataRow, except that string values are matched with LIKE. This
    ''' lets the caller put SQL wildcards such as % or _ in the value itself.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriSerialStocktake

        GetDataRowLike = Nothing

        Try

            Dim lstrWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The operator depends on the runtime type of Value, not on SqlDbType. For
                ' example, @SerialStocktakeSerialNo = "AB%" gives "[SerialStocktakeSerialNo] LIKE
                ' @SerialStocktakeSerialNo" and matches serials starting with AB. A Guid, Long,
                ' Date or Boolean value still gets "=".
                If TypeOf spParam.Value Is String Then
                    lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhereClause.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtiResults As New clsDtiSerialStocktake
                            sdaAdapter.Fill(dtiResults)
                            If dtiResults.Rows.Count > 0 Then
                                GetDataRowLike = CType(dtiResults.Rows(0), clsDriSerialStocktake)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Looks up one row by its primary key and returns Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(
    ByVal guidSerialStocktakeID As Guid
    ) As clsDriSerialStocktake

        GetDataRow = Nothing

        Try

            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers UniqueIdentifier from the Guid, which matches the type
                    ' that Update declares for the same parameter.
                    scCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtiResults As New clsDtiSerialStocktake
                            sdaAdapter.Fill(dtiResults)
                            If dtiResults.Rows.Count > 0 Then
                                GetDataRow = CType(dtiResults.Rows(0), clsDriSerialStocktake)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row of the table in a new clsDtiSerialStocktake. If the table is empty, the
    ''' result has no rows rather than being Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiSerialStocktake

        Try

            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' The return variable is created before Fill, so the caller always gets a
                        ' table when no exception occurs.
                        GetDataTable = New clsDtiSerialStocktake
                        sdaAdapter.Fill(GetDataTable)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Returns all rows sorted by strOrderBy. The sort text is placed directly into the SQL, so it
    ''' passes through ValidatedOrderBy first. An invalid or empty sort raises ArgumentException,
    ''' which reaches the caller wrapped in ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiSerialStocktake

        Try

            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataTableSort = New clsDtiSerialStocktake
                        sdaAdapter.Fill(GetDataTableSort)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter by equality, using the same WHERE construction as
    ''' the filtered GetDataRow but keeping every matching row.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiSerialStocktake

        Try

            Dim lstrWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhereClause.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataTable = New clsDtiSerialStocktake
                        sdaAdapter.Fill(GetDataTable)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Combines the equality filter with a validated sort. ORDER BY is appended after the WHERE
    ''' clause, as SQL requires, so this order of steps must be kept.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiSerialStocktake

        Try

            Dim lstrWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhereClause.ToArray, " AND ")
            End If
            ' For example, the sort "SerialStocktakeDate DESC" with @InventoryID gives "... WHERE
            ' [InventoryID] = @InventoryID ORDER BY SerialStocktakeDate DESC".
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataTableSort = New clsDtiSerialStocktake
                        sdaAdapter.Fill(GetDataTableSort)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter, using LIKE for string values and "=" for all
    ''' others. An empty parameter list returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiSerialStocktake

        Try

            Dim lstrWhereClause As New List(Of String)
            Dim strSQL As String
            strSQL = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A string value with no wildcards still goes through LIKE. There, characters such
                ' as _ and [ keep their pattern meaning, so they can match more than the literal
                ' text.
                If TypeOf spParam.Value Is String Then
                    lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhereClause.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhereClause.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataTableLike = New clsDtiSerialStocktake
                        sdaAdapter.Fill(GetDataTableLike)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & exAll.Message, exAll)
        End Try

    End Function

    ''' <summary>
    ''' Checks a comma-separated sort list against the table's eight columns. Each item must be a
    ''' column name, optionally in square brackets, optionally followed by ASC or DESC in any letter
    ''' case. If every item passes, the input is returned unchanged; otherwise an ArgumentException
    ''' is thrown.
    ''' </summary>
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String

        ' This list repeats the SELECT column list, so a column added to the queries must also be
        ' added here before it can be sorted on.
        Dim astrColumns() As String = {"SerialStocktakeID", "SerialStocktakeCode", "SerialStocktakeDate", "InventoryID", "SerialStocktakeSerialNo", "SerialStocktakeLength", "SerialStocktakeMobile", "SerialStocktakeIsComplete"}

        ' Nothing becomes an empty string, which splits into one empty item with no words and is
        ' rejected. An empty or missing sort therefore always throws.
        For Each strItem As String In If(strOrderBy, String.Empty).Split(","c)
            ' Spaces and tabs split an item into words, and empty entries are dropped. For
            ' example, " [InventoryID]  desc" becomes ["[InventoryID]", "desc"].
            Dim astrWords() As String = strItem.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' An item is only accepted with one word, or with two words where the second is ASC or
            ' DESC. For example, "SerialStocktakeCode ASC NULLS" has three words and fails.
            Dim blnValid As Boolean = astrWords.Length = 1 OrElse (astrWords.Length = 2 AndAlso (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)))
            If blnValid Then
                Dim strColumn As String = astrWords(0)
                ' Only one outer pair of brackets is removed, so "[InventoryID]" is checked as
                ' InventoryID. Text such as "[Inventory ID]" has already split into two words and
                ' failed above.
                If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length >= 2 Then
                    strColumn = strColumn.Substring(1, strColumn.Length - 2)
                End If
                ' Column names are compared ignoring case, so "serialstocktakedate desc" is
                ' accepted and SQL Server resolves it under its own collation.
                blnValid = Array.Exists(astrColumns, Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))
            End If
            If Not blnValid Then
                ' The message repeats the whole input, not just the item that failed.
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If
        Next

        ' The caller's text is returned as given, not rebuilt from the checked words, so brackets,
        ' case and spacing reach the SQL unchanged.
        Return strOrderBy

    End Function

End Class
