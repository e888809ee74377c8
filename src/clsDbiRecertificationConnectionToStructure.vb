' Provides shared Insert, Update and GetDataRow methods for the
' iRecertificationConnectionToStructure table, and each method sends one parameterized SQL
' statement. Each operation comes in up to three forms: one opens its own connection from
' gConnectionString, one runs on a connection the caller supplies, and one also enlists a
' transaction the caller supplies. The transaction form lets several calls be committed or rolled
' back together by the caller. Update also has a partial form that builds its SET clause from the
' names of caller-built SqlParameter objects. Each method passes ThreadAbortException through
' unchanged and wraps any other failure in an ApplicationException whose message names the method
' and the table.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertificationConnectionToStructure

#Region " Methods "

#Region "Insert"

    ''' <summary>
    ''' Inserts record to table "iRecertificationConnectionToStructure". Creates new "RecertificationConnectionToStructureID". Returns "RecertificationConnectionToStructureID".
    ''' </summary>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <returns>New recordID.</returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean) As System.Guid

        ' This overload owns its whole connection lifetime and creates the record's key itself, so
        ' a caller needs no connection and no ID to add a row.
        Try

            Dim strSQL As String = "INSERT INTO [iRecertificationConnectionToStructure] ([RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive]) VALUES (@RecertificationConnectionToStructureID, @RecertificationConnectionToStructure, @RecertificationConnectionToStructureOrder, @RecertificationConnectionToStructureIsActive)"
            ' The key is made on the client rather than by the database, so the method knows the
            ' new ID without a second query. If ExecuteNonQuery throws, the Return is never
            ' reached and this value is simply dropped.
            Dim guidRecertificationConnectionToStructureID As System.Guid = System.Guid.NewGuid()

            ' The connection is opened for this one statement only. The Using block disposes it
            ' even when Open or the insert throws, so a failure leaves no connection behind.
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Each parameter is given an explicit SqlDbType instead of letting SqlClient
                    ' infer one. The GUID travels as uniqueidentifier and the Boolean as bit,
                    ' where True is stored as 1 and False as 0.
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                    ' No size is set for NVarChar, so SqlClient sizes the parameter from the
                    ' string's length. If the string is Nothing, the value stays unset and
                    ' SqlClient reports the parameter as not supplied. That failure surfaces as
                    ' the wrapped ApplicationException below.
                    scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                    ' The affected-row count returned here is ignored; success is shown only by
                    ' the absence of an exception.
                    scCommand.ExecuteNonQuery()

                End Using

                ' On the normal path the connection is closed here and then disposed at End Using.
                ' On an exception path only the disposal runs, and it also closes the connection.
                scConnection.Close()

            End Using

            Return guidRecertificationConnectionToStructureID

        Catch thrEx As System.Threading.ThreadAbortException

            ' A thread abort is rethrown as itself so the general handler below does not turn it
            ' into a database error message.
            Throw

        Catch Ex As Exception

            ' Every other failure is wrapped, including SqlException from Open or ExecuteNonQuery.
            ' The new message puts the method and table in front of the original text. The
            ' original exception is kept as InnerException, so its error number and stack trace
            ' stay available.
            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Insert: Error inserting record to table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Function

    ''' <summary>
    ''' Inserts record to table "iRecertificationConnectionToStructure". Returns "RecertificationConnectionToStructureID".
    ''' </summary>
    ''' <param name="guidRecertificationConnectionToStructureID"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean)

        ' Here the caller supplies the ID, so the method returns nothing. The caller must pick a
        ' value the table accepts; a refused value comes back as the wrapped ApplicationException.
        Try

            Dim strSQL As String = "INSERT INTO [iRecertificationConnectionToStructure] ([RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive]) VALUES (@RecertificationConnectionToStructureID, @RecertificationConnectionToStructure, @RecertificationConnectionToStructureOrder, @RecertificationConnectionToStructureIsActive)"

            ' As in the generating overload, the connection is private to this call and is
            ' released at End Using whether or not the insert succeeds.
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                    scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Insert: Error inserting record to table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Inserts record to table "iRecertificationConnectionToStructure". Only one unique index (other than ID) must be provided! Creates new "RecertificationConnectionToStructureID". Returns "RecertificationConnectionToStructureID".
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <returns>New recordID.</returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean) As System.Guid

        ' This overload runs on the caller's connection, so several inserts can share one open
        ' connection instead of opening one each.
        Try

            Dim strSQL As String = "INSERT INTO [iRecertificationConnectionToStructure] ([RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive]) VALUES (@RecertificationConnectionToStructureID, @RecertificationConnectionToStructure, @RecertificationConnectionToStructureOrder, @RecertificationConnectionToStructureIsActive)"
            ' The key is generated before the command exists, so it is known and returned even
            ' though the caller controls the connection.
            Dim guidRecertificationConnectionToStructureID As System.Guid = System.Guid.NewGuid()

            ' The connection is used exactly as passed: it must already be open, and this method
            ' neither opens nor closes it. Only the command is disposed here, and the connection
            ' stays open for the caller's next statement.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                scCommand.ExecuteNonQuery()

            End Using

            Return guidRecertificationConnectionToStructureID

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Insert: Error inserting record to table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Function

    ''' <summary>
    ''' Inserts record to table "iRecertificationConnectionToStructure". Only one unique index (other than ID) must be provided!
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="guidRecertificationConnectionToStructureID"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean)

        ' This is the caller-connection variant with a caller-chosen ID. The connection must be
        ' open on entry and is still open on return, whether the insert succeeds or fails.
        Try

            Dim strSQL As String = "INSERT INTO [iRecertificationConnectionToStructure] ([RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive]) VALUES (@RecertificationConnectionToStructureID, @RecertificationConnectionToStructure, @RecertificationConnectionToStructureOrder, @RecertificationConnectionToStructureIsActive)"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                scCommand.ExecuteNonQuery()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Insert: Error inserting record to table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Inserts record to table "iRecertificationConnectionToStructure". Only one unique index (other than ID) must be provided! Creates new "RecertificationConnectionToStructureID". Returns "RecertificationConnectionToStructureID".
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <returns>New recordID.</returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean) As System.Guid

        ' This overload adds a caller-supplied transaction, so the insert can be grouped
        ' atomically with other statements on the same connection.
        Try

            Dim strSQL As String = "INSERT INTO [iRecertificationConnectionToStructure] ([RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive]) VALUES (@RecertificationConnectionToStructureID, @RecertificationConnectionToStructure, @RecertificationConnectionToStructureOrder, @RecertificationConnectionToStructureIsActive)"
            Dim guidRecertificationConnectionToStructureID As System.Guid = System.Guid.NewGuid()

            ' Passing the transaction binds the command to it. SqlClient requires this when the
            ' connection has an active local transaction, and rejects the command otherwise. The
            ' new row becomes visible to other connections only after the caller commits.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                scCommand.ExecuteNonQuery()

            End Using

            ' The ID is returned before any commit. It names a real row only if the caller later
            ' commits; after a rollback it refers to nothing.
            Return guidRecertificationConnectionToStructureID

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Insert: Error inserting record to table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Function

    ''' <summary>
    ''' Inserts record to table "iRecertificationConnectionToStructure". Only one unique index (other than ID) must be provided!
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="guidRecertificationConnectionToStructureID"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean)

        ' This is the transactional variant with a caller-chosen ID. It never commits or rolls
        ' back, even when the insert fails, so after catching the wrapped exception the caller
        ' decides the transaction's fate.
        Try

            Dim strSQL As String = "INSERT INTO [iRecertificationConnectionToStructure] ([RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive]) VALUES (@RecertificationConnectionToStructureID, @RecertificationConnectionToStructure, @RecertificationConnectionToStructureOrder, @RecertificationConnectionToStructureIsActive)"

            ' The connection and transaction must belong together. A transaction started on a
            ' different connection makes SqlClient throw, and that error reaches the caller
            ' wrapped like any other.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                scCommand.ExecuteNonQuery()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Insert: Error inserting record to table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Updates record in table "iRecertificationConnectionToStructure".
    ''' </summary>
    ''' <param name="guidRecertificationConnectionToStructureID"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean)

        ' All three data columns of the row matched by ID are overwritten. To change only some
        ' columns, use the ParamArray overloads, which set only the columns they are given.
        Try

            ' The ID is used only in the WHERE clause, so the key itself is never changed by this
            ' statement.
            Dim strSQL As String = "UPDATE [iRecertificationConnectionToStructure] SET [RecertificationConnectionToStructure] = @RecertificationConnectionToStructure, [RecertificationConnectionToStructureOrder] = @RecertificationConnectionToStructureOrder, [RecertificationConnectionToStructureIsActive] = @RecertificationConnectionToStructureIsActive WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                    scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                    ' If no row has this ID, the UPDATE matches zero rows and finishes without
                    ' error. The count is not checked, so a missing record goes unnoticed.
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Update: Error updating record in table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates record in table "iRecertificationConnectionToStructure".
    ''' </summary>
    ''' <param name="guidRecertificationConnectionToStructureID">Unique identificator</param>
    ''' <param name="aspParams">Parameters for update.
    ''' Use "sqlParameter = New SqlParameter("@ParameterName", Value)".
    ''' IMPORTANT: Following parameter names must be same as column names in DB table. Use only column names for "sqlParameter.ParameterName".
    ''' "RecertificationConnectionToStructure" - nvarchar
    ''' "RecertificationConnectionToStructureOrder" - int
    ''' "RecertificationConnectionToStructureIsActive" - bit
    ''' </param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal ParamArray aspParams As SqlParameter())

        ' This list collects one "[column] = @name" fragment per supplied parameter, and the
        ' fragments are joined into the SET clause below.
        Dim listUpdateSet As New List(Of String)

        ' Building the SQL happens inside the Try, so a rejected parameter name is reported
        ' through the same wrapped-exception path as a database error.
        Try

            'Create parameters for "UPDATE SET" part of SQL statement and check if no dangerous parameterName is used
            For Each sqlParameter As SqlParameter In aspParams

                ' The only check is the leading '@'. A name without it throws here, and the
                ' general handler wraps that exception again. The caller then sees
                ' "clsDbiRecertificationConnectionToStructure.Update: Error updating record in
                ' table ...: Parameter name missing leading '@'. Parameter: ...".
                If sqlParameter.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
                ' The column name is the parameter name with its leading '@' characters removed,
                ' in brackets. For example, "@RecertificationConnectionToStructureOrder" gives
                ' "[RecertificationConnectionToStructureOrder] =
                ' @RecertificationConnectionToStructureOrder". TrimStart removes every leading
                ' '@', so "@@X" gives "[X] = @@X".
                listUpdateSet.Add("[" & sqlParameter.ParameterName.TrimStart("@"c) & "] = " & sqlParameter.ParameterName)

            Next

            ' With two parameters @A and @B, the SET part reads "[A] = @A, [B] = @B". With none,
            ' the list is empty and the text becomes "SET  WHERE ...". The server rejects that
            ' statement, and the rejection arrives as the wrapped ApplicationException.
            Dim strSQL As String = "UPDATE [iRecertificationConnectionToStructure] SET " & String.Join(", ", listUpdateSet.ToArray) & " WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The ID parameter is added before the caller's parameters and is the only one
                    ' the WHERE clause uses.
                    scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                    ' The caller's SqlParameter objects join this command's collection with
                    ' whatever type and value they carry. Parameters built as New
                    ' SqlParameter(name, value) get their type inferred from the value. SqlClient
                    ' lets a parameter sit in only one collection, so these objects cannot then be
                    ' added to another command.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()

                End Using

                ' The connection closes after the single UPDATE; matching zero rows is not an
                ' error.
                scConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Update: Error updating record in table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates record in table "iRecertificationConnectionToStructure".
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="guidRecertificationConnectionToStructureID"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean)

        ' This is the full-record update on the caller's connection, which must already be open
        ' and is left open afterwards.
        Try

            Dim strSQL As String = "UPDATE [iRecertificationConnectionToStructure] SET [RecertificationConnectionToStructure] = @RecertificationConnectionToStructure, [RecertificationConnectionToStructureOrder] = @RecertificationConnectionToStructureOrder, [RecertificationConnectionToStructureIsActive] = @RecertificationConnectionToStructureIsActive WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            ' Only the command is created and disposed here; the connection's lifetime belongs to
            ' the caller.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                ' A missing ID again updates zero rows silently, so callers that need to know must
                ' check for the row themselves.
                scCommand.ExecuteNonQuery()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Update: Error updating record in table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates record in table "iRecertificationConnectionToStructure".
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="guidRecertificationConnectionToStructureID">Unique identificator.</param>
    ''' <param name="aspParams">Parameters for update.
    ''' Use "sqlParameter = New SqlParameter("@ParameterName", Value)".
    ''' IMPORTANT: Following parameter names must be same as column names in DB table. Use only column names for "sqlParameter.ParameterName".
    ''' "RecertificationConnectionToStructure" - nvarchar
    ''' "RecertificationConnectionToStructureOrder" - int
    ''' "RecertificationConnectionToStructureIsActive" - bit
    ''' </param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal ParamArray aspParams As SqlParameter())

        ' This is the partial update on the caller's connection. It turns parameter names into
        ' column names the same way as the overload that opens its own connection.
        Dim listUpdateSet As New List(Of String)

        Try

            'Create parameters for "UPDATE SET" part of SQL statement and check if no dangerous parameterName is used
            For Each sqlParameter As SqlParameter In aspParams

                ' A name missing its '@' is rejected before any SQL is sent, so nothing reaches
                ' the open connection.
                If sqlParameter.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
                listUpdateSet.Add("[" & sqlParameter.ParameterName.TrimStart("@"c) & "] = " & sqlParameter.ParameterName)

            Next

            ' The SET clause lists only the supplied columns, and every other column of the row
            ' keeps its current value.
            Dim strSQL As String = "UPDATE [iRecertificationConnectionToStructure] SET " & String.Join(", ", listUpdateSet.ToArray) & " WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                ' These parameters are now owned by this command's collection, and they stay
                ' attached after the command is disposed.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Update: Error updating record in table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates record in table "iRecertificationConnectionToStructure".
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="guidRecertificationConnectionToStructureID"></param>
    ''' <param name="strRecertificationConnectionToStructure"></param>
    ''' <param name="intRecertificationConnectionToStructureOrder"></param>
    ''' <param name="blnRecertificationConnectionToStructureIsActive"></param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal strRecertificationConnectionToStructure As String, ByVal intRecertificationConnectionToStructureOrder As Integer, ByVal blnRecertificationConnectionToStructureIsActive As Boolean)

        ' This full-record update is bound to the caller's transaction, so its change is kept or
        ' discarded together with that transaction.
        Try

            Dim strSQL As String = "UPDATE [iRecertificationConnectionToStructure] SET [RecertificationConnectionToStructure] = @RecertificationConnectionToStructure, [RecertificationConnectionToStructureOrder] = @RecertificationConnectionToStructureOrder, [RecertificationConnectionToStructureIsActive] = @RecertificationConnectionToStructureIsActive WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            ' The command must carry the transaction that is open on this connection. The update
            ' is not committed here, and a failure leaves the transaction uncommitted for the
            ' caller to roll back.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                scCommand.Parameters.Add("@RecertificationConnectionToStructure", SqlDbType.NVarChar).Value = strRecertificationConnectionToStructure
                scCommand.Parameters.Add("@RecertificationConnectionToStructureOrder", SqlDbType.Int).Value = intRecertificationConnectionToStructureOrder
                scCommand.Parameters.Add("@RecertificationConnectionToStructureIsActive", SqlDbType.Bit).Value = blnRecertificationConnectionToStructureIsActive
                scCommand.ExecuteNonQuery()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Update: Error updating record in table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates record in table "iRecertificationConnectionToStructure".
    ''' </summary>
    ''' <param name="scConnection"></param>
    ''' <param name="stTransaction"></param>
    ''' <param name="guidRecertificationConnectionToStructureID">Unique identificator.</param>
    ''' <param name="aspParams">Parameters for update.
    ''' Use "sqlParameter = New SqlParameter("@ParameterName", Value)".
    ''' IMPORTANT: Following parameter names must be same as column names in DB table. Use only column names for "sqlParameter.ParameterName".
    ''' "RecertificationConnectionToStructure" - nvarchar
    ''' "RecertificationConnectionToStructureOrder" - int
    ''' "RecertificationConnectionToStructureIsActive" - bit
    ''' </param>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConnectionToStructureID As System.Guid, ByVal ParamArray aspParams As SqlParameter())

        ' This partial update runs inside the caller's transaction. It follows the same
        ' name-to-column rule and checks, so several partial updates can be combined into one
        ' atomic change.
        Dim listUpdateSet As New List(Of String)

        Try

            'Create parameters for "UPDATE SET" part of SQL statement and check if no dangerous parameterName is used
            For Each sqlParameter As SqlParameter In aspParams

                ' Failing this check throws before any command is created, so a bad name leaves
                ' the transaction untouched by this call.
                If sqlParameter.ParameterName.StartsWith("@") = False Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParameter.ParameterName)
                listUpdateSet.Add("[" & sqlParameter.ParameterName.TrimStart("@"c) & "] = " & sqlParameter.ParameterName)

            Next

            ' The statement text depends on which parameters the caller passes and in what order,
            ' so each call can produce a different SET clause.
            Dim strSQL As String = "UPDATE [iRecertificationConnectionToStructure] SET " & String.Join(", ", listUpdateSet.ToArray) & " WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            ' This command is enlisted in the given transaction, and committing or rolling back
            ' remains the caller's job.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.Update: Error updating record in table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

    End Sub

#End Region

#Region "Select"

    ''' <summary>
    ''' Returns one record as DataRow.
    ''' </summary>
    ''' <returns>One DataRow.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow() As clsDbiRecertificationConnectionToStructure.clsDriRecertificationConnectionToStructure

        ' The result stays Nothing unless the query returns at least one row, so an empty table
        ' gives Nothing rather than an exception.
        Dim driRow As clsDbiRecertificationConnectionToStructure.clsDriRecertificationConnectionToStructure = Nothing

        Try

            ' The query has no WHERE and no ORDER BY. It reads every row in the table, and which
            ' row comes first is left to the server.
            Dim strSQL As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The connection is already open, so Fill uses it as it is and leaves it open
                    ' for the explicit Close below.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Filling the typed table instead of a plain DataTable makes each row an
                        ' instance of the typed row class, which is why the CType below succeeds.
                        Using sdtDataTable As New clsDbiRecertificationConnectionToStructure.clsDtiRecertificationConnectionToStructure

                            sdaDataAdapter.Fill(sdtDataTable)
                            ' Only the first row is kept; any further rows are read and dropped.
                            ' The row object stays referenced through driRow after the table's
                            ' Using block ends.
                            If sdtDataTable.Rows.Count > 0 Then driRow = CType(sdtDataTable.Rows(0), clsDbiRecertificationConnectionToStructure.clsDriRecertificationConnectionToStructure)

                        End Using

                    End Using

                End Using

                ' The connection closes only after the row has been taken from the filled table.
                scConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch Ex As Exception

            ' A query or cast failure is wrapped with this method's name, so the caller never
            ' receives a partly filled result.
            Throw New System.ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & Ex.Message, Ex)

        End Try

        ' The return sits outside the Try, so the empty case and the found case share one exit,
        ' while any failure has already thrown.
        Return driRow

    End Function

#End Region

#End Region

End Class
