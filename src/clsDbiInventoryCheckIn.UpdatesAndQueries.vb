Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryCheckIn
#Region " DAL Update "

    ''' <summary>
    ''' Updates values for an existing 'iInventoryCheckIn' table record in the database using the supplied parameter values.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for updating the record.</param>
    ''' <param name="lngInventoryCheckInID">The value to match against field [InventoryCheckInID] in the WHERE clause of the UPDATE command, used to identify which record to update.</param>
    ''' <param name="aspParams">The values and parameter names to be used in updating the record.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngInventoryCheckInID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Dim strParams As New List(Of String), strCommand As String, prmParameter As SqlParameter
        Try
            ' Loop through parameters...process input parameters...process named parameters...
            For Each prmParameter In aspParams
                ' Each parameter name doubles as a column name, so it must start with '@'. A name
                ' without it stops the update before any SQL is built or sent.
                If Not (prmParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)

                ' The column is the parameter name minus its leading '@'. For example,
                ' "@InventoryCheckInNote" gives "[InventoryCheckInNote] = @InventoryCheckInNote".
                strParams.Add("[" & prmParameter.ParameterName.TrimStart(CChar("@")) & "] = " & prmParameter.ParameterName)
            Next

            ' With no parameters the SET list is empty and SQL Server rejects the statement. That
            ' error reaches the caller wrapped as ApplicationException.
            strCommand = "UPDATE [iInventoryCheckIn] SET " & String.Join(", ", strParams.ToArray) & " WHERE [InventoryCheckInID] = @InventoryCheckInID"

            ' The caller owns scConnection, which must already be open; it is neither opened nor
            ' closed here. No transaction is attached, so ADO.NET refuses to run this command
            ' while the connection has a pending local transaction. Use the SqlTransaction
            ' overload in that case.
            Using cmdDatabaseCommand As New SqlCommand(strCommand, scConnection)
                cmdDatabaseCommand.Parameters.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
                ' A SqlParameter can belong to only one command's collection, so passing
                ' parameters already held by another command makes AddRange throw.
                cmdDatabaseCommand.Parameters.AddRange(aspParams)
                ' The rows-affected count is not checked, so an ID that matches no record
                ' completes without error.
                cmdDatabaseCommand.ExecuteNonQuery()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its own type instead of being wrapped as
            ' ApplicationException below.
            Throw
        Catch eExcept As Exception

            ' The original exception is kept as InnerException, and the message names the method
            ' and table.
            Throw New ApplicationException("clsDbiInventoryCheckIn.Update: Error updating record in table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try
    End Sub


    ''' <summary>
    ''' Updates values for an existing 'iInventoryCheckIn' table record in the database using the supplied parameter values. The command will be executed as part of an existing transaction.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for updating the record.</param>
    ''' <param name="stTransaction">The SqlTransaction to use, including the use of the connection specified for the transaction.</param>
    ''' <param name="lngInventoryCheckInID">The value to match against field [InventoryCheckInID] in the WHERE clause of the UPDATE command, used to identify which record to update.</param>
    ''' <param name="lngInventoryItemTrackingID">The value used to update field [InventoryItemTrackingID].</param>
    ''' <param name="dtInventoryCheckInDate">The value used to update field [InventoryCheckInDate].</param>
    ''' <param name="strInventoryCheckInNote">The value used to update field [InventoryCheckInNote].</param>
    ''' <param name="intInventoryCheckInQuantity">The value used to update field [InventoryCheckInQuantity].</param>
    ''' <param name="strInventoryCheckInUsername">The value used to update field [InventoryCheckInUsername].</param>
    ''' <param name="decJobID">The value used to update field [JobID].</param>
    ''' <param name="strInventoryCheckInFrom">The value used to update field [InventoryCheckInFrom].</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryCheckInID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Decimal?, ByVal strInventoryCheckInFrom As String)
        ' Every column except the key is overwritten. Callers changing only some fields need the
        ' ParamArray overload, or the other columns get whatever values are passed here.
        Dim strCommand As String

        Try
            strCommand = "UPDATE [iInventoryCheckIn] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [InventoryCheckInDate] = @InventoryCheckInDate, [InventoryCheckInNote] = @InventoryCheckInNote, [InventoryCheckInQuantity] = @InventoryCheckInQuantity, [InventoryCheckInUsername] = @InventoryCheckInUsername, [JobID] = @JobID, [InventoryCheckInFrom] = @InventoryCheckInFrom WHERE [InventoryCheckInID] = @InventoryCheckInID"

            ' stTransaction must belong to scConnection, or ADO.NET throws when the command runs.
            ' Commit and rollback stay with the caller.
            Using cmdDatabaseCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                cmdDatabaseCommand.Parameters.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
                cmdDatabaseCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                ' SQL Server datetime only covers the years 1753 to 9999, so a value such as
                ' Date.MinValue (year 1) fails when the command executes.
                cmdDatabaseCommand.Parameters.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
                cmdDatabaseCommand.Parameters.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
                cmdDatabaseCommand.Parameters.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
                cmdDatabaseCommand.Parameters.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername
                ' JobID and InventoryCheckInFrom are the only fields that turn Nothing into NULL;
                ' all other values are sent as given.
                If Not (decJobID.HasValue) Then
                    cmdDatabaseCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdDatabaseCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If (strInventoryCheckInFrom Is Nothing) Then
                    cmdDatabaseCommand.Parameters.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdDatabaseCommand.Parameters.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
                End If

                ' As in the other overloads, an ID with no matching record updates nothing and
                ' raises no error.
                cmdDatabaseCommand.ExecuteNonQuery()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.Update: Error updating record in table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try
    End Sub


    ''' <summary>
    ''' Updates values for an existing 'iInventoryCheckIn' table record in the database using the supplied parameter values. The command will be executed as part of an existing transaction.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for updating the record.</param>
    ''' <param name="stTransaction">The SqlTransaction to use, including the use of the connection specified for the transaction.</param>
    ''' <param name="lngInventoryCheckInID">The value to match against field [InventoryCheckInID] in the WHERE clause of the UPDATE command, used to identify which record to update.</param>
    ''' <param name="aspParams">The values and parameter names to be used in updating the record.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryCheckInID As Long, ByVal ParamArray aspParams() As SqlParameter)
        ' The SET list is built the same way as in the non-transaction overload; only the
        ' command's transaction differs.
        Dim strParams As New List(Of String), strCommand As String, prmParameter As SqlParameter
        Try
            ' Loop through parameters...process input parameters...process named parameters...
            For Each prmParameter In aspParams
                If Not (prmParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)

                strParams.Add("[" & prmParameter.ParameterName.TrimStart(CChar("@")) & "] = " & prmParameter.ParameterName)
            Next

            strCommand = "UPDATE [iInventoryCheckIn] SET " & String.Join(", ", strParams.ToArray) & " WHERE [InventoryCheckInID] = @InventoryCheckInID"

            ' Enlisting the command in stTransaction makes this change commit or roll back
            ' together with the caller's other work on that transaction.
            Using cmdDatabaseCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                cmdDatabaseCommand.Parameters.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
                cmdDatabaseCommand.Parameters.AddRange(aspParams)
                cmdDatabaseCommand.ExecuteNonQuery()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.Update: Error updating record in table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try
    End Sub

