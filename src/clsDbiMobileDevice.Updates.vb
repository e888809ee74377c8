' Changes an existing iMobileDevice row, found by MobileDeviceID, through five Update overloads.
' Three overwrite all four data columns, and a Nothing string or an empty Nullable becomes a
' database NULL. Two take a ParamArray of SqlParameter and build the SET list from the parameter
' names, so only the named columns change. Overloads without a connection argument open and close
' their own connection from gConnectionString; the rest run on the caller's open connection, and
' one also joins the caller's transaction. Each rethrows ThreadAbortException untouched and wraps
' any other failure in an ApplicationException.
Partial Friend Class clsDbiMobileDevice

#Region "Update"

    ''' <summary>
    ''' Every data column is written, so a caller changing one field must still pass the current
    ''' values of the others, or those columns become NULL. The affected-row count is not checked,
    ''' so an ID that matches no row updates nothing and the method returns normally.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidMobileDeviceID As Guid, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String)
        Try
            ' Values never enter the SQL text. Each placeholder here is filled by the parameter of
            ' the same name added below.
            Dim strSQL As String = "UPDATE [iMobileDevice] SET " & _
               "[MobileDeviceName] = @MobileDeviceName, " & _
               "[MobileDeviceDate] = @MobileDeviceDate, " & _
               "[ContactID] = @ContactID, " & _
               "[MobileDeviceAction] = @MobileDeviceAction " & _
            "WHERE [MobileDeviceID] = @MobileDeviceID"

            Using conDatabase As New SqlClient.SqlConnection(gConnectionString)
                conDatabase.Open()
                Using cmdDatabase As New SqlClient.SqlCommand(strSQL, conDatabase)
                    cmdDatabase.Parameters.Add("@MobileDeviceID", SqlDbType.UniqueIdentifier).Value = guidMobileDeviceID

                    ' SqlClient treats a parameter whose Value is Nothing as not supplied and the
                    ' command fails, so Nothing is sent as DBNull.Value to store NULL. An empty
                    ' string is not Nothing and is stored as an empty string.
                    If strMobileDeviceName Is Nothing Then
                        cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = strMobileDeviceName
                    End If

                    ' An empty Nullable stores NULL. A present date must lie within SQL Server's
                    ' datetime range; Date.MinValue, for example, fails when the command runs and
                    ' comes back through the general handler below.
                    If Not dtMobileDeviceDate.HasValue Then
                        cmdDatabase.Parameters.Add("@MobileDeviceDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        cmdDatabase.Parameters.Add("@MobileDeviceDate", SqlDbType.DateTime).Value = dtMobileDeviceDate
                    End If

                    If Not decContactID.HasValue Then
                        cmdDatabase.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmdDatabase.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If

                    If strMobileDeviceAction Is Nothing Then
                        cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = strMobileDeviceAction
                    End If

                    cmdDatabase.ExecuteNonQuery()
                End Using
                conDatabase.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown bare so the abort keeps its own type instead of being wrapped by the
            ' general handler that follows.
            Throw
        Catch exAll As Exception
            ' The wrapper puts the method and table in front of the original message and keeps the
            ' original exception as InnerException, with its stack trace.
            Throw New ApplicationException("clsDbiMobileDevice.Update: Error updating record in table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

    ''' <summary>
    ''' Updates only the columns the caller names. Each parameter's name without its leading '@' is
    ''' used as the column name, so it must match a column of iMobileDevice exactly. The caller sets
    ''' the type and value, including DBNull.Value for NULL. An empty ParamArray produces a SET with
    ''' no assignments, which the server rejects, and this reaches the caller as
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidMobileDeviceID As Guid, ByVal ParamArray aspParams As SqlClient.SqlParameter())
        Dim lstColumns As New List(Of String)
        Try
            ' Column definitions.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' This check runs inside Try, so its ApplicationException is caught by the general
                ' handler and reaches the caller wrapped a second time, with the update prefix in
                ' front.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For '@ContactID' this adds '[ContactID] = @ContactID'. The name is placed into
                ' the SQL text as it stands, so it must be a column name and never a value.
                lstColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Update statement.
            Dim strSQL As String
            ' With '@ContactID' and '@MobileDeviceAction' the result is: UPDATE [iMobileDevice]
            ' SET [ContactID] = @ContactID, [MobileDeviceAction] = @MobileDeviceAction WHERE
            ' [MobileDeviceID] = @MobileDeviceID.
            strSQL = "UPDATE [iMobileDevice] SET " & String.Join(", ", lstColumns.ToArray()) & _
                " WHERE [MobileDeviceID] = @MobileDeviceID"

            Using conDatabase As New SqlClient.SqlConnection(gConnectionString)
                conDatabase.Open()
                Using cmdDatabase As New SqlClient.SqlCommand(strSQL, conDatabase)
                    cmdDatabase.Parameters.Add("@MobileDeviceID", SqlDbType.UniqueIdentifier).Value = guidMobileDeviceID
                    cmdDatabase.Parameters.AddRange(aspParams)
                    cmdDatabase.ExecuteNonQuery()
                End Using
                conDatabase.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiMobileDevice.Update: Error updating record in table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the caller's connection, which must already be open and is left open. If that
    ''' connection has a pending local transaction, SqlClient rejects a command that was not given
    ''' it, so the transaction overload is the one to use in that case.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidMobileDeviceID As Guid, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String)
        Try
            Dim strSQL As String = "UPDATE [iMobileDevice] SET " & _
               "[MobileDeviceName] = @MobileDeviceName, " & _
               "[MobileDeviceDate] = @MobileDeviceDate, " & _
               "[ContactID] = @ContactID, " & _
               "[MobileDeviceAction] = @MobileDeviceAction " & _
            "WHERE [MobileDeviceID] = @MobileDeviceID"

            ' Only the command is disposed here. The lifetime of the connection belongs to the
            ' caller.
            Using cmdDatabase As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdDatabase.Parameters.Add("@MobileDeviceID", SqlDbType.UniqueIdentifier).Value = guidMobileDeviceID

                If strMobileDeviceName Is Nothing Then
                    cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = strMobileDeviceName
                End If

                If Not dtMobileDeviceDate.HasValue Then
                    cmdDatabase.Parameters.Add("@MobileDeviceDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@MobileDeviceDate", SqlDbType.DateTime).Value = dtMobileDeviceDate
                End If

                If Not decContactID.HasValue Then
                    cmdDatabase.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If

                If strMobileDeviceAction Is Nothing Then
                    cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = strMobileDeviceAction
                End If

                cmdDatabase.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiMobileDevice.Update: Error updating record in table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the SQL from parameter names like the ParamArray overload above but runs on the
    ''' caller's open connection. The same '@' check and the same empty-list outcome apply.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidMobileDeviceID As Guid, ByVal ParamArray aspParams As SqlClient.SqlParameter())
        Dim lstColumns As New List(Of String)
        Try
            ' Column definitions.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Update statement.
            Dim strSQL As String
            strSQL = "UPDATE [iMobileDevice] SET " & String.Join(", ", lstColumns.ToArray()) & _
                " WHERE [MobileDeviceID] = @MobileDeviceID"

            ' No transaction is attached, so the pending-transaction restriction described for the
            ' other caller-connection overload applies here too.
            Using cmdDatabase As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdDatabase.Parameters.Add("@MobileDeviceID", SqlDbType.UniqueIdentifier).Value = guidMobileDeviceID
                cmdDatabase.Parameters.AddRange(aspParams)
                cmdDatabase.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiMobileDevice.Update: Error updating record in table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the caller's transaction, which must have been begun on scConnection. The change stays
    ''' uncommitted until the caller commits, and it is undone if the caller rolls back.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidMobileDeviceID As Guid, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String)
        Try
            Dim strSQL As String = "UPDATE [iMobileDevice] SET " & _
               "[MobileDeviceName] = @MobileDeviceName, " & _
               "[MobileDeviceDate] = @MobileDeviceDate, " & _
               "[ContactID] = @ContactID, " & _
               "[MobileDeviceAction] = @MobileDeviceAction " & _
            "WHERE [MobileDeviceID] = @MobileDeviceID"

            ' Passing stTransaction to the command places the update inside that transaction.
            ' Without it, SqlClient would reject the command on a connection with a pending
            ' transaction.
            Using cmdDatabase As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdDatabase.Parameters.Add("@MobileDeviceID", SqlDbType.UniqueIdentifier).Value = guidMobileDeviceID

                If strMobileDeviceName Is Nothing Then
                    cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = strMobileDeviceName
                End If

                If Not dtMobileDeviceDate.HasValue Then
                    cmdDatabase.Parameters.Add("@MobileDeviceDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@MobileDeviceDate", SqlDbType.DateTime).Value = dtMobileDeviceDate
                End If

                If Not decContactID.HasValue Then
                    cmdDatabase.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If

                If strMobileDeviceAction Is Nothing Then
                    cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = strMobileDeviceAction
                End If

                cmdDatabase.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            ' Nothing is rolled back here. After this exception reaches the caller, the caller
            ' must still commit or roll back stTransaction.
            Throw New ApplicationException("clsDbiMobileDevice.Update: Error updating record in table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

#End Region

End Class
