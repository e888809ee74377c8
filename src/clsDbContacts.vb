' Reads and writes rows of the Contacts table through ADO.NET SqlClient. It inserts a row, updates
' a row by ContactsID, or fetches a single row as the typed clsDrContacts. Insert and the
' fixed-column Update each come in three forms: one opens and closes its own connection from
' ApplicationVariables.gConnectionString, one runs on a connection the caller has already opened,
' and one also enlists the caller's transaction. The ParamArray overloads build their SET or WHERE
' list from SqlParameter names, so each name must be "@" plus a column name. Any failure other
' than a thread abort reaches the caller as an ApplicationException naming the method, with the
' original kept as InnerException.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections.Generic
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbContacts

    'Insert function
    Friend Overloads Shared Sub Insert(ByVal lngContactsID As Long, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal intContactIsEmployee As Nullable(Of Integer), ByVal strContactBarcode As String)

        ' The Try also covers opening the connection, so a bad connection string or an unreachable
        ' server is reported with the same wrapped message as a failed insert.
        Try
            ' The key is written explicitly from lngContactsID. Whatever the server raises on a
            ' duplicate or rejected key is wrapped by the general catch below.
            Const strSQL As String = "INSERT INTO [Contacts] ([ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode]) VALUES (@ContactsID, @ContactFirstName, @ContactLastName, @ContactIsEmployee, @ContactBarcode)"

            ' This overload owns the connection. The Using block disposes it on every exit path,
            ' including exceptions, so no connection is left open when the error is wrapped.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                ' Parameters are given explicit types (BigInt, NVarChar, Int), and NVarChar is
                ' given no size, so SqlClient sizes each string parameter from the value it
                ' receives.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    'Add parameters
                    scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                    ' A parameter whose Value is Nothing counts as not supplied, so a Nothing
                    ' string is mapped to DBNull.Value to store SQL NULL. An empty string is not
                    ' Nothing and is stored as an empty string.
                    If strContactFirstName Is Nothing Then
                        scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                    End If
                    If strContactLastName Is Nothing Then
                        scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                    End If
                    ' The nullable integer follows the same rule: no value means SQL NULL, which
                    ' is distinct from storing 0.
                    If Not intContactIsEmployee.HasValue Then
                        scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' HasValue is True here, so assigning the Nullable to the Object-typed
                        ' Value boxes the contained Integer; for example, 1 is sent as Int 1.
                        scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = intContactIsEmployee
                    End If
                    If strContactBarcode Is Nothing Then
                        scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = strContactBarcode
                    End If


                    'Execute query
                    scCommand.ExecuteNonQuery()
                End Using

                ' The connection is closed explicitly on success, but the enclosing Using closes
                ' it anyway, and on the exception path only the Using does so.
                scConnection.Close()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' This catch must stay ahead of the general Exception catch. It rethrows a thread
            ' abort unchanged so that it is not turned into an ApplicationException.
            Throw

        Catch exp As Exception
            ' The message prefixes the method and table name to the original text. Passing exp as
            ' InnerException keeps the SqlException details, such as error number and server
            ' message, reachable.
            Throw New ApplicationException("clsDbContacts.Insert: Error inserting record to table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub

    ''' <summary>
    ''' Runs on a caller-owned connection that must already be open, since ExecuteNonQuery does not
    ''' open it. The connection is neither opened nor closed here, so several calls can share it.
    ''' </summary>
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngContactsID As Long, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal intContactIsEmployee As Nullable(Of Integer), ByVal strContactBarcode As String)

        Try
            Const strSQL As String = "INSERT INTO [Contacts] ([ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode]) VALUES (@ContactsID, @ContactFirstName, @ContactLastName, @ContactIsEmployee, @ContactBarcode)"

            ' Only the command is disposed. The connection stays with the caller after both
            ' success and failure.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Add parameters
                scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                ' Nothing is mapped to DBNull.Value just as in the self-connecting overload, so
                ' both forms store identical rows for identical arguments.
                If strContactFirstName Is Nothing Then
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                End If
                If strContactLastName Is Nothing Then
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                End If
                If Not intContactIsEmployee.HasValue Then
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = intContactIsEmployee
                End If
                If strContactBarcode Is Nothing Then
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = strContactBarcode
                End If


                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            ' The wrapped text is the same as in the other Insert overloads, so only the stack
            ' trace shows which overload failed.
            Throw New ApplicationException("clsDbContacts.Insert: Error inserting record to table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub


    ''' <summary>
    ''' The connection must be open and stTransaction must have been started on it, because
    ''' SqlClient refuses to run a command on a connection with a pending transaction unless that
    ''' transaction is attached. The row becomes permanent only when the caller commits.
    ''' </summary>
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngContactsID As Long, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal intContactIsEmployee As Nullable(Of Integer), ByVal strContactBarcode As String)

        Try
            Const strSQL As String = "INSERT INTO [Contacts] ([ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode]) VALUES (@ContactsID, @ContactFirstName, @ContactLastName, @ContactIsEmployee, @ContactBarcode)"

            ' Passing stTransaction to the constructor enlists the command. An exception here
            ' rolls nothing back; commit or rollback stays the caller's decision.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters
                scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                If strContactFirstName Is Nothing Then
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                End If
                If strContactLastName Is Nothing Then
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                End If
                If Not intContactIsEmployee.HasValue Then
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = intContactIsEmployee
                End If
                If strContactBarcode Is Nothing Then
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = strContactBarcode
                End If


                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.Insert: Error inserting record to table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub

    'Update function
    Friend Overloads Shared Sub Update(ByVal lngContactsID As Long, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal intContactIsEmployee As Nullable(Of Integer), ByVal strContactBarcode As String)

        Try
            ' Every column is overwritten, so passing Nothing for a field clears it to NULL rather
            ' than leaving it unchanged; the ParamArray overload changes only the named columns.
            ' The row count from ExecuteNonQuery is discarded, so an ID that matches no row
            ' completes without error.
            Const strSQL As String = "UPDATE [Contacts] SET [ContactFirstName] = @ContactFirstName, [ContactLastName] = @ContactLastName, [ContactIsEmployee] = @ContactIsEmployee, [ContactBarcode] = @ContactBarcode WHERE [ContactsID] = @ContactsID"

            ' The connection is opened and disposed here, as in the first Insert overload.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'Add parameters
                    scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                    If strContactFirstName Is Nothing Then
                        scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                    End If
                    If strContactLastName Is Nothing Then
                        scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                    End If
                    If Not intContactIsEmployee.HasValue Then
                        scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = intContactIsEmployee
                    End If
                    If strContactBarcode Is Nothing Then
                        scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = strContactBarcode
                    End If

                    'Execute query
                    scCommand.ExecuteNonQuery()
                End Using
                ' The Using would close the connection even without this call, including when
                ' ExecuteNonQuery throws.
                scConnection.Close()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.Update: Error updating record in table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub

    'Update function
    Friend Overloads Shared Sub Update(ByVal lngContactsID As Long, ByVal ParamArray aspParams() As SqlParameter)

        ' Performs a partial update: only columns named by the supplied parameters are set. For
        ' example, one parameter "@ContactBarcode" produces SET [ContactBarcode] = @ContactBarcode
        ' WHERE [ContactsID] = @ContactsID. At least one parameter is needed, because with none
        ' the SET list is empty and the server rejects the statement.
        Try
            'Create a list of parameters
            Dim lstParamNames As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                ' The name check throws inside the Try, so the caller receives it wrapped again,
                ' as an ApplicationException from this method's catch.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The column name is the parameter name without its leading "@", in brackets,
                    ' and is inserted into the SQL text rather than sent as a parameter. It must
                    ' therefore be a real Contacts column; the value itself still travels as a
                    ' parameter.
                    lstParamNames.Add("[" & spParam.ParameterName.TrimStart("@"c) & "]" & " = " & spParam.ParameterName)
                End If
            Next
            ' String.Join separates the assignments with ", ". For example, "@ContactFirstName"
            ' and "@ContactLastName" give SET [ContactFirstName] = @ContactFirstName,
            ' [ContactLastName] = @ContactLastName.
            Dim strSQL As String = "UPDATE [Contacts] SET " & String.Join(", ", lstParamNames.ToArray) & " WHERE [ContactsID] = @ContactsID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    'Add parameters
                    scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                    ' The caller's SqlParameter objects are added as they are, so their own
                    ' SqlDbType, size and Value decide what is sent. No Nothing-to-DBNull mapping
                    ' happens here; the caller must use DBNull.Value to store NULL.
                    scCommand.Parameters.AddRange(aspParams)


                    'Execute query
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.Update: Error updating record in table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub

    'Update function
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngContactsID As Long, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal intContactIsEmployee As Nullable(Of Integer), ByVal strContactBarcode As String)

        ' Overwrites every column, as the first Update does, but on a caller-opened connection
        ' that is left open afterwards.
        Try
            Const strSQL As String = "UPDATE [Contacts] SET [ContactFirstName] = @ContactFirstName, [ContactLastName] = @ContactLastName, [ContactIsEmployee] = @ContactIsEmployee, [ContactBarcode] = @ContactBarcode WHERE [ContactsID] = @ContactsID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Add parameters
                scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                If strContactFirstName Is Nothing Then
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                End If
                If strContactLastName Is Nothing Then
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                End If
                If Not intContactIsEmployee.HasValue Then
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = intContactIsEmployee
                End If
                If strContactBarcode Is Nothing Then
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = strContactBarcode
                End If


                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.Update: Error updating record in table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub

    'Update function
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngContactsID As Long, ByVal ParamArray aspParams() As SqlParameter)

        ' Builds the SET list from parameter names exactly as the self-connecting ParamArray
        ' Update does, then runs it on the caller's open connection.
        Try
            'Create a list of parameters
            Dim lstParamNames As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstParamNames.Add("[" & spParam.ParameterName.TrimStart("@"c) & "]" & " = " & spParam.ParameterName)
                End If
            Next
            Dim strSQL As String = "UPDATE [Contacts] SET " & String.Join(", ", lstParamNames.ToArray) & " WHERE [ContactsID] = @ContactsID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Add parameters
                scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                ' The key parameter is added first and the caller's parameters after it. SQL
                ' Server binds parameters by name, so their order in the collection does not
                ' change the statement.
                scCommand.Parameters.AddRange(aspParams)


                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.Update: Error updating record in table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub

    'Update function
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngContactsID As Long, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal intContactIsEmployee As Nullable(Of Integer), ByVal strContactBarcode As String)

        ' Overwrites every column inside the caller's transaction. The connection must be open and
        ' own stTransaction, and other sessions see the change only after the caller commits.
        Try
            Const strSQL As String = "UPDATE [Contacts] SET [ContactFirstName] = @ContactFirstName, [ContactLastName] = @ContactLastName, [ContactIsEmployee] = @ContactIsEmployee, [ContactBarcode] = @ContactBarcode WHERE [ContactsID] = @ContactsID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters
                scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                If strContactFirstName Is Nothing Then
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                End If
                If strContactLastName Is Nothing Then
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                End If
                If Not intContactIsEmployee.HasValue Then
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactIsEmployee", SqlDbType.Int).Value = intContactIsEmployee
                End If
                If strContactBarcode Is Nothing Then
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactBarcode", SqlDbType.NVarChar).Value = strContactBarcode
                End If


                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.Update: Error updating record in table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub

    'Update function
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngContactsID As Long, ByVal ParamArray aspParams() As SqlParameter)

        ' Performs a partial update inside the caller's transaction. The SET list comes from
        ' parameter names, as in the other ParamArray overloads, and at least one parameter is
        ' required.
        Try
            'Create a list of parameters
            Dim lstParamNames As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstParamNames.Add("[" & spParam.ParameterName.TrimStart("@"c) & "]" & " = " & spParam.ParameterName)
                End If
            Next
            Dim strSQL As String = "UPDATE [Contacts] SET " & String.Join(", ", lstParamNames.ToArray) & " WHERE [ContactsID] = @ContactsID"

            ' Enlisting stTransaction is required when the connection has a pending transaction. A
            ' failure here leaves commit or rollback to the caller.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters
                scCommand.Parameters.Add("@ContactsID", SqlDbType.BigInt).Value = lngContactsID
                scCommand.Parameters.AddRange(aspParams)


                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.Update: Error updating record in table ""Contacts"": " & exp.Message, exp)

        End Try

    End Sub


    ''' <summary>
    ''' Returns the first row of an unfiltered SELECT over the whole table, or Nothing when the
    ''' table is empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrContacts

        ' Stays Nothing unless a row is found. Errors throw instead, so Nothing always means no
        ' rows.
        Dim rowReturn As clsDrContacts = Nothing

        Try
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Fill leaves a connection in the state it found it. Here the connection is
                    ' already open, so the adapter leaves it open and the outer Using closes it.
                    Using daAdapter As New SqlDataAdapter(scCommand)
                        ' The CType below depends on this table producing clsDrContacts rows; a
                        ' row from a plain DataTable would fail that cast.
                        Using dtData As New clsDtContacts
                            ' Every selected row is loaded into memory, even though only one is
                            ' returned.
                            daAdapter.Fill(dtData)

                            ' Only row 0 is returned, and any further rows are discarded.
                            If dtData.Rows.Count > 0 Then rowReturn = CType(dtData.Rows(0), clsDrContacts)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            Throw

        Catch exp As Exception
            Throw New ApplicationException("clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & exp.Message, exp)

        End Try

        ' The return sits after the Try, so the found and not-found paths both leave through it.
        Return rowReturn

    End Function

    'GetDataRow function
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrContacts

        ' Stays Nothing when no row matches the filter.
        Dim rowReturn As clsDrContacts = Nothing

        Try
            Dim lstParamNames As New List(Of String)

            'Create SQL query string and add parameters
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
            ' Each parameter becomes an equality test, and the tests are joined with AND. With no
            ' parameters there is no WHERE, so the call behaves like the parameterless GetDataRow.
            ' For example, "@ContactsID" and "@ContactBarcode" give WHERE [ContactsID] =
            ' @ContactsID AND [ContactBarcode] = @ContactBarcode.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim strips "@" from both ends of the name, while the Update overloads strip
                    ' only the front; for "@ContactBarcode" both give "[ContactBarcode]". A
                    ' parameter whose Value is DBNull.Value produces an "= NULL" test, which under
                    ' the default ANSI_NULLS setting matches no row.
                    lstParamNames.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If
            Next

            'Add WHERE clause and add DataSource parameters
            If lstParamNames.Count > 0 Then strSQL &= " WHERE " & Join(lstParamNames.ToArray, " AND ")

            'Create and open connection and command
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' The SQL text already names each parameter, so the same parameter objects are
                ' attached to the command next and bound by name.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    'Add parameters
                    scCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Using dtData As New clsDtContacts()
                            ' All matching rows are loaded, even when the filter is not on the
                            ' key.
                            daAdapter.Fill(dtData)

                            ' Returns the first matching row or Nothing. When several rows match,
                            ' only the first in server order is kept.
                            If dtData.Rows.Count > 0 Then rowReturn = CType(dtData.Rows(0), clsDrContacts)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Placed before the general catch so a thread abort keeps its own type.
            Throw

        Catch exp As Exception
            ' A missing "@" on a parameter name is thrown inside the Try, so it arrives here and
            ' is wrapped with this message, the original kept as InnerException.
            Throw New ApplicationException("clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & exp.Message, exp)

        End Try

        ' The return comes after the Try, so the Nothing result for no match and the found row
        ' both leave through it.
        Return rowReturn

    End Function

End Class
