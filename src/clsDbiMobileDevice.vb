' Adds rows to the iMobileDevice table through six Insert overloads, and all of them write the
' same five columns. Three are Functions that create the MobileDeviceID with Guid.NewGuid and
' return it only after the insert succeeds. The other three are Subs that store a key supplied by
' the caller. As with Update, overloads without a connection argument open their own connection
' from gConnectionString, the rest use the caller's open connection, and one pair also joins the
' caller's transaction. Nothing strings and empty Nullables become NULL, and failures other than
' ThreadAbortException are wrapped in ApplicationException.
Partial Friend NotInheritable Class clsDbiMobileDevice


#Region "Insert"

    ''' <summary>
    ''' Creates the key itself, so callers do not supply one. The returned Guid is the
    ''' MobileDeviceID of the new row, and it is the value the Update overloads expect to locate the
    ''' row.
    ''' </summary>
    Friend Shared Function Insert(ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String) As Guid
        Try
            ' All five columns are named explicitly, so the insert does not depend on the table's
            ' column order. The VALUES placeholders pair with these columns by position.
            Dim strSQL As String = "INSERT INTO [iMobileDevice] " & _
              "([MobileDeviceID], " & _
               "[MobileDeviceName], " & _
               "[MobileDeviceDate], " & _
               "[ContactID], " & _
               "[MobileDeviceAction]" & _
            ") VALUES (" & _
               "@MobileDeviceID, " & _
               "@MobileDeviceName, " & _
               "@MobileDeviceDate, " & _
               "@ContactID, " & _
               "@MobileDeviceAction" & _
            ")"

            ' Generated before the insert so the same value can be both sent and returned.
            ' Guid.NewGuid values are random and not ascending.
            Dim guidMobileDeviceID As Guid = Guid.NewGuid

            ' A new connection is opened for each call. The Using block closes it even if
            ' ExecuteNonQuery throws.
            Using conDatabase As New SqlClient.SqlConnection(gConnectionString)
                conDatabase.Open()
                Using cmdDatabase As New SqlClient.SqlCommand(strSQL, conDatabase)
                    ' The generated key is sent as a UniqueIdentifier. The remaining parameters
                    ' follow the NULL rules below.
                    cmdDatabase.Parameters.Add("@MobileDeviceID", SqlDbType.UniqueIdentifier).Value = guidMobileDeviceID

                    ' SqlClient treats a parameter whose Value is Nothing as not supplied, so a
                    ' Nothing name is sent as DBNull.Value and the column gets NULL. An empty
                    ' string is stored as it is.
                    If strMobileDeviceName Is Nothing Then
                        cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmdDatabase.Parameters.Add("@MobileDeviceName", SqlDbType.NVarChar).Value = strMobileDeviceName
                    End If

                    ' Date.MinValue and other dates outside SQL Server's datetime range fail when
                    ' the command runs and come back wrapped by the handler below.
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

                    ' The action follows the same rule as the name: Nothing stores NULL, and any
                    ' other string, including an empty one, is stored.
                    If strMobileDeviceAction Is Nothing Then
                        cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmdDatabase.Parameters.Add("@MobileDeviceAction", SqlDbType.NVarChar).Value = strMobileDeviceAction
                    End If

                    ' The row count is not checked. A failure at this step, such as a constraint
                    ' violation, arrives as an exception instead.
                    cmdDatabase.ExecuteNonQuery()
                End Using
                conDatabase.Close()
            End Using

            ' This line is reached only after ExecuteNonQuery has returned, so a caller that
            ' receives the Guid knows the row was written. On failure no Guid is returned and the
            ' generated value is discarded.
            Return guidMobileDeviceID
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Thread aborts pass through with their own type.
            Throw
        Catch exAll As Exception
            ' The message names the method and the table and repeats the inner message. The
            ' original exception stays as InnerException.
            Throw New ApplicationException("clsDbiMobileDevice.Insert: Error inserting record to table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Function

    ''' <summary>
    ''' Stores the key the caller passes instead of generating one. Apart from that it matches the
    ''' Function above, including connection handling and NULL mapping.
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidMobileDeviceID As Guid, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String)
        Try
            Dim strSQL As String = "INSERT INTO [iMobileDevice] " & _
              "([MobileDeviceID], " & _
               "[MobileDeviceName], " & _
               "[MobileDeviceDate], " & _
               "[ContactID], " & _
               "[MobileDeviceAction]" & _
            ") VALUES (" & _
               "@MobileDeviceID, " & _
               "@MobileDeviceName, " & _
               "@MobileDeviceDate, " & _
               "@ContactID, " & _
               "@MobileDeviceAction" & _
            ")"

            Using conDatabase As New SqlClient.SqlConnection(gConnectionString)
                conDatabase.Open()
                Using cmdDatabase As New SqlClient.SqlCommand(strSQL, conDatabase)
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

                    ' Without a Function result, the caller already holds the key and gets no
                    ' return value. Success is shown only by the absence of an exception.
                    cmdDatabase.ExecuteNonQuery()
                End Using
                conDatabase.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            Throw New ApplicationException("clsDbiMobileDevice.Insert: Error inserting record to table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the caller's connection, which must already be open; this method neither opens nor
    ''' closes it. If that connection has a pending local transaction, SqlClient rejects a command
    ''' that lacks it, so the transaction overload is needed then.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String) As Guid
        Try
            Dim strSQL As String = "INSERT INTO [iMobileDevice] " & _
              "([MobileDeviceID], " & _
               "[MobileDeviceName], " & _
               "[MobileDeviceDate], " & _
               "[ContactID], " & _
               "[MobileDeviceAction]" & _
            ") VALUES (" & _
               "@MobileDeviceID, " & _
               "@MobileDeviceName, " & _
               "@MobileDeviceDate, " & _
               "@ContactID, " & _
               "@MobileDeviceAction" & _
            ")"

            ' The key is created before the command, as in the self-connecting Function.
            Dim guidMobileDeviceID As Guid = Guid.NewGuid

            ' Only the command is disposed. The connection stays open for the caller's next
            ' statement.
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

            ' Returned only after ExecuteNonQuery has succeeded.
            Return guidMobileDeviceID
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            ' The connection is left as the caller passed it. The caller decides whether to keep
            ' using it.
            Throw New ApplicationException("clsDbiMobileDevice.Insert: Error inserting record to table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Function

    ''' <summary>
    ''' Stores a caller-supplied key on the caller's open connection, with no transaction attached.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidMobileDeviceID As Guid, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String)
        Try
            Dim strSQL As String = "INSERT INTO [iMobileDevice] " & _
              "([MobileDeviceID], " & _
               "[MobileDeviceName], " & _
               "[MobileDeviceDate], " & _
               "[ContactID], " & _
               "[MobileDeviceAction]" & _
            ") VALUES (" & _
               "@MobileDeviceID, " & _
               "@MobileDeviceName, " & _
               "@MobileDeviceDate, " & _
               "@ContactID, " & _
               "@MobileDeviceAction" & _
            ")"

            ' Built without a transaction, so the same pending-transaction restriction as in the
            ' other caller-connection overloads applies.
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
            Throw New ApplicationException("clsDbiMobileDevice.Insert: Error inserting record to table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts inside the caller's transaction, which must belong to scConnection. The returned
    ''' Guid identifies a row that becomes permanent only when the caller commits. After a rollback
    ''' the Guid refers to no row.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String) As Guid
        Try
            Dim strSQL As String = "INSERT INTO [iMobileDevice] " & _
              "([MobileDeviceID], " & _
               "[MobileDeviceName], " & _
               "[MobileDeviceDate], " & _
               "[ContactID], " & _
               "[MobileDeviceAction]" & _
            ") VALUES (" & _
               "@MobileDeviceID, " & _
               "@MobileDeviceName, " & _
               "@MobileDeviceDate, " & _
               "@ContactID, " & _
               "@MobileDeviceAction" & _
            ")"

            ' The key is generated before the command, so it can be returned once the insert
            ' succeeds.
            Dim guidMobileDeviceID As Guid = Guid.NewGuid

            ' Attaching stTransaction places this insert inside that transaction and allows it to
            ' run on a connection that has a pending transaction.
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

            ' Statements run on the same transaction can already see the new row under this key
            ' before the commit.
            Return guidMobileDeviceID
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            ' No rollback happens here. The transaction remains with the caller, who must commit
            ' or roll it back.
            Throw New ApplicationException("clsDbiMobileDevice.Insert: Error inserting record to table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Function

    ''' <summary>
    ''' Stores a caller-supplied key inside the caller's transaction. Only the source of the key
    ''' differs from the Function above.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidMobileDeviceID As Guid, ByVal strMobileDeviceName As String, ByVal dtMobileDeviceDate As Nullable(Of Date), ByVal decContactID As Nullable(Of Decimal), ByVal strMobileDeviceAction As String)
        Try
            Dim strSQL As String = "INSERT INTO [iMobileDevice] " & _
              "([MobileDeviceID], " & _
               "[MobileDeviceName], " & _
               "[MobileDeviceDate], " & _
               "[ContactID], " & _
               "[MobileDeviceAction]" & _
            ") VALUES (" & _
               "@MobileDeviceID, " & _
               "@MobileDeviceName, " & _
               "@MobileDeviceDate, " & _
               "@ContactID, " & _
               "@MobileDeviceAction" & _
            ")"

            ' The connection and the transaction both come from the caller, and neither is ended
            ' here.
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

                ' Success at this step means the row exists within the transaction. A later
                ' rollback by the caller removes it.
                cmdDatabase.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exAll As Exception
            ' The wrapped exception leaves stTransaction open. The caller still owns its commit or
            ' rollback.
            Throw New ApplicationException("clsDbiMobileDevice.Insert: Error inserting record to table ""iMobileDevice"": " & exAll.Message, exAll)
        End Try
    End Sub

#End Region

End Class
