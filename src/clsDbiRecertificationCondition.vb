' Reads and writes rows of the iRecertificationCondition table through parameterised SQL, with one
' shared method per operation. Each operation comes in three forms. One opens its own connection
' from ApplicationVariables.gConnectionString and closes it before returning. One runs on an open
' connection the caller supplies. One also enlists the caller's SqlTransaction, so several writes
' commit or roll back together. The ParamArray Update and GetDataRow overloads build their SET or
' WHERE clause from the names of the SqlParameter objects passed in. Every failure except a thread
' abort is rewrapped as an ApplicationException naming the method and table, with the original
' kept as InnerException.
Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbiRecertificationCondition

#Region "    Insert Methods"
    ''' <summary>
    ''' Creates the ID on the client with Guid.NewGuid and writes all four columns in one INSERT on
    ''' a private connection. It then hands the new ID back, so the caller can refer to the row
    ''' without reading it again. The GUID is returned only after ExecuteNonQuery succeeds, so a
    ''' caller never receives an ID for a row that failed to insert.
    ''' </summary>
    Friend Shared Function Insert(ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean) As System.Guid
        Try
            'Build INSERT Query
            Const strQuery As String = "INSERT INTO [iRecertificationCondition] ([RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive]) VALUES (@RecertificationConditionID, @RecertificationCondition, @RecertificationConditionOrder, @RecertificationConditionIsActive)"
            'Define new ID
            Dim guidNewID As System.Guid = System.Guid.NewGuid

            'Execute Query
            Using cnConn As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened before the command is built and stays open only for
                ' this single statement; leaving the Using block disposes it even when the INSERT
                ' throws.
                cnConn.Open()

                Using cmCmd As New SqlCommand(strQuery, cnConn)
                    cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidNewID
                    ' NVarChar is given without a size, so ADO.NET sizes the parameter from the
                    ' string value. A Nothing string is not turned into DBNull.Value, and the
                    ' command then fails for a missing parameter, so the caller must pass an
                    ' actual string.
                    cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                    cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                    cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                    ' The row count returned by ExecuteNonQuery is not checked; any error raised
                    ' by the server goes straight to the catch blocks below.
                    cmCmd.ExecuteNonQuery()
                End Using

                ' Dispose at End Using would also close the connection, and that is what releases
                ' it when an exception skips this line.
                cnConn.Close()
            End Using
            Return guidNewID
        Catch thrdEx As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged so the general handler below does not
            ' wrap it; the runtime re-raises it at the end of a catch block in any case.
            Throw
        Catch ex As Exception
            ' Wraps every other failure, such as a SqlException from a constraint or connection
            ' problem, in an ApplicationException whose message names the method and table. The
            ' original stays as InnerException for the full detail.
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Insert: Error inserting record to table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same INSERT as above, but the row is stored under an ID chosen before the call, and nothing
    ''' is returned. An ID the table rejects surfaces as the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidRecertificationConditionID As System.Guid, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean)
        Try
            'Build INSERT Query
            Const strQuery As String = "INSERT INTO [iRecertificationCondition] ([RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive]) VALUES (@RecertificationConditionID, @RecertificationCondition, @RecertificationConditionOrder, @RecertificationConditionIsActive)"

            'Execute Query
            Using cnConn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConn.Open()
                Using cmCmd As New SqlCommand(strQuery, cnConn)
                    cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                    cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                    cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                    cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                    cmCmd.ExecuteNonQuery()
                End Using

                cnConn.Close()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Insert: Error inserting record to table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
#End Region


#Region "    Insert Methods (Connection Provided)"
    ''' <summary>
    ''' Uses the caller's connection, which must already be open; the method neither opens nor
    ''' closes it, so several calls can share one connection. A SqlConnection with a pending local
    ''' transaction rejects commands that carry no transaction, so while one is open the overloads
    ''' taking stTransaction must be used instead.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean) As System.Guid
        Try
            'Build INSERT Query
            Const strQuery As String = "INSERT INTO [iRecertificationCondition] ([RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive]) VALUES (@RecertificationConditionID, @RecertificationCondition, @RecertificationConditionOrder, @RecertificationConditionIsActive)"
            'Define new ID
            Dim guidNewID As System.Guid = System.Guid.NewGuid

            'Execute Query
            Using cmCmd As New SqlCommand(strQuery, scConnection)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidNewID
                cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                cmCmd.ExecuteNonQuery()
            End Using

            ' As in the self-connecting version, the generated ID is returned only once the INSERT
            ' has run without error.
            Return guidNewID
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Insert: Error inserting record to table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Caller-supplied ID on a caller-supplied open connection; the connection is left open for the
    ''' caller's next command.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidRecertificationConditionID As System.Guid, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean)
        Try
            'Build INSERT Query
            Const strQuery As String = "INSERT INTO [iRecertificationCondition] ([RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive]) VALUES (@RecertificationConditionID, @RecertificationCondition, @RecertificationConditionOrder, @RecertificationConditionIsActive)"

            'Execute Query
            Using cmCmd As New SqlCommand(strQuery, scConnection)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                cmCmd.ExecuteNonQuery()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Insert: Error inserting record to table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
#End Region


#Region "    Insert Methods (Connection, Transaction Provided)"
    ''' <summary>
    ''' Passing stTransaction to the SqlCommand constructor enlists the INSERT in the caller's
    ''' transaction, and that transaction must belong to scConnection. The new row becomes permanent
    ''' only when the caller commits and is removed on rollback, so the returned GUID may name a row
    ''' that is not yet committed.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean) As System.Guid
        Try
            'Build INSERT Query
            Const strQuery As String = "INSERT INTO [iRecertificationCondition] ([RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive]) VALUES (@RecertificationConditionID, @RecertificationCondition, @RecertificationConditionOrder, @RecertificationConditionIsActive)"
            'Define new ID
            Dim guidNewID As System.Guid = System.Guid.NewGuid

            'Execute Query
            Using cmCmd As New SqlCommand(strQuery, scConnection, stTransaction)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidNewID
                cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                cmCmd.ExecuteNonQuery()
            End Using

            Return guidNewID
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Insert: Error inserting record to table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Transactional insert with a caller-supplied ID. Committing or rolling back, and disposing
    ''' the transaction and connection, stay with the caller.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConditionID As System.Guid, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean)
        Try
            'Build INSERT Query
            Const strQuery As String = "INSERT INTO [iRecertificationCondition] ([RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive]) VALUES (@RecertificationConditionID, @RecertificationCondition, @RecertificationConditionOrder, @RecertificationConditionIsActive)"

            'Execute Query
            Using cmCmd As New SqlCommand(strQuery, scConnection, stTransaction)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                cmCmd.ExecuteNonQuery()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Insert: Error inserting record to table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
#End Region


#Region "    Update Methods"
    ''' <summary>
    ''' Overwrites all three data columns of the row whose ID matches, on a private connection. The
    ''' affected-row count from ExecuteNonQuery is discarded, so an ID that matches no row leaves
    ''' the table unchanged and raises no error.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidRecertificationConditionID As System.Guid, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean)
        Try
            'Build UPDATE Query
            Const strQuery As String = "UPDATE [iRecertificationCondition] SET [RecertificationCondition] = @RecertificationCondition, [RecertificationConditionOrder] = @RecertificationConditionOrder, [RecertificationConditionIsActive] = @RecertificationConditionIsActive WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Execute Query
            Using cnConn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConn.Open()

                Using cmCmd As New SqlCommand(strQuery, cnConn)
                    cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                    cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                    cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                    cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                    cmCmd.ExecuteNonQuery()
                End Using

                cnConn.Close()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Update: Error updating record in table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
    Friend Shared Sub Update(ByVal guidRecertificationConditionID As System.Guid, ByVal ParamArray aspParams As SqlParameter())
        ' Collects one assignment per parameter, in the order the caller passed them, which is
        ' also the order they appear in the SET list.
        Dim lstFields As New List(Of String)
        Try
            'Build UPDATE Query
            For Each spParam As SqlParameter In aspParams
                ' Names without a leading '@' are refused before any SQL is built, because each
                ' name serves both as the placeholder and, stripped, as the column. This exception
                ' is itself caught and rewrapped by the handler below.
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' TrimStart removes only leading '@' characters, so @RecertificationCondition
                ' becomes the column [RecertificationCondition] while the placeholder keeps its
                ' '@'.
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strQuery As String = "UPDATE [iRecertificationCondition] SET " & String.Join(", ", lstFields.ToArray) & " WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Execute Query
            Using cnConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConn.Open()

                Using cmCmd As New SqlClient.SqlCommand(strQuery, cnConn)
                    ' The ID is bound separately from aspParams, so aspParams should hold only the
                    ' columns to change; a parameter named @RecertificationConditionID among them
                    ' would give the command that name twice.
                    cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                    ' AddRange places the caller's SqlParameter objects into this command's
                    ' collection. A SqlParameter can belong to only one collection at a time, so
                    ' the same objects cannot be passed again to a later call; build fresh ones
                    ' each time.
                    cmCmd.Parameters.AddRange(aspParams)
                    cmCmd.ExecuteNonQuery()
                End Using

                cnConn.Close()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Update: Error updating record in table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
#End Region


#Region "    Update Methods (Connection Provided)"
    ''' <summary>
    ''' Full-column update on the caller's open connection. Like the connection-only inserts, it
    ''' cannot run while that connection has an uncommitted transaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationConditionID As System.Guid, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean)
        Try
            'Build UPDATE Query
            Const strQuery As String = "UPDATE [iRecertificationCondition] SET [RecertificationCondition] = @RecertificationCondition, [RecertificationConditionOrder] = @RecertificationConditionOrder, [RecertificationConditionIsActive] = @RecertificationConditionIsActive WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Execute Query
            Using cmCmd As New SqlCommand(strQuery, scConnection)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                cmCmd.ExecuteNonQuery()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Update: Error updating record in table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Column-selective update on the caller's open connection. It builds its SET list exactly as
    ''' the self-connecting ParamArray overload does and leaves the connection open.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationConditionID As System.Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim lstFields As New List(Of String)
        Try
            'Build UPDATE Query
            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strQuery As String = "UPDATE [iRecertificationCondition] SET " & String.Join(", ", lstFields.ToArray) & " WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Execute Query
            Using cmCmd As New SqlClient.SqlCommand(strQuery, scConnection)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                cmCmd.Parameters.AddRange(aspParams)
                cmCmd.ExecuteNonQuery()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Update: Error updating record in table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
#End Region


#Region "    Update Methods (Connection, Transaction Provided)"
    ''' <summary>
    ''' Full-column update enlisted in the caller's transaction, so it is committed or rolled back
    ''' together with the other writes made through that transaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConditionID As System.Guid, ByVal strRecertificationCondition As String, ByVal intRecertificationConditionOrder As Integer, ByVal blnRecertificationConditionIsActive As Boolean)
        Try
            'Build UPDATE Query
            Const strQuery As String = "UPDATE [iRecertificationCondition] SET [RecertificationCondition] = @RecertificationCondition, [RecertificationConditionOrder] = @RecertificationConditionOrder, [RecertificationConditionIsActive] = @RecertificationConditionIsActive WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Execute Query
            Using cmCmd As New SqlCommand(strQuery, scConnection, stTransaction)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                cmCmd.Parameters.Add("@RecertificationCondition", SqlDbType.NVarChar).Value = strRecertificationCondition
                cmCmd.Parameters.Add("@RecertificationConditionOrder", SqlDbType.Int).Value = intRecertificationConditionOrder
                cmCmd.Parameters.Add("@RecertificationConditionIsActive", SqlDbType.Bit).Value = blnRecertificationConditionIsActive
                cmCmd.ExecuteNonQuery()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Update: Error updating record in table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Column-selective update inside the caller's transaction. The SET list is built from the
    ''' parameter names as in the other ParamArray overloads, and the same '@' check runs before the
    ''' command is created.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationConditionID As System.Guid, ByVal ParamArray aspParams As SqlParameter())
        Dim lstFields As New List(Of String)
        Try
            'Build UPDATE Query
            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strQuery As String = "UPDATE [iRecertificationCondition] SET " & String.Join(", ", lstFields.ToArray) & " WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Execute Query
            Using cmCmd As New SqlCommand(strQuery, scConnection, stTransaction)
                cmCmd.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
                cmCmd.Parameters.AddRange(aspParams)
                cmCmd.ExecuteNonQuery()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.Update: Error updating record in table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Sub
