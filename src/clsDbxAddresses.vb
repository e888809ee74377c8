' Writes rows of the xAddresses table through parameterized INSERT and UPDATE statements, in
' overloads that differ mainly in who owns the connection. In each group, one overload opens and
' disposes its own connection from gConnectionString. Another takes an already open SqlConnection
' from the caller and leaves it open, and a third also takes a SqlTransaction so the statement
' joins the caller's unit of work. Inserts either let the database assign AddressID and read it
' back with SELECT @@Identity on the same connection, or take the key from the caller and return
' nothing. Updates either rewrite all eight data columns or build the SET list from
' caller-supplied SqlParameter objects, and every overload rethrows ThreadAbortException unchanged
' while wrapping other failures in an ApplicationException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAddresses

#Region "Methods - Base"

    ''' <summary>
    ''' Inserts a record into the Addresses table.
    ''' </summary>
    ''' <returns>The primary key of the new record.</returns>
    Friend Shared Function Insert( _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        ) As Int64

        ' Opens a private connection, so this insert is not part of any SqlTransaction the caller
        ' holds; use the overload taking a transaction when several writes must succeed or fail
        ' together.
        Try
            Dim strSQL As String = "INSERT INTO [xAddresses] ([AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID]) VALUES (@AddressLine1, @AddressLine2, @SuburbID, @StateID, @AddressTypeID, @PostcodeID, @CountryID, @CompanyID)"
            ' Using closes and disposes the connection even when a command throws, so the explicit
            ' Close further down only matters on the success path.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' NVarChar is added without a size, so SqlClient sizes each text parameter
                    ' from its value. A Nothing string leaves the parameter without a value and
                    ' the server rejects the statement as missing that parameter, so a blank line
                    ' has to be passed as String.Empty.
                    scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                    scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                    ' The six key columns go as BigInt to match the Int64 arguments and are passed
                    ' through unchecked; whether the referenced rows exist is left entirely to the
                    ' database.
                    scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                    scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                    scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                    scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                    scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                    scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                    scCommand.ExecuteNonQuery()
                End Using

                ' @@Identity is read with a second command on the same open connection because the
                ' value belongs to the session; run on a fresh connection it would not see this
                ' insert. It must follow ExecuteNonQuery and precede closing the connection.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    ' ExecuteScalar returns the identity as a boxed Decimal that CType narrows to
                    ' Int64, so a new row numbered 1042 comes back as 1042D and is returned as
                    ' 1042. If @@Identity is NULL, ExecuteScalar yields DBNull, the cast throws
                    ' InvalidCastException, and the Catch below wraps it.
                    Insert = CType(scCommand.ExecuteScalar, Int64)
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' This Catch must stay ahead of the general one, since the first matching Catch wins;
            ' Throw passes the abort to the caller with its original type and stack instead of
            ' letting it be converted into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure, including a SqlException from the server or the cast above,
            ' becomes an ApplicationException whose message starts with the method and table and
            ' whose InnerException holds the original, so callers catching SqlException directly
            ' will not see it.
            Throw New ApplicationException("clsDbxAddresses.Insert: Error inserting record to table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the Addresses table.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal lngAddressID As Int64, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        )

        Try
            ' Writes the caller's AddressID into the row instead of letting the database choose
            ' one, so unlike the Function overloads nothing is read back and the caller is
            ' responsible for the key being usable.
            Dim strSQL As String = "INSERT INTO [xAddresses] ([AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID]) VALUES (@AddressID, @AddressLine1, @AddressLine2, @SuburbID, @StateID, @AddressTypeID, @PostcodeID, @CountryID, @CompanyID)"
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                    scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                    scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                    scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                    scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                    scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                    scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                    scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                    scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Insert: Error inserting record to table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the Addresses table.
    ''' </summary>
    ''' <returns>The primary key of the new record.</returns>
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        ) As Int64

        ' No Open call is made here, so the caller's connection must already be open; it is also
        ' left open afterwards, and the caller owns its lifetime and disposal.
        Try
            Dim strSQL As String = "INSERT INTO [xAddresses] ([AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID]) VALUES (@AddressLine1, @AddressLine2, @SuburbID, @StateID, @AddressTypeID, @PostcodeID, @CountryID, @CompanyID)"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scCommand.ExecuteNonQuery()
            End Using

            ' Both commands run back to back on the caller's connection, which is what lets
            ' @@Identity see the row just inserted in that session.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                Insert = CType(scCommand.ExecuteScalar, Int64)
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Insert: Error inserting record to table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the Addresses table.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal lngAddressID As Int64, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        )

        ' Caller-keyed insert on the caller's open connection, which is neither opened nor closed
        ' here; nothing is returned.
        Try
            Dim strSQL As String = "INSERT INTO [xAddresses] ([AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID]) VALUES (@AddressID, @AddressLine1, @AddressLine2, @SuburbID, @StateID, @AddressTypeID, @PostcodeID, @CountryID, @CompanyID)"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Insert: Error inserting record to table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the Addresses table.
    ''' </summary>
    ''' <returns>The primary key of the new record.</returns>
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        ) As Int64

        ' Both commands take stTransaction because SqlClient refuses to execute a command on a
        ' connection with a pending local transaction unless the command carries that transaction.
        ' The insert then commits or rolls back with the caller's other work; nothing here commits
        ' or rolls back.
        Try
            Dim strSQL As String = "INSERT INTO [xAddresses] ([AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID]) VALUES (@AddressLine1, @AddressLine2, @SuburbID, @StateID, @AddressTypeID, @PostcodeID, @CountryID, @CompanyID)"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scCommand.ExecuteNonQuery()
            End Using

            ' The identity query runs in the same transaction, so the returned key names a lasting
            ' row only once the caller commits; after a rollback it refers to nothing.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = CType(scCommand.ExecuteScalar, Int64)
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Insert: Error inserting record to table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the Addresses table.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngAddressID As Int64, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        )

        ' Caller-keyed insert inside the caller's transaction; scConnection must be the connection
        ' stTransaction was started on, or SqlClient throws when the command executes.
        Try
            Dim strSQL As String = "INSERT INTO [xAddresses] ([AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID]) VALUES (@AddressID, @AddressLine1, @AddressLine2, @SuburbID, @StateID, @AddressTypeID, @PostcodeID, @CountryID, @CompanyID)"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Insert: Error inserting record to table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Updates a record in the Addresses table.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal lngAddressID As Int64, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        )

        ' Overwrites all eight data columns of the row whose AddressID matches, so callers must
        ' pass current values for columns they do not mean to change. If no row matches, zero rows
        ' are affected and no error is raised, since the count from ExecuteNonQuery is discarded.
        Try
            Dim strSQL As String = "UPDATE [xAddresses] SET [AddressLine1] = @AddressLine1, [AddressLine2] = @AddressLine2, [SuburbID] = @SuburbID, [StateID] = @StateID, [AddressTypeID] = @AddressTypeID, [PostcodeID] = @PostcodeID, [CountryID] = @CountryID, [CompanyID] = @CompanyID WHERE [AddressID] = @AddressID"
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' @AddressID is added first, but SqlClient binds by name, so the order of the
                    ' Add calls need not match the order of placeholders in strSQL.
                    scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                    scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                    scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                    scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                    scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                    scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                    scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                    scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                    scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Update: Error updating record in table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates records in the Addresses table.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal lngAddressID As Int64, _
        ByVal ParamArray aspParams() As SqlParameter)

        ' Updates only the columns named by the caller's parameters; each name without its leading
        ' "@" must be a column of xAddresses. At least one parameter is needed: with none the SET
        ' list is empty, the server rejects the statement, and the error arrives wrapped like any
        ' other.
        Try
            Dim alParamsList As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                ' The check runs before any connection is opened. Its ApplicationException is
                ' caught by the general Catch below and wrapped again, so the caller sees the
                ' method prefix followed by this text.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Strips the "@" and brackets the rest to form one assignment, so @PostcodeID
                ' becomes "[PostcodeID] = @PostcodeID"; the column name comes straight from the
                ' parameter name and must match it exactly.
                alParamsList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Parameters @AddressLine1 and @PostcodeID give "UPDATE [xAddresses] SET
            ' [AddressLine1] = @AddressLine1, [PostcodeID] = @PostcodeID WHERE [AddressID] =
            ' @AddressID". A caller parameter named @AddressID would also land in SET and collide
            ' with the key parameter added below, so it must not be passed.
            Dim strSQL As String = "UPDATE [xAddresses] SET " _
                & String.Join(", ", alParamsList.ToArray) _
                & " WHERE [AddressID] = @AddressID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                    ' AddRange attaches the caller's own SqlParameter objects to this command's
                    ' collection, where they stay after the command is disposed; a SqlParameter
                    ' can belong to only one collection, so reusing the same instances in a later
                    ' call throws ArgumentException.
                    scCommand.Parameters.AddRange(aspParams)

                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Update: Error updating record in table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the Addresses table.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal lngAddressID As Int64, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        )

        ' Full-row update on the caller's open connection, which is neither opened nor closed
        ' here; an AddressID with no matching row updates nothing and raises no error.
        Try
            Dim strSQL As String = "UPDATE [xAddresses] SET [AddressLine1] = @AddressLine1, [AddressLine2] = @AddressLine2, [SuburbID] = @SuburbID, [StateID] = @StateID, [AddressTypeID] = @AddressTypeID, [PostcodeID] = @PostcodeID, [CountryID] = @CountryID, [CompanyID] = @CompanyID WHERE [AddressID] = @AddressID"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Update: Error updating record in table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates records in the Addresses table.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal lngAddressID As Int64, _
        ByVal ParamArray aspParams() As SqlParameter)

        ' Builds the same column list as the self-connecting overload, but runs it on the caller's
        ' open connection; the name check and the SQL text are done before the connection is used.
        Try
            Dim alParamsList As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alParamsList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSQL As String = "UPDATE [xAddresses] SET " _
                & String.Join(", ", alParamsList.ToArray) _
                & " WHERE [AddressID] = @AddressID"


            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Update: Error updating record in table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the Addresses table.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngAddressID As Int64, _
        ByVal strAddressLine1 As String, _
        ByVal strAddressLine2 As String, _
        ByVal lngSuburbID As Int64, _
        ByVal lngStateID As Int64, _
        ByVal lngAddressTypeID As Int64, _
        ByVal lngPostcodeID As Int64, _
        ByVal lngCountryID As Int64, _
        ByVal lngCompanyID As Int64 _
        )

        ' Full-row update enlisted in stTransaction, so it is undone if the caller rolls back;
        ' scConnection must be the connection the transaction belongs to.
        Try
            Dim strSQL As String = "UPDATE [xAddresses] SET [AddressLine1] = @AddressLine1, [AddressLine2] = @AddressLine2, [SuburbID] = @SuburbID, [StateID] = @StateID, [AddressTypeID] = @AddressTypeID, [PostcodeID] = @PostcodeID, [CountryID] = @CountryID, [CompanyID] = @CompanyID WHERE [AddressID] = @AddressID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                scCommand.Parameters.Add("@AddressLine1", SqlDbType.NVarChar).Value = strAddressLine1
                scCommand.Parameters.Add("@AddressLine2", SqlDbType.NVarChar).Value = strAddressLine2
                scCommand.Parameters.Add("@SuburbID", SqlDbType.BigInt).Value = lngSuburbID
                scCommand.Parameters.Add("@StateID", SqlDbType.BigInt).Value = lngStateID
                scCommand.Parameters.Add("@AddressTypeID", SqlDbType.BigInt).Value = lngAddressTypeID
                scCommand.Parameters.Add("@PostcodeID", SqlDbType.BigInt).Value = lngPostcodeID
                scCommand.Parameters.Add("@CountryID", SqlDbType.BigInt).Value = lngCountryID
                scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Update: Error updating record in table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the Addresses table.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngAddressID As Int64, _
        ByVal ParamArray aspParams() As SqlParameter)

        ' Column-list update inside the caller's transaction, with the same rules: each name
        ' starts with "@", at least one parameter is given, none is named @AddressID, and fresh
        ' SqlParameter objects are used for each call.
        Try
            Dim alParamsList As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alParamsList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSQL As String = "UPDATE [xAddresses] SET " _
                & String.Join(", ", alParamsList.ToArray) _
                & " WHERE [AddressID] = @AddressID"

            ' The transaction is passed to the command constructor so the statement runs within
            ' the caller's pending transaction; without it SqlClient throws on execution.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@AddressID", SqlDbType.BigInt).Value = lngAddressID
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.Update: Error updating record in table ""xAddresses"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

End Class
