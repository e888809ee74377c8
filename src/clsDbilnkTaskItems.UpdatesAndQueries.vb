' Builds and runs parameterized SQL against the single table ilnkTaskItems through ADO.NET,
' writing rows picked by their GUID key and reading rows into the typed table clsDtilnkTaskItems,
' whose rows come out as clsDrilnkTaskItems. The ParamArray form of Update runs on its own
' connection from ApplicationVariables.gConnectionString, on a caller's open connection, or on
' that connection inside a caller's transaction. The last two modes also have a fixed form that
' writes all six non-key columns. The ParamArray forms turn each SqlParameter name, minus its '@',
' into a column name in generated SET or WHERE text. Every read opens and closes its own
' connection. Any failure except a thread abort is rethrown as an ApplicationException that names
' the method and keeps the original as InnerException.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbilnkTaskItems
    ''' <summary>
    ''' Updates an existing record in table "ilnkTaskItems" using only specified fields that are submitted.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidilnkTaskItemsID As Guid, ByVal ParamArray aspParams() As SqlParameter)

        ' Collects one "[Column] = @Column" assignment per submitted parameter; the list is joined
        ' with commas into the SET clause below.
        Dim lstParamList As New List(Of String)

        Try

            ' Each parameter's name is both the column to set and the placeholder, so passing New
            ' SqlParameter("@lnkTaskItemsQuantity", 3D) and New
            ' SqlParameter("@lnkTaskItemsPicked", 1) yields "UPDATE [ilnkTaskItems] SET
            ' [lnkTaskItemsQuantity] = @lnkTaskItemsQuantity, [lnkTaskItemsPicked] =
            ' @lnkTaskItemsPicked WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID".
            For Each spThis As SqlParameter In aspParams

                ' A name without '@' could not double as a placeholder, so it is rejected before
                ' any connection is opened; this exception is itself caught below and wrapped
                ' again.
                If spThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)

                ' TrimStart removes only leading '@' characters, and the rest of the name becomes
                ' the bracketed column, so it must match a column of ilnkTaskItems exactly or the
                ' statement fails when it runs.
                lstParamList.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)

            Next

            ' Build the query
            Dim strSQL As String = "UPDATE [ilnkTaskItems] SET " & String.Join(", ", lstParamList.ToArray) & " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

            ' Create new connection object using the Using statement
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                ' Create new command object
                Using scCommand As New SqlCommand(strSQL, cnConnection)

                    ' Set the parameters and their values
                    scCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                    ' The caller's parameter objects are attached as they are, so their SqlDbType,
                    ' size and value decide how each column is written; ADO.NET refuses to add a
                    ' SqlParameter that already belongs to another command's collection, so build
                    ' fresh parameters for each call.
                    scCommand.Parameters.AddRange(aspParams)

                    ' ExecuteNonQuery returns the affected-row count, which is discarded here, so
                    ' an ID that matches no row completes without any error.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Closing here only ends the session a moment earlier; disposing the connection at
                ' End Using would close it as well.
                cnConnection.Close()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            ' A thread abort is rethrown untouched so it is not wrapped into the
            ' ApplicationException below.
            Throw
        Catch excError As Exception
            ' Every other failure, including the missing-'@' check above and SQL errors such as an
            ' unknown column, is wrapped with the method name while the original remains as
            ' InnerException.
            Throw New ApplicationException("clsDbilnkTaskItems.Update: Error updating record in table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

    End Sub

    ''' <summary>
    ''' Updates an existing record in table "ilnkTaskItems"
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidilnkTaskItemsID As Guid, ByVal guidTaskID As Nullable(Of Guid), ByVal decItemID As Nullable(Of Decimal), ByVal declnkTaskItemsQuantity As Nullable(Of Decimal), ByVal blnlnkTaskItemsIsActive As Nullable(Of Boolean), ByVal dtlnkTaskItemsDate As Nullable(Of Date), ByVal intlnkTaskItemsPicked As Nullable(Of Integer))

        ' The connection belongs to the caller: it must already be open, and it is neither opened
        ' nor closed here, so several updates can share one session.
        Try
            Dim cmCommand As SqlCommand
            ' Unlike the ParamArray form, this statement always overwrites all six non-key
            ' columns, so an argument passed as Nothing clears its column to NULL instead of
            ' leaving it unchanged.
            Dim strSQL As String = "UPDATE [ilnkTaskItems] SET [TaskID] = @TaskID, [ItemID] = @ItemID, [lnkTaskItemsQuantity] = @lnkTaskItemsQuantity, [lnkTaskItemsIsActive] = @lnkTaskItemsIsActive, [lnkTaskItemsDate] = @lnkTaskItemsDate, [lnkTaskItemsPicked] = @lnkTaskItemsPicked WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

            ' The command is created before the Using statement and then handed to it, which still
            ' disposes it when the block ends, even if a parameter step throws.
            cmCommand = New SqlCommand(strSQL, scConnection)

            ' Set the parameters and their values
            Using cmCommand
                ' Each parameter is given an explicit SqlDbType, so a DBNull value still carries
                ' the column's type; a Nullable with a value boxes to its underlying value when
                ' assigned.
                cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                ' Is Nothing on a Nullable tests for no value; SqlClient treats a parameter whose
                ' Value is Nothing as not supplied, so the DBNull.Value branch is what actually
                ' sends NULL.
                If guidTaskID Is Nothing Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If decItemID Is Nothing Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If declnkTaskItemsQuantity Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.Decimal).Value = declnkTaskItemsQuantity
                End If
                If blnlnkTaskItemsIsActive Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                End If
                ' Date is sent as SqlDbType.DateTime, whose range is narrower than .NET's Date, so
                ' a value such as Date.MinValue is rejected when the command runs.
                If dtlnkTaskItemsDate Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                End If
                If intlnkTaskItemsPicked Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                End If

                ' As in the other overloads, the row count is ignored, so nothing signals that the
                ' key matched no row.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, as in every method of this class.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Update: Error updating record in table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

    End Sub

    ''' <summary>
    ''' Updates an existing record in table "ilnkTaskItems" using only specified fields that are submitted.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidilnkTaskItemsID As Guid, ByVal ParamArray aspParams() As SqlParameter)

        ' Builds the same "[Column] = @Column" list as the self-connecting overload, but runs it
        ' on the caller's already open connection and leaves that connection open afterwards.
        Dim lstParamList As New List(Of String)

        Try

            For Each spThis As SqlParameter In aspParams

                If spThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)

                lstParamList.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)

            Next

            ' Build the query
            Dim strSQL As String = "UPDATE [ilnkTaskItems] SET " & String.Join(", ", lstParamList.ToArray) & " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

            ' Create new command object
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Set the parameters and their values
                scCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                ' If the caller's connection has a pending local transaction, SqlClient refuses to
                ' run a command without one, so in that case use the overload that takes the
                ' SqlTransaction.
                scCommand.Parameters.AddRange(aspParams)

                ' The key parameter was added first under @ilnkTaskItemsID, which the WHERE clause
                ' uses to pick the single row to change.
                scCommand.ExecuteNonQuery()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Update: Error updating record in table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

    End Sub

    ''' <summary>
    ''' Updates an existing record in table "ilnkTaskItems"
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidilnkTaskItemsID As Guid, ByVal guidTaskID As Nullable(Of Guid), ByVal decItemID As Nullable(Of Decimal), ByVal declnkTaskItemsQuantity As Nullable(Of Decimal), ByVal blnlnkTaskItemsIsActive As Nullable(Of Boolean), ByVal dtlnkTaskItemsDate As Nullable(Of Date), ByVal intlnkTaskItemsPicked As Nullable(Of Integer))

        ' Same full-row write as the connection-only overload, but inside the caller's
        ' transaction; commit, rollback and closing the connection stay with the caller, and an
        ' exception thrown here leaves the transaction for the caller to roll back.
        Try
            Dim cmCommand As SqlCommand
            Dim strSQL As String = "UPDATE [ilnkTaskItems] SET [TaskID] = @TaskID, [ItemID] = @ItemID, [lnkTaskItemsQuantity] = @lnkTaskItemsQuantity, [lnkTaskItemsIsActive] = @lnkTaskItemsIsActive, [lnkTaskItemsDate] = @lnkTaskItemsDate, [lnkTaskItemsPicked] = @lnkTaskItemsPicked WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

            ' The transaction must have been started on scConnection; SqlClient rejects a command
            ' whose transaction belongs to a different connection.
            cmCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            ' Set the parameters and their values
            Using cmCommand
                cmCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                If guidTaskID Is Nothing Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If decItemID Is Nothing Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If declnkTaskItemsQuantity Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsQuantity", SqlDbType.Decimal).Value = declnkTaskItemsQuantity
                End If
                If blnlnkTaskItemsIsActive Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsIsActive", SqlDbType.Bit).Value = blnlnkTaskItemsIsActive
                End If
                If dtlnkTaskItemsDate Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsDate", SqlDbType.DateTime).Value = dtlnkTaskItemsDate
                End If
                If intlnkTaskItemsPicked Is Nothing Then
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@lnkTaskItemsPicked", SqlDbType.Int).Value = intlnkTaskItemsPicked
                End If

                ' The change becomes permanent only when the caller commits stTransaction.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Update: Error updating record in table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

    End Sub

    ''' <summary>
    ''' Updates an existing record in table "ilnkTaskItems" using only specified fields that are submitted.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidilnkTaskItemsID As Guid, ByVal ParamArray aspParams() As SqlParameter)

        ' Dynamic SET list as in the other ParamArray overloads, executed on the caller's
        ' connection within the caller's transaction.
        Dim lstParamList As New List(Of String)

        Try

            For Each spThis As SqlParameter In aspParams

                If spThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)

                lstParamList.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)

            Next

            ' Build the query
            Dim strSQL As String = "UPDATE [ilnkTaskItems] SET " & String.Join(", ", lstParamList.ToArray) & " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

            ' Create new command object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Set the parameters and their values
                scCommand.Parameters.Add("@ilnkTaskItemsID", SqlDbType.UniqueIdentifier).Value = guidilnkTaskItemsID
                ' A caller parameter whose Value is Nothing rather than DBNull.Value counts as not
                ' supplied and makes the statement fail, so pass DBNull.Value to clear a column.
                scCommand.Parameters.AddRange(aspParams)

                ' Like the fixed overload, the update is only made permanent by the caller's
                ' commit.
                scCommand.ExecuteNonQuery()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.Update: Error updating record in table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

    End Sub

    '''<summary>
    ''' Gets an instance of clsDrilnkTaskItems populated with data of the first row from table "ilnkTaskItems". If no row exists, returns Nothing.
    '''</summary>
    Friend Shared Function GetDataRow() As clsDrilnkTaskItems

        ' Stays Nothing when the query returns no rows, which is the result this function gives
        ' for an empty table.
        Dim drilnkTaskItems As clsDrilnkTaskItems = Nothing

        Try
            ' With no WHERE or ORDER BY, every row is fetched into memory and the "first" one is
            ' whatever order the server happens to return, not a defined one.
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            ' Create new connection object using the Using statement
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                Using scCommand As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(scCommand)
                        ' The typed table clsDtilnkTaskItems is filled so that its rows are
                        ' clsDrilnkTaskItems, which the DirectCast below relies on; a plain
                        ' DataTable row would fail that cast.
                        Using dtilnkTaskItems As New clsDtilnkTaskItems

                            ' Fill the table
                            daDataAdapter.Fill(dtilnkTaskItems)

                            ' Populate the data row
                            If dtilnkTaskItems.Rows.Count > 0 Then drilnkTaskItems = DirectCast(dtilnkTaskItems.Rows(0), clsDrilnkTaskItems)

                        End Using
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

        ' Nothing here means no rows; a failed query never reaches this line because it throws
        ' instead.
        Return drilnkTaskItems

    End Function

    '''<summary>
    ''' Gets an instance of clsDrilnkTaskItems containing the first row of data from table "ilnkTaskItems" that matches the specified criteria. If no rows match the criteria, returns Nothing.
    '''</summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrilnkTaskItems

        Dim drilnkTaskItems As clsDrilnkTaskItems = Nothing

        Try
            ' Criteria are joined with AND, so every passed parameter must match; with no
            ' parameters the query has no WHERE and acts like the parameterless GetDataRow.
            Dim lstCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            ' Prepare criteria
            For Each spThis As SqlParameter In aspParams
                If spThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)

                ' Trim removes '@' from both ends of the name, unlike the TrimStart used by
                ' Update; for a name such as "@TaskID" both give "TaskID".
                lstCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
            Next

            ' Append criteria to sql statement
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            ' Create new connection object using the Using statement
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                Using scCommand As New SqlCommand(strSQL, cnConnection)
                    ' A criterion whose Value is DBNull.Value becomes "= NULL", which under the
                    ' default ANSI_NULLS setting matches no row, so this cannot find rows where a
                    ' column is NULL.
                    scCommand.Parameters.AddRange(aspParams)

                    Using daDataAdapter As New SqlDataAdapter(scCommand)
                        Using dtilnkTaskItems As New clsDtilnkTaskItems

                            ' Fill the table
                            daDataAdapter.Fill(dtilnkTaskItems)

                            ' Populate the data row
                            If dtilnkTaskItems.Rows.Count > 0 Then drilnkTaskItems = DirectCast(dtilnkTaskItems.Rows(0), clsDrilnkTaskItems)

                        End Using
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

        Return drilnkTaskItems

    End Function

    '''<summary>
    ''' Gets an instance of clsDrilnkTaskItems containing the first row of data from table "ilnkTaskItems" that matches the specified criteria. If no rows match the criteria, returns Nothing. This method uses LIKE instead of = for string values.
    '''</summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrilnkTaskItems

        Dim drilnkTaskItems As clsDrilnkTaskItems = Nothing

        Try
            Dim lstCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            ' Prepare criteria
            For Each spThis As SqlParameter In aspParams
                If spThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)

                ' The choice is made per parameter from the runtime type of its Value, not its
                ' SqlDbType: a String value gets LIKE, so the caller supplies any % or _ wildcards
                ' (for example "Box%" matches values starting with Box), while Guid, Decimal, Date
                ' and other values keep =.
                If TypeOf spThis.Value Is String Then
                    lstCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                Else
                    ' A parameter whose Value is DBNull or Nothing is not a String, so it also
                    ' ends up here with =.
                    lstCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next

            ' Append criteria to sql statement
            If lstCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstCriteria.ToArray(), " AND ")

            ' Create new connection object using the Using statement
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                ' The same parameter objects named in the WHERE text are attached here, so each
                ' placeholder gets exactly the value the caller passed.
                Using scCommand As New SqlCommand(strSQL, cnConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using daDataAdapter As New SqlDataAdapter(scCommand)
                        Using dtilnkTaskItems As New clsDtilnkTaskItems

                            ' Fill the table
                            daDataAdapter.Fill(dtilnkTaskItems)

                            ' Populate the data row
                            If dtilnkTaskItems.Rows.Count > 0 Then drilnkTaskItems = DirectCast(dtilnkTaskItems.Rows(0), clsDrilnkTaskItems)

                        End Using
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

        Return drilnkTaskItems

    End Function

    '''<summary>
    ''' Gets an instance of clsDrilnkTaskItems containing data from table "ilnkTaskItems" having a ilnkTaskItemsID equal to the submitted argument.
    '''</summary>
    Friend Shared Function GetDataRow(ByVal guidilnkTaskItemsID As Guid) As clsDrilnkTaskItems

        Dim drilnkTaskItems As clsDrilnkTaskItems = Nothing

        Try
            ' Filtered by the key, so at most one row is expected; if several rows shared the ID,
            ' only the first returned would be kept.
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

            ' Create new connection object using the Using statement
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                ' AddWithValue infers SqlDbType.UniqueIdentifier from the Guid argument, matching
                ' the explicit type the Update overloads use for the key.
                Using scCommand As New SqlCommand(strSQL, cnConnection)

                    ' Pass the value of the submitted parameter
                    scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

                    Using daDataAdapter As New SqlDataAdapter(scCommand)
                        Using dtilnkTaskItems As New clsDtilnkTaskItems

                            ' Fill the table
                            daDataAdapter.Fill(dtilnkTaskItems)

                            ' Populate the data row
                            If dtilnkTaskItems.Rows.Count > 0 Then drilnkTaskItems = DirectCast(dtilnkTaskItems.Rows(0), clsDrilnkTaskItems)

                        End Using
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

        ' Nothing when no row has this ID.
        Return drilnkTaskItems

    End Function

    ''' <summary>
    ''' Gets a clsDtilnkTaskItems instance containing data from table "ilnkTaskItems".
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtilnkTaskItems

        ' Left unassigned on purpose: every path to the Return either assigns it inside the Using
        ' blocks or throws first.
        Dim dtilnkTaskItems As clsDtilnkTaskItems

        Try
            ' All rows are loaded at once, in no defined order; use GetDataTableSort when order
            ' matters.
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            ' Create new connection object using the Using statement
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                Using scCommand As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(scCommand)
                        ' The table is created outside any Using because it is returned; the
                        ' caller owns and disposes it, and its data stays usable after the
                        ' connection and adapter here are released.
                        dtilnkTaskItems = New clsDtilnkTaskItems

                        ' Fill the table
                        daDataAdapter.Fill(dtilnkTaskItems)
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

        Return dtilnkTaskItems

    End Function

    ''' <summary>
    ''' Gets a clsDtilnkTaskItems instance containing data from table "ilnkTaskItems", sorted by the submitted expression.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtilnkTaskItems

        Dim dtilnkTaskItems As clsDtilnkTaskItems

        ' A non-empty expression may contain only letters, digits, underscores, whitespace, square
        ' brackets, commas and dots, so "[lnkTaskItemsDate] DESC, [ItemID]" passes, while text
        ' with a semicolon, quote, dash or parenthesis is rejected before any SQL runs.
        Try
            ' Only allow column names, brackets, commas, dots and sort directions in the sort expression
            If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' ORDER BY column lists cannot be bound as SqlParameters, so the checked expression is
            ' concatenated as text, and any column it names must exist in ilnkTaskItems or the
            ' query fails when run.
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] ORDER BY " & strOrderBy

            ' Create new connection object using the Using statement
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection
                cnConnection.Open()

                Using scCommand As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(scCommand)
                        ' As in GetDataTable, the returned table belongs to the caller.
                        dtilnkTaskItems = New clsDtilnkTaskItems

                        ' Fill the table
                        daDataAdapter.Fill(dtilnkTaskItems)
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch thrdException As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & excError.Message, excError)
        End Try

        ' Rows arrive in the requested order because Fill appends them in the order the server
        ' returns them.
        Return dtilnkTaskItems

    End Function

End Class