#End Region


#Region "    GetDataRow Methods"
    ''' <summary>
    ''' Reads the whole table into a new clsDtiRecertificationCondition and returns its first row,
    ''' or Nothing when the table is empty. The SELECT has no WHERE or ORDER BY, so the server
    ''' decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriRecertificationCondition
        Dim drRow As clsDriRecertificationCondition = Nothing
        Try
            'Build SELECT Query
            Const strQuery As String = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Execute Query
            Using cnConn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConn.Open()

                Using cmCmd As New SqlCommand(strQuery, cnConn)
                    Using daAdapter As New SqlDataAdapter(cmCmd)
                        Using dtTable As New clsDtiRecertificationCondition
                            daAdapter.Fill(dtTable)
                            ' Checking Rows.Count avoids indexing an empty table. The cast depends
                            ' on the typed table producing clsDriRecertificationCondition rows.
                            If dtTable.Rows.Count > 0 Then drRow = CType(dtTable.Rows(0), clsDriRecertificationCondition)
                        End Using
                    End Using
                End Using

                cnConn.Close()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
        ' The return sits after the Try, so drRow is either the first row read or still Nothing
        ' from its declaration.
        Return drRow
    End Function
    ''' <summary>
    ''' Filters by equality on every column named in aspParams, joined with AND, and returns the
    ''' first matching row or Nothing. With no parameters no WHERE clause is added, so it reads like
    ''' the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriRecertificationCondition
        Dim drRow As clsDriRecertificationCondition = Nothing
        Try
            Dim lstWhere As New List(Of String)
            'Build SELECT Query
            Dim strQuery As String = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"
            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips '@' from both ends of the name, where the Update overloads use
                ' TrimStart. For example, @RecertificationConditionIsActive and
                ' @RecertificationConditionOrder yield WHERE [RecertificationConditionIsActive] =
                ' @RecertificationConditionIsActive AND [RecertificationConditionOrder] =
                ' @RecertificationConditionOrder.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Join here is the Visual Basic string function, which takes the array first and the
            ' separator second; the WHERE keyword is appended only when at least one condition
            ' exists.
            If lstWhere.Count > 0 Then strQuery = strQuery & " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Execute Query
            Using cnConn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConn.Open()

                Using cmCmd As New SqlCommand(strQuery, cnConn)
                    ' Only aspParams are bound; unlike Update there is no separate ID parameter,
                    ' so looking a row up by ID means passing @RecertificationConditionID
                    ' explicitly.
                    cmCmd.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(cmCmd)
                        Using dtTable As New clsDtiRecertificationCondition
                            ' Fill finds the connection already open, so it runs on it and leaves
                            ' it open for the explicit Close below.
                            daAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then drRow = CType(dtTable.Rows(0), clsDriRecertificationCondition)
                        End Using
                    End Using
                End Using

                cnConn.Close()
            End Using
        Catch thrdEx As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
        Return drRow
    End Function
#End Region

End Class
