Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiDateCode


#Region "Methods - database write"

#Region "Database insert"


    ''' <summary>
    ''' Inserts a specified record and returns the newly assigned value of the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column.
    ''' </summary>
    ''' <scope>Friend</scope>
    ''' <overloads>Overloads Friend Shared Function Insert(ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean) As Long</overloads>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <returns>The value assigned to the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column of the new record.</returns>
    ''' <remarks>
    ''' <para>A new record is created in the database with data from the passed-in parameter(s), assigning a new value to the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column. The assigned value is returned from the function.</para>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' </remarks>
    Friend Shared Function Insert(ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean) As Long

        ' Opens its own connection from ApplicationVariables.gConnectionString. The INSERT and the
        ' identity query share that single connection, which is disposed at End Using even when an
        ' error is thrown.
        Try
            Const strSql As String = "INSERT INTO [iDateCode] ([DateCodeDescription], [DateCodeIsActive]) VALUES (@DateCodeDescription, @DateCodeIsActive)"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    With scCommand.Parameters
                        ' No size is given, so the NVarChar length is taken from the value. A
                        ' description of Nothing leaves the parameter without a value, and the
                        ' server then reports it as not supplied.
                        .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                        .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                    End With

                    scCommand.ExecuteNonQuery()
                End Using

                ' @@Identity reports the last identity value generated in this connection's
                ' session. This command must therefore run on the same open connection as the
                ' INSERT and after it, because a separate connection would not see the new value.
                Using LocalIdCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    ' ExecuteScalar returns the identity as a Decimal, which CType narrows to
                    ' Long. If no identity value was generated in the session, the result is
                    ' DBNull and the conversion throws; that error is wrapped by the Catch below.
                    Insert = CType(LocalIdCommand.ExecuteScalar(), Long)
                End Using

                scConnection.Close()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so it is not folded into the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' Every other failure, including connection and SQL errors, surfaces as an
            ' ApplicationException whose message names the method and the table. The original
            ' exception is kept as InnerException.
            Throw New System.ApplicationException("clsDbiDateCode.Insert: Error inserting record to table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' INSERTs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID].</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <remarks>
    ''' <para>A new record is created in the database with data from the passed-in parameter(s). No new value is assigned to the column defined to be an auto-increment, or any column that has a default value specified in the database. If you want to assign a new value to a specified auto-increment or default-valued column, use the Insert method overload that returns the assigned value.
    ''' <note type="caution">This method should be used only to INSERT a record where a specific value for an automatically set column is passed in as one of the parameters.</note></para>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' </remarks>
    Friend Shared Sub Insert(ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)

        Try
            ' [DateCodeID] is supplied explicitly. An ID that already exists, or a column that
            ' does not accept explicit values, makes the INSERT fail, and the error is wrapped
            ' below.
            Const strSql As String = "INSERT INTO [iDateCode] ([DateCodeID], [DateCodeDescription], [DateCodeIsActive]) VALUES (@DateCodeID, @DateCodeDescription, @DateCodeIsActive)"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    With scCommand.Parameters
                        .Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                        .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                        .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                    End With

                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Insert: Error inserting record to table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Inserts a specified record and returns the newly assigned value of the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column.
    ''' </summary>
    ''' <scope>Friend</scope>
    ''' <overloads>Overloads Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean) As Long</overloads>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <returns>The value assigned to the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column of the new record.</returns>
    ''' <remarks>
    ''' <para>A new record is created in the database with data from the passed-in parameter(s), assigning a new value to the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column. The assigned value is returned from the function.</para>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean) As Long

        ' Uses the caller's open connection and leaves it open. The connection must not have a
        ' pending transaction, because the commands here carry none and would be refused.
        Try
            Const strSql As String = "INSERT INTO [iDateCode] ([DateCodeDescription], [DateCodeIsActive]) VALUES (@DateCodeDescription, @DateCodeIsActive)"

            Using scCommand As New SqlCommand(strSql, scConnection)

                With scCommand.Parameters
                    .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                    .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                End With

                scCommand.ExecuteNonQuery()
            End Using

            ' Same session rule as the first overload: this must run on the very connection that
            ' executed the INSERT, directly after it, or the value returned belongs to some other
            ' insert.
            Using LocalIdCommand As New SqlCommand("SELECT @@Identity", scConnection)
                Insert = CType(LocalIdCommand.ExecuteScalar(), Long)
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Insert: Error inserting record to table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' INSERTs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID].</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <remarks>
    ''' <para>A new record is created in the database with data from the passed-in parameter(s). No new value is assigned to the column defined to be an auto-increment, or any column that has a default value specified in the database. If you want to assign a new value to a specified auto-increment or default-valued column, use the Insert method overload that returns the assigned value.
    ''' <note type="caution">This method should be used only to INSERT a record where a specific value for an automatically set column is passed in as one of the parameters.</note></para>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)

        ' The caller's connection must be open and must have no pending transaction, because this
        ' command carries none.
        Try
            ' [DateCodeID] is supplied explicitly. A duplicate or rejected ID fails the INSERT,
            ' and the error is wrapped below.
            Const strSql As String = "INSERT INTO [iDateCode] ([DateCodeID], [DateCodeDescription], [DateCodeIsActive]) VALUES (@DateCodeID, @DateCodeDescription, @DateCodeIsActive)"

            Using scCommand As New SqlCommand(strSql, scConnection)

                With scCommand.Parameters
                    .Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                    .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                    .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Insert: Error inserting record to table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Inserts a specified record and returns the newly assigned value of the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column.
    ''' </summary>
    ''' <scope>Friend</scope>
    ''' <overloads>Overloads Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean) As Long</overloads>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="stTransaction">An instance of a started <em>SqlTransaction</em> to be used by this method for database access.</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <returns>The value assigned to the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column of the new record.</returns>
    ''' <remarks>
    ''' <para>A new record is created in the database with data from the passed-in parameter(s), assigning a new value to the <see cref="clsDriDateCode.DateCodeID">DateCodeID</see> column. The assigned value is returned from the function.</para>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean) As Long

        Try
            Const strSql As String = "INSERT INTO [iDateCode] ([DateCodeDescription], [DateCodeIsActive]) VALUES (@DateCodeDescription, @DateCodeIsActive)"

            ' Both commands are enlisted in stTransaction, which must belong to scConnection. The
            ' new row stays part of the caller's transaction, and committing or rolling back is
            ' left to the caller.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                With scCommand.Parameters
                    .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                    .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                End With

                scCommand.ExecuteNonQuery()
            End Using

            ' The connection has a pending transaction, so ADO.NET refuses any command on it that
            ' is not enlisted in that transaction. This identity query must carry stTransaction
            ' just as the INSERT does.
            Using LocalIdCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = CType(LocalIdCommand.ExecuteScalar(), Long)
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Insert: Error inserting record to table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' INSERTs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="stTransaction">An instance of a started <em>SqlTransaction</em> to be used by this method for database access.</param>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID].</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <remarks>
    ''' <para>A new record is created in the database with data from the passed-in parameter(s). No new value is assigned to the column defined to be an auto-increment, or any column that has a default value specified in the database. If you want to assign a new value to a specified auto-increment or default-valued column, use the Insert method overload that returns the assigned value.
    ''' <note type="caution">This method should be used only to INSERT a record where a specific value for an automatically set column is passed in as one of the parameters.</note></para>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)

        Try
            ' [DateCodeID] is supplied explicitly, inside the caller's transaction. A failure here
            ' leaves the transaction for the caller to roll back.
            Const strSql As String = "INSERT INTO [iDateCode] ([DateCodeID], [DateCodeDescription], [DateCodeIsActive]) VALUES (@DateCodeID, @DateCodeDescription, @DateCodeIsActive)"

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                With scCommand.Parameters
                    .Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                    .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                    .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Insert: Error inserting record to table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


#End Region


#Region "Database update"

    ''' <summary>
    ''' UPDATEs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID]. Criteria value to UPDATE specific record(s).</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <overloads>Overloads Friend Shared Sub Update(ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)</overloads>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' </remarks>
    Friend Shared Sub Update(ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)

        Try
            Const strSql As String = "UPDATE [iDateCode] SET [DateCodeDescription] = @DateCodeDescription, [DateCodeIsActive] = @DateCodeIsActive WHERE [DateCodeID] = @DateCodeID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    With scCommand.Parameters
                        .Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                        .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                        .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                    End With

                    ' The affected-row count is not checked, so an ID that matches no row passes
                    ' without any error.
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Update: Error updating record in table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' UPDATEs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID]. Criteria value to UPDATE specific record(s).</param>
    ''' <param name="aspParams">An array of <see cref="SqlParameter" /> objects containing one column of data to be updated.</param>
    ''' <overloads>Overloads Friend Shared Sub Update(ByVal lngDateCodeID As Long, ByVal ParamArray aspParams() As SqlParameter)</overloads>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' </remarks>
    Friend Shared Sub Update(ByVal lngDateCodeID As Long, ByVal ParamArray aspParams() As SqlParameter)

        Dim astrSetParams As New List(Of String)

        Try

            ' All names are checked before the connection is opened, so a badly formed name fails
            ' without a round trip to the server.
            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because the same name serves both as the placeholder
                ' in the SQL text and, once stripped, as the column name.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Each parameter name becomes a column name. For example, "@DateCodeIsActive"
                ' gives "[DateCodeIsActive] = @DateCodeIsActive". The name must therefore match a
                ' column of [iDateCode] once its leading '@' characters are removed.
                astrSetParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Example: parameters "@DateCodeDescription" and "@DateCodeIsActive" give "UPDATE
            ' [iDateCode] SET [DateCodeDescription] = @DateCodeDescription, [DateCodeIsActive] =
            ' @DateCodeIsActive WHERE [DateCodeID] = @DateCodeID". With no parameters the SET list
            ' is empty, the server rejects the statement, and the error is wrapped below.
            Dim strSql As String = "UPDATE [iDateCode] SET " & String.Join(", ", astrSetParams.ToArray()) & " WHERE [DateCodeID] = @DateCodeID"


            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    ' The key is always bound under the fixed name "@DateCodeID", which the WHERE
                    ' clause built above relies on.
                    scCommand.Parameters.Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                    ' AddRange takes the caller's SqlParameter objects themselves. An object that
                    ' already belongs to another command's parameter collection makes this call
                    ' throw, so each call needs fresh SqlParameter instances.
                    scCommand.Parameters.AddRange(aspParams)

                    ' An ID that matches no row affects zero rows. The count is not checked, so an
                    ' unknown ID passes without any error.
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()
            End Using


        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Update: Error updating record in table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' UPDATEs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID]. Criteria value to UPDATE specific record(s).</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <overloads>Overloads Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)</overloads>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)

        ' The caller's connection must be open and must have no pending transaction, because this
        ' command carries none.
        Try
            Const strSql As String = "UPDATE [iDateCode] SET [DateCodeDescription] = @DateCodeDescription, [DateCodeIsActive] = @DateCodeIsActive WHERE [DateCodeID] = @DateCodeID"

            Using scCommand As New SqlCommand(strSql, scConnection)

                With scCommand.Parameters
                    .Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                    .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                    .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Update: Error updating record in table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' UPDATEs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID]. Criteria value to UPDATE specific record(s).</param>
    ''' <param name="aspParams">An array of <see cref="SqlParameter" /> objects containing one column of data to be updated.</param>
    ''' <overloads>Overloads Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Long, ByVal ParamArray aspParams() As SqlParameter)</overloads>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Long, ByVal ParamArray aspParams() As SqlParameter)

        ' The caller's connection must be open and must have no pending transaction, because the
        ' command built here carries none.
        Dim astrSetParams As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same name-to-column rule and empty-list behaviour as the overload that opens its
                ' own connection.
                astrSetParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSql As String = "UPDATE [iDateCode] SET " & String.Join(", ", astrSetParams.ToArray()) & " WHERE [DateCodeID] = @DateCodeID"

            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                ' The caller's SqlParameter objects are moved into this command's collection, so
                ' instances already used by another command make this call throw.
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()

            End Using


        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Update: Error updating record in table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' UPDATEs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="stTransaction">An instance of a started <em>SqlTransaction</em> to be used by this method for database access.</param>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID]. Criteria value to UPDATE specific record(s).</param>
    ''' <param name="strDateCodeDescription">A String value for column [DateCodeDescription].</param>
    ''' <param name="blnDateCodeIsActive">A Boolean value for column [DateCodeIsActive].</param>
    ''' <overloads>Overloads Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)</overloads>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngDateCodeID As Long, ByVal strDateCodeDescription As String, ByVal blnDateCodeIsActive As Boolean)

        Try
            Const strSql As String = "UPDATE [iDateCode] SET [DateCodeDescription] = @DateCodeDescription, [DateCodeIsActive] = @DateCodeIsActive WHERE [DateCodeID] = @DateCodeID"

            ' The command is enlisted in stTransaction, which must be the transaction pending on
            ' scConnection.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                With scCommand.Parameters
                    .Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                    .Add("@DateCodeDescription", SqlDbType.NVarChar).Value = strDateCodeDescription
                    .Add("@DateCodeIsActive", SqlDbType.Bit).Value = blnDateCodeIsActive

                End With

                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Update: Error updating record in table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' UPDATEs a record in table "iDateCode" using the data provided by the parameters.
    ''' </summary>
    ''' <param name="scConnection">An instance of an open <em>SqlConnection</em> to be used by this method in communicating with the database.</param>
    ''' <param name="stTransaction">An instance of a started <em>SqlTransaction</em> to be used by this method for database access.</param>
    ''' <param name="lngDateCodeID">A Long value for column [DateCodeID]. Criteria value to UPDATE specific record(s).</param>
    ''' <param name="aspParams">An array of <see cref="SqlParameter" /> objects containing one column of data to be updated.</param>
    ''' <overloads>Overloads Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngDateCodeID As Long, ByVal ParamArray aspParams() As SqlParameter)</overloads>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>The passed-in SqlConnection must already be configured and opened. It will not be closed or disposed of by this method, so those actions (and the responsibility) should be handled by the calling code.</para></note>
    ''' </remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngDateCodeID As Long, ByVal ParamArray aspParams() As SqlParameter)

        Dim astrSetParams As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same name-to-column rule and empty-list behaviour as the overload that opens its
                ' own connection.
                astrSetParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSql As String = "UPDATE [iDateCode] SET " & String.Join(", ", astrSetParams.ToArray()) & " WHERE [DateCodeID] = @DateCodeID"

            ' The command is enlisted in stTransaction because ADO.NET refuses unenlisted commands
            ' on a connection with a pending transaction.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scCommand.Parameters.Add("@DateCodeID", SqlDbType.BigInt).Value = lngDateCodeID
                ' The caller's SqlParameter objects are moved into this command's collection, so
                ' instances already used by another command make this call throw.
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()

            End Using


        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.Update: Error updating record in table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Sub


#End Region

#End Region


#Region "Methods - database read"

    ''' <summary>
    ''' SELECTs data from table "iDateCode" to return a "data row".
    ''' </summary>
    ''' <overloads>Overloads Friend Shared Function GetDataRow() As clsDbiDateCode.clsDriDateCode</overloads>
    ''' <returns>Instance of a <see cref="clsDriDateCode" /> object.</returns>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' </remarks>
    Friend Shared Function GetDataRow() As clsDbiDateCode.clsDriDateCode

        ' The function returns Nothing when the table has no rows.
        GetDataRow = Nothing

        Try
            ' There is no WHERE and no ORDER BY, so the row returned is whichever the server lists
            ' first. That row is not guaranteed to be the same from one call to the next.
            Const strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiTemp As New clsDtiDateCode

                            ' Fill loads every row of the table into memory even though only the
                            ' first is used.
                            sdaAdapter.Fill(dtiTemp)

                            If dtiTemp.Rows.Count > 0 Then
                                ' The cast requires clsDtiDateCode to create its rows as
                                ' clsDriDateCode. Otherwise it throws, and the error is wrapped
                                ' below.
                                GetDataRow = CType(dtiTemp.Rows(0), clsDriDateCode)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using


        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' SELECTs data from table "iDateCode" using the parameter values as criteria to return a "data row".
    ''' </summary>
    ''' <param name="aspParams">An array of <see cref="SqlParameter" /> objects containing columns of data to be used as criteria in the SELECT statement.</param>
    ''' <overloads>Overloads Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDbiDateCode.clsDriDateCode</overloads>
    ''' <returns>Instance of a <see cref="clsDriDateCode" /> object.</returns>
    ''' <remarks>
    ''' try/catch is implemented to capture exceptions.
    ''' <note type="caution"><para>Be sure to implement exception handling to catch exceptions when calling this method.</para></note>
    ''' <note type="caution"><para>Records will be retrieved where the fields contain values EXACTLY MATCHING the values provided. If you desire searching using "LIKE" criteria, see the <see cref="clsDbiDateCode.GetDataRowLike" /> method.</para></note>
    ''' <note type="caution"><para>The passed-in array of <see cref="SqlParameter" /> objects must be valid for this method to execute. If you are unsure of what is needed, use the <see cref="GetDataRow()" /> method. Because this method can be called from outside this class, the parameter array is validated to ensure that it is properly configured.</para></note>
    ''' <para>SqlParameter objects must be passed using the form: New SqlParameter("@<em>fieldName</em>", <em>Value</em>).</para>
    ''' <example>clsDbiDateCode.GetDataRow(New SqlParameter("@ColumnName", ColumnValue), New SqlParameter..., New SqlParameter...)</example>
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDbiDateCode.clsDriDateCode

        ' The function returns Nothing when no row meets the criteria.
        GetDataRow = Nothing

        Try

            Dim astrWhere As New List(Of String)

            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"

            For Each spParam As SqlParameter In aspParams

                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim strips '@' from both ends of the name, so "@DateCodeID" gives "[DateCodeID]
                ' = @DateCodeID". Criteria are joined with AND, so a row must satisfy every one of
                ' them.
                astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With no parameters there is no WHERE clause, and the call behaves like GetDataRow(),
            ' returning the first row of the whole table.
            If astrWhere.Count > 0 Then
                strSql &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
            End If


            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiTemp As New clsDtiDateCode

                            sdaAdapter.Fill(dtiTemp)

                            If dtiTemp.Rows.Count > 0 Then
                                ' Every matching row is loaded, but only the first in the order
                                ' the server returns them is kept. Nothing is returned when no row
                                ' matches.
                                GetDataRow = CType(dtiTemp.Rows(0), clsDriDateCode)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' SELECTs data from table "iDateCode" using LIKE clause criteria, except for non-String values, to return a "data row".
    ''' </summary>
    ''' <overloads>Overloads Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiDateCode.clsDriDateCode</overloads>
    ''' <param name="aspParams">An array of <see cref="SqlParameter" /> objects containing columns of data to be used as criteria in the SELECT statement.</param>
    ''' <returns>An instance of a <see cref="clsDriDateCode" /> object.</returns>
    ''' <remarks>
    ''' <para>try/catch is implemented to capture exceptions.
    ''' <note type="caution">Be sure to implement exception handling to catch exceptions when calling this method.</note></para>
    ''' <note type="caution"><para>If a parameter value is a String data type, it will use the LIKE clause to compare rather than an equal sign (=).</para></note>
    ''' <note type="caution"><para>The passed-in array of <see cref="SqlParameter" /> objects must be valid for this method to execute. If you are unsure of what is needed, use the <see cref="GetDataRow()" /> method. Because this method can be called from outside this class, the parameter array is validated to ensure that it is properly configured.</para></note>
    ''' <para>SqlParameter objects must be passed using the form: New SqlParameter("@<em>fieldName</em>", <em>Value</em>).</para>
    ''' <example>clsDbiDateCode.GetDataRowLike(New SqlParameter("@ColumnName", ColumnValue), New SqlParameter..., New SqlParameter...)</example>
    ''' </remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiDateCode.clsDriDateCode

        ' The function returns Nothing when no row meets the criteria.
        GetDataRowLike = Nothing

        Try

            Dim astrWhere As New List(Of String)

            Dim strSql As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"

            For Each spParam As SqlParameter In aspParams

                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The test is on the .NET type of Value, not on the parameter's SqlDbType. A
                ' String value is compared with LIKE, so '%' and '_' inside it act as wildcards.
                ' For example, "Q%" matches any value starting with Q.
                If TypeOf spParam.Value Is String Then
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Any other value, including Nothing and DBNull, is compared with "=". A
                    ' comparison with NULL matches no row under the server's default ANSI_NULLS
                    ' setting.
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If astrWhere.Count > 0 Then
                ' Criteria are joined with AND. With no parameters the whole table is read and its
                ' first row is returned.
                strSql &= " WHERE " & Join(astrWhere.ToArray(), " AND ")
            End If


            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiTemp As New clsDtiDateCode

                            sdaAdapter.Fill(dtiTemp)

                            If dtiTemp.Rows.Count > 0 Then
                                ' Every matching row is loaded, but only the first in the order
                                ' the server returns them is kept. Nothing is returned when no row
                                ' matches.
                                GetDataRowLike = CType(dtiTemp.Rows(0), clsDriDateCode)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch tae As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try

    End Function

#End Region


End Class