#End Region


#Region " DAL GetDataRow "

    ''' <summary>
    ''' Retrieves a 'iInventoryCheckIn' table record from the database.
    ''' </summary>
    ''' <returns>A 'clsDriInventoryCheckIn' object containing the retrieved table record, or 'Nothing' if no record is found.</returns>
    Friend Shared Function GetDataRow() As clsDriInventoryCheckIn
        Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
        Dim strCommand As String

        Try
            ' There is no WHERE or ORDER BY, so every row is loaded but only one is kept. Which
            ' row SQL Server returns first is not defined.
            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        Using dtiInventoryCheckIn As New clsDtiInventoryCheckIn
                            adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                            ' The cast relies on clsDtiInventoryCheckIn producing rows of type
                            ' clsDriInventoryCheckIn. An empty table leaves the result as Nothing.
                            If (dtiInventoryCheckIn.Rows.Count > 0) Then driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
                        End Using
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return driInventoryCheckIn
    End Function

    ''' <summary>
    ''' Retrieves a 'iInventoryCheckIn' table record from the database matching the criteria.
    ''' </summary>
    ''' <param name="aspParams">The set of parameters and values to be used in the WHERE clause of the SELECT command.</param>
    ''' <returns>A 'clsDriInventoryCheckIn' object containing the retrieved table record, or 'Nothing' if no record is found.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryCheckIn
        Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
        Dim lstParams As List(Of String), strCommand As String, prmParameter As SqlParameter

        Try
            lstParams = New List(Of String)
            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Loop through parameters...process input parameters...process named parameters...
            For Each prmParameter In aspParams
                If Not (prmParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)

                ' Trim strips '@' from both ends of the name, so "@JobID" becomes the column
                ' [JobID].
                lstParams.Add("[" & prmParameter.ParameterName.Trim(CChar("@")) & "] = " & prmParameter.ParameterName)
            Next

            ' Conditions are joined with AND. With no parameters there is no WHERE clause and this
            ' returns the same as GetDataRow().
            If lstParams.Count > 0 Then strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    ' Under the default ANSI_NULLS setting, a parameter whose Value is DBNull
                    ' never matches, because "= NULL" is never true.
                    cmdDatabaseCommand.Parameters.AddRange(aspParams)

                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        Using dtiInventoryCheckIn As New clsDtiInventoryCheckIn
                            adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                            ' Only the first matching row is returned. When several rows match,
                            ' which one comes first is not defined without ORDER BY.
                            If (dtiInventoryCheckIn.Rows.Count > 0) Then driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
                        End Using
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return driInventoryCheckIn
    End Function


    ''' <summary>
    ''' Retrieves a 'iInventoryCheckIn' table record from the database using a SQL "LIKE" operator when comparing strings.
    ''' </summary>
    ''' <param name="aspParams">The set of parameters and values to be used in the WHERE clause of the SELECT command.</param>
    ''' <returns>A 'clsDriInventoryCheckIn' object containing the retrieved table record, or 'Nothing' if no record is found.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryCheckIn
        Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
        Dim lstParams As List(Of String), strCommand As String, prmParameter As SqlParameter

        Try
            lstParams = New List(Of String)
            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Loop through parameters...process input parameters...process named parameters...
            For Each prmParameter In aspParams
                If Not (prmParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)

                ' String values are compared with LIKE, so the caller supplies any wildcards. For
                ' example, "%bolt%" matches any text containing "bolt". A '_' or '[' inside the
                ' value also acts as a pattern character.
                If TypeOf (prmParameter.Value) Is String Then
                    lstParams.Add("[" & prmParameter.ParameterName.Trim(CChar("@")) & "] LIKE " & prmParameter.ParameterName)
                Else
                    ' Every value that is not a .NET String, including DBNull and SqlString, is
                    ' compared with plain equality.
                    lstParams.Add("[" & prmParameter.ParameterName.Trim(CChar("@")) & "] = " & prmParameter.ParameterName)
                End If
            Next

            If lstParams.Count > 0 Then strCommand &= " WHERE " & Join(lstParams.ToArray(), " AND ")

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    cmdDatabaseCommand.Parameters.AddRange(aspParams)

                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        Using dtiInventoryCheckIn As New clsDtiInventoryCheckIn
                            adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                            If (dtiInventoryCheckIn.Rows.Count > 0) Then driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
                        End Using
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return driInventoryCheckIn
    End Function


    ''' <summary>
    ''' Retrieves a 'iInventoryCheckIn' table record from the database matching the criteria.
    ''' </summary>
    ''' <param name="lngInventoryCheckInID">The primary key value to be used in the WHERE clause of the SELECT command.</param>
    ''' <returns>A 'clsDriInventoryCheckIn' object containing the retrieved table record, or 'Nothing' if no record is found.</returns>
    Friend Shared Function GetDataRow(ByVal lngInventoryCheckInID As Long) As clsDriInventoryCheckIn
        Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
        Dim strCommand As String

        Try
            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    ' AddWithValue infers BigInt from the Long, the same type the Update methods
                    ' set explicitly for this key.
                    cmdDatabaseCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)

                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        Using dtiInventoryCheckIn As New clsDtiInventoryCheckIn
                            adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                            If (dtiInventoryCheckIn.Rows.Count > 0) Then driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
                        End Using
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return driInventoryCheckIn
    End Function

#End Region


#Region " DAL GetDataTable "

    ''' <summary>
    ''' Pattern for one sort item: a bracketed name with no brackets inside, or a plain identifier,
    ''' optionally dot-qualified, then an optional ASC or DESC after whitespace. "[JobID] DESC" and
    ''' "dbo.InventoryCheckInDate" match. "1", "LEN(x)", and anything containing quotes, semicolons
    ''' or comment markers do not.
    ''' </summary>
    Private Const ORDER_BY_IDENTIFIER As String = "(\[[^\[\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\[\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*(\s+(ASC|DESC))?"

    ''' <summary>
    ''' Checks that an ORDER BY list only contains column names with optional sort directions.
    ''' </summary>
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
        ' Nothing or an empty string is rejected, so the Sort methods always need at least one
        ' column.
        If String.IsNullOrEmpty(strOrderBy) Then Return False
        ' The pattern is anchored at both ends, so the whole string must be a comma-separated list
        ' of sort items. IgnoreCase lets "desc" and "asc" pass as well.
        Return Regex.IsMatch(strOrderBy, "^\s*" & ORDER_BY_IDENTIFIER & "(\s*,\s*" & ORDER_BY_IDENTIFIER & ")*\s*$", RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Retrieves 'iInventoryCheckIn' table records from the database.
    ''' </summary>
    ''' <returns>A 'clsDtiInventoryCheckIn' object containing the retrieved table records.</returns>
    Friend Shared Function GetDataTable() As clsDtiInventoryCheckIn
        Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
        Dim strCommand As String

        Try
            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        dtiInventoryCheckIn = New clsDtiInventoryCheckIn
                        ' When the table has no rows, the result is an empty table, never Nothing.
                        adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return dtiInventoryCheckIn
    End Function

    ''' <summary>
    ''' Retrieves 'iInventoryCheckIn' table records from the database sorted based on the columns specified.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies the column names to order by and the direction of the sort.</param>
    ''' <returns>A 'clsDtiInventoryCheckIn' object containing the retrieved table records.</returns>
    ''' <remarks>Use the format "[Column1], [Column2] DESC, [Column3] ASC, [Column4]" for the strOrderBy parameter.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryCheckIn
        Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
        Dim strCommand As String

        Try
            ' Column names cannot be passed as SQL parameters, so the sort text is concatenated
            ' into the command. It must therefore pass the pattern check first, which runs before
            ' any connection is opened.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort specification: " & strOrderBy)

            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] ORDER BY " & strOrderBy

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        dtiInventoryCheckIn = New clsDtiInventoryCheckIn
                        adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return dtiInventoryCheckIn
    End Function

    ''' <summary>
    ''' Retrieves 'iInventoryCheckIn' table records from the database matching the criteria.
    ''' </summary>
    ''' <param name="aspParams">The set of parameters and values to be used in the WHERE clause of the SELECT command.</param>
    ''' <returns>A 'clsDtiInventoryCheckIn' object containing the retrieved table records.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckIn
        Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
        Dim lstParams As List(Of String), strCommand As String, prmParameter As SqlParameter

        Try
            lstParams = New List(Of String)
            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Loop through parameters...process input parameters...process named parameters...
            For Each prmParameter In aspParams
                If Not (prmParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)

                lstParams.Add("[" & prmParameter.ParameterName.Trim(CChar("@")) & "] = " & prmParameter.ParameterName)
            Next

            ' This is the same AND-joined equality filter as GetDataRow(aspParams), but every
            ' matching row is kept.
            If lstParams.Count > 0 Then strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    cmdDatabaseCommand.Parameters.AddRange(aspParams)

                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        dtiInventoryCheckIn = New clsDtiInventoryCheckIn
                        adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return dtiInventoryCheckIn
    End Function

    ''' <summary>
    ''' Retrieves 'iInventoryCheckIn' table records from the database matching the criteria sorted based on the columns specified.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies the column names to order by and the direction of the sort.</param>
    ''' <param name="aspParams">The set of parameters and values to be used in the WHERE clause of the SELECT command.</param>
    ''' <returns>A 'clsDtiInventoryCheckIn' object containing the retrieved table records.</returns>
    ''' <remarks>Use the format "[Column1], [Column2] DESC, [Column3] ASC, [Column4]" for the strOrderBy parameter.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckIn
        Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
        Dim lstParams As List(Of String), strCommand As String, prmParameter As SqlParameter

        Try
            lstParams = New List(Of String)
            strCommand = "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' Loop through parameters...process input parameters...process named parameters...
            For Each prmParameter In aspParams
                If Not (prmParameter.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParameter.ParameterName)

                lstParams.Add("[" & prmParameter.ParameterName.Trim(CChar("@")) & "] = " & prmParameter.ParameterName)
            Next

            If lstParams.Count > 0 Then strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
            ' The sort text is checked before the connection opens, so an invalid sort never
            ' reaches the server. ORDER BY is appended after WHERE because SQL requires that
            ' order.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort specification: " & strOrderBy)
            strCommand &= " ORDER BY " & strOrderBy

            Using cnDatabaseConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnDatabaseConnection.Open()

                Using cmdDatabaseCommand As New SqlCommand(strCommand, cnDatabaseConnection)
                    cmdDatabaseCommand.Parameters.AddRange(aspParams)

                    Using adpDatabaseAdapter As New SqlDataAdapter(cmdDatabaseCommand)
                        dtiInventoryCheckIn = New clsDtiInventoryCheckIn
                        adpDatabaseAdapter.Fill(dtiInventoryCheckIn)
                    End Using
                End Using

                cnDatabaseConnection.Close()
            End Using
        Catch eExcept As System.Threading.ThreadAbortException
            Throw
        Catch eExcept As Exception

            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & eExcept.Message, eExcept)
        End Try

        Return dtiInventoryCheckIn
    End Function

#End Region

End Class
