' Reads and writes rows of the iItemJob table through ADO.NET, giving each operation several
' overloads that differ in who owns the connection. Overloads without a SqlConnection argument
' open their own connection from ApplicationVariables.gConnectionString and release it before
' returning. Overloads that take one run on the caller's already-open connection, and those that
' also take a SqlTransaction enlist the command in it. Update either writes all seven non-key
' columns from typed arguments, or builds its SET list from caller-supplied parameters whose
' names, minus the leading '@', become column names. Queries fill a clsDtiItemJob and return the
' whole typed table or only its first row as clsDriItemJob.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemJob

    Friend Shared Sub Update(ByVal guidItemJobID As Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim slstColumns As New List(Of String)
        Dim strSQLQuery As String
        Try
            For Each spParam As SqlParameter In aspParams
                ' This ApplicationException is raised inside the Try, so the outer catch wraps it
                ' again and callers see it as the inner exception of the "clsDbiItemJob.Update"
                ' error.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only the leading '@' is removed, e.g. "@JobID" becomes "[JobID] = @JobID"; the
                ' rest of the name must match a real column or the statement fails at the server.
                slstColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With parameters @SerialNumber and @JobID this yields "UPDATE [iItemJob] SET
            ' [SerialNumber] = @SerialNumber, [JobID] = @JobID WHERE [ItemJobID] = @ItemJobID".
            ' With no parameters the SET list is empty, the statement is invalid, and the server
            ' error comes back wrapped. Callers must not pass a parameter named @ItemJobID, since
            ' that name is already taken by the key below.
            strSQLQuery = "UPDATE [iItemJob] SET " & String.Join(", ", slstColumns.ToArray()) & " WHERE [ItemJobID] = @ItemJobID"
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                    cmdCommand.Parameters.Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                    ' The caller's SqlParameter objects are attached to this command's collection
                    ' as they are; ADO.NET rejects a parameter that already belongs to another
                    ' command's collection.
                    cmdCommand.Parameters.AddRange(aspParams)
                    cmdCommand.ExecuteNonQuery()
                End Using
                ' Dispose at End Using also closes the connection, so it is released even when an
                ' exception skips this line.
                scConnection.Close()
            End Using
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.Update: Error updating record in table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites all seven non-key columns of one row on a caller-owned connection that must
    ''' already be open; the method neither opens nor closes it. Because every column is always
    ''' written, a column cannot be left unchanged: Nothing or a nullable without a value stores
    ''' NULL.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidItemJobID As Guid, ByVal decInventoryRemoveID As Decimal?, ByVal decJobID As Decimal?, ByVal intInventoryRemoveQuantity As Integer?, ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Decimal?, ByVal decInventoryID As Decimal?)
        Dim strSQLQuery As String
        Try
            strSQLQuery = "UPDATE [iItemJob] SET [InventoryRemoveID] = @InventoryRemoveID, [JobID] = @JobID, [InventoryRemoveQuantity] = @InventoryRemoveQuantity, [InventoryRemoveJobNo] = @InventoryRemoveJobNo, [SerialNumber] = @SerialNumber, [ItemID] = @ItemID, [InventoryID] = @InventoryID WHERE [ItemJobID] = @ItemJobID"
            ' No transaction is set on this command, so it cannot be used on a connection that has
            ' an open local transaction; ADO.NET refuses to execute it there. Use the overload
            ' that takes a SqlTransaction in that case.
            Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                cmdCommand.Parameters.Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                ' A nullable without a value is sent as DBNull.Value, which the server stores as
                ' NULL.
                If Not decInventoryRemoveID.HasValue Then
                    cmdCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                End If
                If Not decJobID.HasValue Then
                    cmdCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If Not intInventoryRemoveQuantity.HasValue Then
                    cmdCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                End If
                ' NVarChar parameters are given no size, so ADO.NET infers it from the string's
                ' length.
                If strInventoryRemoveJobNo Is Nothing Then
                    cmdCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                End If
                If strSerialNumber Is Nothing Then
                    cmdCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If
                If Not decItemID.HasValue Then
                    cmdCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If Not decInventoryID.HasValue Then
                    cmdCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                ' The result is not checked: if no row has this ItemJobID, nothing is updated and
                ' no error is raised.
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.Update: Error updating record in table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Same column-from-parameter-name update as the first overload, but on the caller's open
    ''' connection, which stays open afterwards and cannot have a pending local transaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidItemJobID As Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim slstColumns As New List(Of String)
        Dim strSQLQuery As String
        Try
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                slstColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            strSQLQuery = "UPDATE [iItemJob] SET " & String.Join(", ", slstColumns.ToArray()) & " WHERE [ItemJobID] = @ItemJobID"
            Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                cmdCommand.Parameters.Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                cmdCommand.Parameters.AddRange(aspParams)
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.Update: Error updating record in table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Same full seven-column overwrite as the connection-only overload, but the command is
    ''' enlisted in the caller's transaction, so the change commits or rolls back with it. The
    ''' transaction must belong to scConnection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidItemJobID As Guid, ByVal decInventoryRemoveID As Decimal?, ByVal decJobID As Decimal?, ByVal intInventoryRemoveQuantity As Integer?, ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As Decimal?, ByVal decInventoryID As Decimal?)
        Dim strSQLQuery As String
        Try
            strSQLQuery = "UPDATE [iItemJob] SET [InventoryRemoveID] = @InventoryRemoveID, [JobID] = @JobID, [InventoryRemoveQuantity] = @InventoryRemoveQuantity, [InventoryRemoveJobNo] = @InventoryRemoveJobNo, [SerialNumber] = @SerialNumber, [ItemID] = @ItemID, [InventoryID] = @InventoryID WHERE [ItemJobID] = @ItemJobID"
            ' Passing the transaction here is what lets the command run on a connection whose
            ' local transaction is still open.
            Using cmdCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                cmdCommand.Parameters.Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                If Not decInventoryRemoveID.HasValue Then
                    cmdCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                End If
                If Not decJobID.HasValue Then
                    cmdCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If Not intInventoryRemoveQuantity.HasValue Then
                    cmdCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                End If
                If strInventoryRemoveJobNo Is Nothing Then
                    cmdCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                End If
                If strSerialNumber Is Nothing Then
                    cmdCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If
                If Not decItemID.HasValue Then
                    cmdCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If Not decInventoryID.HasValue Then
                    cmdCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.Update: Error updating record in table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Column-from-parameter-name update run inside the caller's transaction; parameter naming
    ''' rules and the empty-parameter case are the same as in the first overload.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidItemJobID As Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim slstColumns As New List(Of String)
        Dim strSQLQuery As String
        Try
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                slstColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            strSQLQuery = "UPDATE [iItemJob] SET " & String.Join(", ", slstColumns.ToArray()) & " WHERE [ItemJobID] = @ItemJobID"
            Using cmdCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                cmdCommand.Parameters.Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                cmdCommand.Parameters.AddRange(aspParams)
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.Update: Error updating record in table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first row of the unfiltered table, or Nothing when the table is empty. With no
    ''' ORDER BY the server decides which row comes first, so repeated calls need not return the
    ''' same row.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriItemJob
        Dim driItemJob As clsDriItemJob
        Dim strSQLQuery As String
        Try
            driItemJob = Nothing
            strSQLQuery = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                    Using adpAdapter As New SqlDataAdapter(cmdCommand)
                        Using dtiItemJob As New clsDtiItemJob
                            adpAdapter.Fill(dtiItemJob)
                            ' Only the first filled row is kept; the cast works because the typed
                            ' clsDtiItemJob creates its rows as clsDriItemJob.
                            If dtiItemJob.Rows.Count > 0 Then driItemJob = DirectCast(dtiItemJob.Rows(0), clsDriItemJob)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
            Return driItemJob
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal every given parameter, the conditions joined with
    ''' AND; with no parameters it reads the whole table like the parameterless overload. A
    ''' parameter whose value is DBNull matches no row under the server's default ANSI_NULLS
    ''' setting, because "= NULL" is never true.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriItemJob
        Dim driItemJob As clsDriItemJob
        Dim slstColumns As List(Of String)
        Dim strSQLQuery As String
        Try
            driItemJob = Nothing
            slstColumns = New List(Of String)
            strSQLQuery = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips '@' from both ends of the name, e.g. "@ItemID" gives "[ItemID] =
                ' @ItemID".
                slstColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' For @JobID and @ItemID this appends " WHERE [JobID] = @JobID AND [ItemID] =
            ' @ItemID"; when no parameters are given, no WHERE clause is added.
            If slstColumns.Count > 0 Then strSQLQuery &= " WHERE " & Join(slstColumns.ToArray(), " AND ")
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                    ' The same SqlParameter objects referenced in the WHERE text are bound here,
                    ' so names and values stay paired.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using adpAdapter As New SqlDataAdapter(cmdCommand)
                        Using dtiItemJob As New clsDtiItemJob
                            adpAdapter.Fill(dtiItemJob)
                            If dtiItemJob.Rows.Count > 0 Then driItemJob = DirectCast(dtiItemJob.Rows(0), clsDriItemJob)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
            Return driItemJob
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Works like the filtered GetDataRow, except string-valued parameters are compared with LIKE,
    ''' so callers must put any % or _ wildcards into the value themselves. Non-string values still
    ''' use equality, and all conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriItemJob
        Dim driItemJob As clsDriItemJob
        Dim slstColumns As List(Of String)
        Dim strSQLQuery As String
        Try
            driItemJob = Nothing
            slstColumns = New List(Of String)
            strSQLQuery = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice depends on the value's runtime type, e.g. @SerialNumber = "AB%" gives
                ' "[SerialNumber] LIKE @SerialNumber", while @JobID = 5D gives "[JobID] = @JobID".
                ' A string without wildcards therefore behaves like an equality match.
                If TypeOf spParam.Value Is String Then
                    slstColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slstColumns.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If slstColumns.Count > 0 Then strSQLQuery &= " WHERE " & Join(slstColumns.ToArray(), " AND ")
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using adpAdapter As New SqlDataAdapter(cmdCommand)
                        Using dtiItemJob As New clsDtiItemJob
                            adpAdapter.Fill(dtiItemJob)
                            If dtiItemJob.Rows.Count > 0 Then driItemJob = DirectCast(dtiItemJob.Rows(0), clsDriItemJob)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
            Return driItemJob
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Looks up one row by its key and returns Nothing when no row has that ItemJobID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidItemJobID As Guid) As clsDriItemJob
        Dim driItemJob As clsDriItemJob
        Dim strSQLQuery As String
        Try
            driItemJob = Nothing
            strSQLQuery = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID"
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                    ' AddWithValue infers the UniqueIdentifier type from the Guid value, matching
                    ' the explicit typing used in the Update overloads.
                    cmdCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)
                    Using adpAdapter As New SqlDataAdapter(cmdCommand)
                        Using dtiItemJob As New clsDtiItemJob
                            adpAdapter.Fill(dtiItemJob)
                            If dtiItemJob.Rows.Count > 0 Then driItemJob = DirectCast(dtiItemJob.Rows(0), clsDriItemJob)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
            Return driItemJob
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataRow: Error retrieving data from table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of the table in server order; unlike the GetDataRow overloads, the filled
    ''' table is not disposed here, so the caller owns the returned clsDtiItemJob.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiItemJob
        Dim dtiItemJob As clsDtiItemJob
        Dim strSQLQuery As String
        Try
            strSQLQuery = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                    Using adpAdapter As New SqlDataAdapter(cmdCommand)
                        dtiItemJob = New clsDtiItemJob
                        adpAdapter.Fill(dtiItemJob)
                    End Using
                End Using
                scConnection.Close()
            End Using
            ' The table is assigned inside the Using block, so any failure before Fill completes
            ' jumps to the catch and no partly built table is returned.
            Return dtiItemJob
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows ordered by strOrderBy, a comma-separated list of "Column" or "Column
    ''' ASC|DESC" items. The text is validated against fixed column and direction lists first,
    ''' because it is concatenated into the SQL rather than passed as a parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiItemJob
        Dim dtiItemJob As clsDtiItemJob
        Dim strSQLQuery As String
        ' Upper-case copies of the eight selected column names; each sort item's column is
        ' upper-cased before lookup, so matching ignores case.
        Dim astrSortColumns As String() = {"ITEMJOBID", "INVENTORYREMOVEID", "JOBID", "INVENTORYREMOVEQUANTITY", "INVENTORYREMOVEJOBNO", "SERIALNUMBER", "ITEMID", "INVENTORYID"}
        Dim astrSortDirections As String() = {"ASC", "DESC"}
        Try
            ' Splitting on commas means an empty string, a trailing comma or ",," produces an
            ' empty item, which has no words and is rejected below. A Nothing argument fails on
            ' Split and comes back as the wrapped ApplicationException.
            For Each strOrderItem As String In strOrderBy.Split(","c)
                ' Items are split on spaces only, e.g. " JobID  DESC " gives {"JobID", "DESC"}. A
                ' tab between words leaves one word that is not a column name, so the item is
                ' rejected.
                Dim astrWords As String() = strOrderItem.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                ' An item passes only if it has one or two words, its first word (square brackets
                ' trimmed) is a known column, and any second word is ASC or DESC. "[SerialNumber]
                ' desc" passes, while "JobID DESC NULLS" or "JobID;DROP" fail.
                If astrWords.Length < 1 OrElse astrWords.Length > 2 OrElse Array.IndexOf(astrSortColumns, astrWords(0).Trim("["c, "]"c).ToUpperInvariant()) < 0 OrElse (astrWords.Length = 2 AndAlso Array.IndexOf(astrSortDirections, astrWords(1).ToUpperInvariant()) < 0) Then
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            Next
            ' The original, validated text is used as written, so brackets and case reach the
            ' server unchanged, e.g. "ORDER BY JobID DESC, [SerialNumber]".
            strSQLQuery = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] ORDER BY " & strOrderBy
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdCommand As New SqlCommand(strSQLQuery, scConnection)
                    Using adpAdapter As New SqlDataAdapter(cmdCommand)
                        dtiItemJob = New clsDtiItemJob
                        adpAdapter.Fill(dtiItemJob)
                    End Using
                End Using
                scConnection.Close()
            End Using
            Return dtiItemJob
        Catch eException As System.Threading.ThreadAbortException
            Throw
        Catch eException As Exception
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & eException.Message, eException)
        End Try
    End Function

End Class
