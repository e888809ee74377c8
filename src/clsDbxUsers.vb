Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxUsers

#Region "INSERT Commands"

   ''' <summary>
   ''' Insert a record into the xUsers Table.
   ''' This overload assumes that the primary key is an identity field and will
   ''' return the ID value for the newly inserted record.
   ''' </summary>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   ''' <returns>The value of the id field of the newly inserted record.</returns>
   Friend Shared Function Insert(ByVal strUserName As String, _
                                 ByVal strUserPassword As String, _
                                 ByVal blnUserIsActive As Boolean, _
                                 ByVal lngPrivilegeID As Long, _
                                 ByVal lngContactID As Long) As Long

      Try

         Dim strSql As String = "INSERT INTO [xUsers] ([UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID]) VALUES (@UserName, @UserPassword, " & _
                                "@UserIsActive, @PrivilegeID, @ContactID)"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()

            Using scCommand As New SqlCommand(strSql, scConnection)
               scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
               scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
               scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
               scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
               scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
               scCommand.ExecuteNonQuery()
            End Using

            Using scIDCommand As New SqlCommand("SELECT @@Identity", scConnection)
               Insert = CLng(scIDCommand.ExecuteScalar())
            End Using

            scConnection.Close()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Insert: Error inserting record to table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Function


   ''' <summary>
   ''' Insert a record into the xUsers Table.
   ''' This overload assumes that you provide a primary key value when inserting the
   ''' record, and does not expect a value to be returned from the insert command.
   ''' </summary>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   Friend Shared Sub Insert(ByVal lngUserID As Long, _
                            ByVal strUserName As String, _
                            ByVal strUserPassword As String, _
                            ByVal blnUserIsActive As Boolean, _
                            ByVal lngPrivilegeID As Long, _
                            ByVal lngContactID As Long)

      Try

         Dim strSql As String = "INSERT INTO [xUsers] ([UserID], [UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID]) VALUES (@UserID, @UserName, @UserPassword, " & _
                                "@UserIsActive, @PrivilegeID, @ContactID)"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()

            Using scCommand As New SqlCommand(strSql, scConnection)
               scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
               scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
               scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
               scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
               scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
               scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
               scCommand.ExecuteNonQuery()
            End Using

            scConnection.Close()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Insert: Error inserting record to table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub


   ''' <summary>
   ''' Insert a record into the xUsers Table.
   ''' This overload assumes that the primary key is an identity field and will
   ''' return the ID value for the newly inserted record.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   ''' <returns>The value of the id field of the newly inserted record.</returns>
   Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                 ByVal strUserName As String, _
                                 ByVal strUserPassword As String, _
                                 ByVal blnUserIsActive As Boolean, _
                                 ByVal lngPrivilegeID As Long, _
                                 ByVal lngContactID As Long) As Long

      Try

         Dim strSql As String = "INSERT INTO [xUsers] ([UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID]) VALUES (@UserName, @UserPassword, " & _
                                "@UserIsActive, @PrivilegeID, @ContactID)"

         Using scCommand As New SqlCommand(strSql, scConnection)
            scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
            scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
            scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
            scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
            scCommand.ExecuteNonQuery()
         End Using

         Using scIDCommand As New SqlCommand("SELECT @@Identity", scConnection)
            Insert = CLng(scIDCommand.ExecuteScalar())
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Insert: Error inserting record to table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Function


   ''' <summary>
   ''' Insert a record into the xUsers Table.
   ''' This overload assumes that you provide a primary key value when inserting the
   ''' record, and does not expect a value to be returned from the insert command.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                            ByVal lngUserID As Long, _
                            ByVal strUserName As String, _
                            ByVal strUserPassword As String, _
                            ByVal blnUserIsActive As Boolean, _
                            ByVal lngPrivilegeID As Long, _
                            ByVal lngContactID As Long)

      Try

         Dim strSql As String = "INSERT INTO [xUsers] ([UserID], [UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID]) VALUES (@UserID, @UserName, @UserPassword, " & _
                                "@UserIsActive, @PrivilegeID, @ContactID)"

         Using scCommand As New SqlCommand(strSql, scConnection)
            scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
            scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
            scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
            scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
            scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
            scCommand.ExecuteNonQuery()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Insert: Error inserting record to table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub


   ''' <summary>
   ''' Insert a record into the xUsers Table.
   ''' This overload assumes that the primary key is an identity field and will
   ''' return the ID value for the newly inserted record.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="stTransaction">The SqlTransaction for this command.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   ''' <returns>The value of the id field of the newly inserted record.</returns>
   Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                 ByVal stTransaction As SqlTransaction, _
                                 ByVal strUserName As String, _
                                 ByVal strUserPassword As String, _
                                 ByVal blnUserIsActive As Boolean, _
                                 ByVal lngPrivilegeID As Long, _
                                 ByVal lngContactID As Long) As Long

      Try

         Dim strSql As String = "INSERT INTO [xUsers] ([UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID]) VALUES (@UserName, @UserPassword, " & _
                                "@UserIsActive, @PrivilegeID, @ContactID)"

         Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
            scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
            scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
            scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
            scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
            scCommand.ExecuteNonQuery()
         End Using

         Using scIDCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
            Insert = CLng(scIDCommand.ExecuteScalar())
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Insert: Error inserting record to table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Function


   ''' <summary>
   ''' Insert a record into the xUsers Table.
   ''' This overload assumes that you provide a primary key value when inserting the
   ''' record, and does not expect a value to be returned from the insert command.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="stTransaction">The SqlTransaction for this command.</param>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal lngUserID As Long, _
                            ByVal strUserName As String, _
                            ByVal strUserPassword As String, _
                            ByVal blnUserIsActive As Boolean, _
                            ByVal lngPrivilegeID As Long, _
                            ByVal lngContactID As Long)

      Try

         Dim strSql As String = "INSERT INTO [xUsers] ([UserID], [UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID]) VALUES (@UserID, @UserName, @UserPassword, " & _
                                "@UserIsActive, @PrivilegeID, @ContactID)"

         Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
            scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
            scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
            scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
            scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
            scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
            scCommand.ExecuteNonQuery()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Insert: Error inserting record to table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub

#End Region


#Region "UPDATE Commands"

   ''' <summary>
   ''' Update a record in the xUsers Table.
   ''' This overload updates all fields of the record.
   ''' </summary>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   Friend Shared Sub Update(ByVal lngUserID As Long, _
                            ByVal strUserName As String, _
                            ByVal strUserPassword As String, _
                            ByVal blnUserIsActive As Boolean, _
                            ByVal lngPrivilegeID As Long, _
                            ByVal lngContactID As Long)

      Try

         Dim strSql As String = "UPDATE [xUsers] SET [UserName] = @UserName, [UserPassword] = @UserPassword, " & _
                                "[UserIsActive] = @UserIsActive, [PrivilegeID] = @PrivilegeID, " & _
                                "[ContactID] = @ContactID WHERE [UserID] = @UserID"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()

            Using scCommand As New SqlCommand(strSql, scConnection)
               scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
               scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
               scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
               scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
               scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
               scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
               scCommand.ExecuteNonQuery()
            End Using

            scConnection.Close()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Update: Error updating record in table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub


   ''' <summary>
   ''' Update a record in the xUsers Table.
   ''' This overload accepts a parameter array as its last argument allowing the user to
   ''' decide which fields to update.
   ''' </summary>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="aspParams">An array of SqlParameter objects to update.</param>
   Friend Shared Sub Update(ByVal lngUserID As Long, _
                            ByVal ParamArray aspParams() As SqlParameter)

      Dim aParams As New List(Of String)
      Dim strSql As String

      Try

         For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                               spParam.ParameterName)
            Else
               aParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            End If
         Next
         strSql = "UPDATE [xUsers] SET " & String.Join(", ", aParams.ToArray()) & " WHERE [UserID] = @UserID"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()

            Using scCommand As New SqlCommand(strSql, scConnection)
               scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
               scCommand.Parameters.AddRange(aspParams)
               scCommand.ExecuteNonQuery()
            End Using

            scConnection.Close()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Update: Error updating record in table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub


   ''' <summary>
   ''' Update a record in the xUsers Table.
   ''' This overload updates all fields of the record.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                            ByVal lngUserID As Long, _
                            ByVal strUserName As String, _
                            ByVal strUserPassword As String, _
                            ByVal blnUserIsActive As Boolean, _
                            ByVal lngPrivilegeID As Long, _
                            ByVal lngContactID As Long)

      Try

         Dim strSql As String = "UPDATE [xUsers] SET [UserName] = @UserName, [UserPassword] = @UserPassword, " & _
                                "[UserIsActive] = @UserIsActive, [PrivilegeID] = @PrivilegeID, " & _
                                "[ContactID] = @ContactID WHERE [UserID] = @UserID"

         Using scCommand As New SqlCommand(strSql, scConnection)
            scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
            scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
            scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
            scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
            scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
            scCommand.ExecuteNonQuery()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Update: Error updating record in table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub


   ''' <summary>
   ''' Update a record in the xUsers Table.
   ''' This overload accepts a parameter array as its last argument allowing the user to
   ''' decide which fields to update.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="aspParams">An array of SqlParameter objects to update.</param>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                            ByVal lngUserID As Long, _
                            ByVal ParamArray aspParams() As SqlParameter)

      Dim aParams As New List(Of String)
      Dim strSql As String

      Try

         For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                               spParam.ParameterName)
            Else
               aParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            End If
         Next
         strSql = "UPDATE [xUsers] SET " & String.Join(", ", aParams.ToArray()) & " WHERE [UserID] = @UserID"

         Using scCommand As New SqlCommand(strSql, scConnection)
            scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
            scCommand.Parameters.AddRange(aspParams)
            scCommand.ExecuteNonQuery()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Update: Error updating record in table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub


   ''' <summary>
   ''' Update a record in the xUsers Table.
   ''' This overload updates all fields of the record.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="stTransaction">The SqlTransaction for this command.</param>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="strUserName">The value for the [UserName] field.</param>
   ''' <param name="strUserPassword">The value for the [UserPassword] field.</param>
   ''' <param name="blnUserIsActive">The value for the [UserIsActive] field.</param>
   ''' <param name="lngPrivilegeID">The value for the [PrivilegeID] field.</param>
   ''' <param name="lngContactID">The value for the [ContactID] field.</param>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal lngUserID As Long, _
                            ByVal strUserName As String, _
                            ByVal strUserPassword As String, _
                            ByVal blnUserIsActive As Boolean, _
                            ByVal lngPrivilegeID As Long, _
                            ByVal lngContactID As Long)

      Try

         Dim strSql As String = "UPDATE [xUsers] SET [UserName] = @UserName, [UserPassword] = @UserPassword, " & _
                                "[UserIsActive] = @UserIsActive, [PrivilegeID] = @PrivilegeID, " & _
                                "[ContactID] = @ContactID WHERE [UserID] = @UserID"

         Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
            scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
            scCommand.Parameters.Add("@UserName", SqlDbType.NVarChar).Value = strUserName
            scCommand.Parameters.Add("@UserPassword", SqlDbType.NVarChar).Value = strUserPassword
            scCommand.Parameters.Add("@UserIsActive", SqlDbType.Bit).Value = blnUserIsActive
            scCommand.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
            scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
            scCommand.ExecuteNonQuery()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Update: Error updating record in table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub


   ''' <summary>
   ''' Update a record in the xUsers Table.
   ''' This overload accepts a parameter array as its last argument allowing the user to
   ''' decide which fields to update.
   ''' </summary>
   ''' <param name="scConnection">The SqlConnection for this command.</param>
   ''' <param name="stTransaction">The SqlTransaction for this command.</param>
   ''' <param name="lngUserID">The value for the [UserID] field.</param>
   ''' <param name="aspParams">An array of SqlParameter objects to update.</param>
   Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal lngUserID As Long, _
                            ByVal ParamArray aspParams() As SqlParameter)

      Dim aParams As New List(Of String)
      Dim strSql As String

      Try

         For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                               spParam.ParameterName)
            Else
               aParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            End If
         Next
         strSql = "UPDATE [xUsers] SET " & String.Join(", ", aParams.ToArray()) & " WHERE [UserID] = @UserID"

         Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
            scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID
            scCommand.Parameters.AddRange(aspParams)
            scCommand.ExecuteNonQuery()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.Update: Error updating record in table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Sub

#End Region


#Region "Basic SELECT Statement"

   ''' <summary>
   ''' Retrieve the first record of the table as a clsDrxUsers object.
   ''' </summary>
   Friend Shared Function GetDataRow() As clsDrxUsers

      GetDataRow = Nothing

      Try

         Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID] FROM [xUsers]"

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()

            Using scCommand As New SqlCommand(strSql, scConnection)

               Using sdaAdapter As New SqlDataAdapter(scCommand)

                  Using dtReturnValue As New clsDtxUsers
                     sdaAdapter.Fill(dtReturnValue)
                     If dtReturnValue.Rows.Count > 0 Then
                        GetDataRow = CType(dtReturnValue.Rows(0), clsDrxUsers)
                     End If
                  End Using

               End Using

            End Using

            scConnection.Close()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Function


   ''' <summary>
   ''' Retrieve a single record as a clsDrxUsers object.
   ''' </summary>
   ''' <param name="aspParams">An array of SqlParameter objects
   ''' used to specify the field-value pairs which will be searched for in
   ''' order to retrieve the desired record.</param>
   Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxUsers

      GetDataRow = Nothing

      Try

         Dim aParams As New List(Of String)
         For Each spParam As SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                               spParam.ParameterName)
            Else
               aParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], " & _
                                "[PrivilegeID], [ContactID] FROM [xUsers]"
         If aParams.Count > 0 Then
            strSql &= " WHERE " & Join(aParams.ToArray(), " AND ")
         End If

         Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()

            Using scCommand As New SqlCommand(strSql, scConnection)
               scCommand.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scCommand)

                  Using dtReturnValue As New clsDtxUsers
                     sdaAdapter.Fill(dtReturnValue)
                     If dtReturnValue.Rows.Count > 0 Then
                        GetDataRow = CType(dtReturnValue.Rows(0), clsDrxUsers)
                     End If
                  End Using

               End Using

            End Using

            scConnection.Close()
         End Using


      Catch ThreadEx As Threading.ThreadAbortException
         Throw

      Catch Ex As Exception
         Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & Ex.Message, Ex)

      End Try

   End Function

#End Region

End Class
