' Writes and reads rows of the xContacts table through ADO.NET. The Update overloads either take
' every column as a typed argument or take caller-built SqlParameter objects whose names, without
' the '@', become the SET columns. They differ in whether they open their own connection from
' gConnectionString, use a caller's open connection, or use that connection inside a caller's
' transaction. The read methods always open their own connection and fill a clsDtxContacts through
' a SqlDataAdapter, then return either its first row or the whole table. Every method rethrows
' ThreadAbortException unchanged and wraps any other exception in an ApplicationException that
' keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxContacts
    '''<summary>
    '''Update record in the database (table: xContacts)
    '''</summary>
    '''<param name="lngContactID">Long parameter</param>
    '''<param name="aspParams">Parameter(s) to update (must have corresponding column names)</param>
    Friend Shared Sub Update(ByVal lngContactID As Long, ByVal ParamArray aspParams() As SqlParameter)
        ' Collects one "[Column] = @Column" fragment per caller parameter, in the order the
        ' parameters were passed.
        Dim alstFields As New List(Of String)()
        Try
            For Each spAdd As SqlParameter In aspParams
                ' The parameter name is both the SQL placeholder and, without its '@', the column
                ' name, so a name without the prefix cannot work. This exception is thrown inside
                ' the Try, so the general catch below wraps it a second time before the caller
                ' sees it.
                If Not spAdd.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spAdd.ParameterName)
                ' For example, a parameter named "@ContactEmail" becomes "[ContactEmail] =
                ' @ContactEmail".
                alstFields.Add("[" & spAdd.ParameterName.TrimStart("@"c) & "] = " & spAdd.ParameterName)
            Next
            ' With no parameters the SET list is empty and SQL Server rejects the statement as a
            ' syntax error, which reaches the caller wrapped. A caller parameter named @ContactID
            ' would duplicate the key parameter added below, and the server also rejects that.
            Dim strQuery As String = "UPDATE [xContacts] SET " & _
             String.Join(", ", alstFields.ToArray()) & _
             " WHERE [ContactID] = @ContactID"

            ' This overload owns its connection. Using disposes it when an exception leaves the
            ' block, and the explicit Close handles the normal path.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scmCommand As New SqlCommand(strQuery, scConnection)
                    ' The key is added first and typed BigInt to match the Long argument.
                    scmCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    ' The caller's SqlParameter objects join this command's collection. ADO.NET
                    ' refuses a parameter that already belongs to another command's collection.
                    scmCommand.Parameters.AddRange(aspParams)
                    ' The affected-row count is discarded, so an ID that matches no row finishes
                    ' without any error.
                    scmCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unchanged so that they are not turned into an
            ' ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' Both the method name and the original message go into the new message, and the
            ' original exception is kept as the inner exception.
            Throw New ApplicationException("clsDbxContacts.Update: Error updating record in table ""xContacts"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Update record in the database (table: xContacts)
    '''</summary>
    '''<param name="scConnection">SqlConnection parameter</param>
    '''<param name="lngContactID">Long parameter</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngContactID As Long, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture() As Byte)
        ' Runs on the caller's connection, which must already be open. It is neither opened nor
        ' closed here, so the caller controls its lifetime.
        Try
            ' Overwrites all sixteen data columns in one statement. A caller that wants to change
            ' only some columns should use the ParamArray overloads instead.
            Dim strQuery As String = "UPDATE [xContacts] SET [ContactCode] = @ContactCode, [ContactPosition] = @ContactPosition, [ContactFirstName] = @ContactFirstName, [ContactLastName] = @ContactLastName, [ContactInitials] = @ContactInitials, [ContactPhone1] = @ContactPhone1, [ContactPhone2] = @ContactPhone2, [ContactMobile] = @ContactMobile, [ContactFax] = @ContactFax, [ContactEmail] = @ContactEmail, [ContactNote] = @ContactNote, [ContactIsActive] = @ContactIsActive, [SalutationID] = @SalutationID, [CompanyID] = @CompanyID, [DepartmentID] = @DepartmentID, [ContactPicture] = @ContactPicture WHERE [ContactID] = @ContactID"

            Using scmCommand As New SqlCommand(strQuery, scConnection)
                ' Typed parameters avoid type inference. The NVarChar parameters have no declared
                ' size, so each one's length follows the string it is given.
                scmCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                scmCommand.Parameters.Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                scmCommand.Parameters.Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                scmCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                scmCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                scmCommand.Parameters.Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                scmCommand.Parameters.Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                scmCommand.Parameters.Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                scmCommand.Parameters.Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                scmCommand.Parameters.Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                scmCommand.Parameters.Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                ' Only the picture below turns Nothing into DBNull. A string argument of Nothing
                ' leaves its parameter without a value, and SQL Server reports that as a parameter
                ' that was not supplied.
                scmCommand.Parameters.Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                ' The Boolean goes to a Bit column, where True is stored as 1 and False as 0.
                scmCommand.Parameters.Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                scmCommand.Parameters.Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                scmCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scmCommand.Parameters.Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                ' A missing picture array is sent as DBNull.Value, so the column is set to NULL
                ' instead of failing for lack of a value.
                If abytContactPicture Is Nothing Then
                    scmCommand.Parameters.Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                End If
                ' As in the other overloads, a ContactID that matches no row is not reported.
                scmCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.Update: Error updating record in table ""xContacts"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Update record in the database (table: xContacts)
    '''</summary>
    '''<param name="scConnection">SqlConnection parameter</param>
    '''<param name="lngContactID">Long parameter</param>
    '''<param name="aspParams">Parameter(s) to update (must have corresponding column names)</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngContactID As Long, ByVal ParamArray aspParams() As SqlParameter)
        ' Builds the same "[Column] = @Column" list as the self-connecting overload, but the
        ' statement runs on the caller's already-open connection.
        Dim alstFields As New List(Of String)()
        Try
            For Each spAdd As SqlParameter In aspParams
                ' This exception is thrown inside the Try, so the caller receives it wrapped in a
                ' second ApplicationException.
                If Not spAdd.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spAdd.ParameterName)
                alstFields.Add("[" & spAdd.ParameterName.TrimStart("@"c) & "] = " & spAdd.ParameterName)
            Next
            ' Passing no parameters produces "SET  WHERE", which the server rejects.
            Dim strQuery As String = "UPDATE [xContacts] SET " & _
             String.Join(", ", alstFields.ToArray()) & _
             " WHERE [ContactID] = @ContactID"

            ' The connection is not closed here because it belongs to the caller.
            Using scmCommand As New SqlCommand(strQuery, scConnection)
                scmCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                ' The caller's parameters are attached after @ContactID, so none of them may use
                ' that name.
                scmCommand.Parameters.AddRange(aspParams)
                scmCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.Update: Error updating record in table ""xContacts"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Update record in the database (table: xContacts)
    '''</summary>
    '''<param name="scConnection">SqlConnection parameter</param>
    '''<param name="stTransaction">SqlTransaction parameter</param>
    '''<param name="lngContactID">Long parameter</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngContactID As Long, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture() As Byte)
        ' Like the full-column overload on a connection, but the command is enlisted in
        ' stTransaction. The transaction must belong to scConnection, and committing or rolling
        ' back is left to the caller.
        Try
            Dim strQuery As String = "UPDATE [xContacts] SET [ContactCode] = @ContactCode, [ContactPosition] = @ContactPosition, [ContactFirstName] = @ContactFirstName, [ContactLastName] = @ContactLastName, [ContactInitials] = @ContactInitials, [ContactPhone1] = @ContactPhone1, [ContactPhone2] = @ContactPhone2, [ContactMobile] = @ContactMobile, [ContactFax] = @ContactFax, [ContactEmail] = @ContactEmail, [ContactNote] = @ContactNote, [ContactIsActive] = @ContactIsActive, [SalutationID] = @SalutationID, [CompanyID] = @CompanyID, [DepartmentID] = @DepartmentID, [ContactPicture] = @ContactPicture WHERE [ContactID] = @ContactID"

            ' SqlClient refuses to run a command on a connection with a pending local transaction
            ' unless the command's Transaction is set, so passing stTransaction here is required.
            Using scmCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scmCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                scmCommand.Parameters.Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                scmCommand.Parameters.Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                scmCommand.Parameters.Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                scmCommand.Parameters.Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                scmCommand.Parameters.Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                scmCommand.Parameters.Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                scmCommand.Parameters.Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                scmCommand.Parameters.Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                scmCommand.Parameters.Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                scmCommand.Parameters.Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                scmCommand.Parameters.Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                scmCommand.Parameters.Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                scmCommand.Parameters.Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                scmCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                scmCommand.Parameters.Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                ' Nothing becomes DBNull so that the picture column is cleared to NULL inside the
                ' transaction.
                If abytContactPicture Is Nothing Then
                    scmCommand.Parameters.Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                Else
                    scmCommand.Parameters.Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                End If
                ' Runs inside the caller's transaction, so the change is not permanent until the
                ' caller commits.
                scmCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.Update: Error updating record in table ""xContacts"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Update record in the database (table: xContacts)
    '''</summary>
    '''<param name="scConnection">SqlConnection parameter</param>
    '''<param name="stTransaction">SqlTransaction parameter</param>
    '''<param name="lngContactID">Long parameter</param>
    '''<param name="aspParams">Parameter(s) to update (must have corresponding column names)</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngContactID As Long, ByVal ParamArray aspParams() As SqlParameter)
        ' The ParamArray form inside a caller's transaction. The column list is built from
        ' parameter names exactly as in the other ParamArray overloads.
        Dim alstFields As New List(Of String)()
        Try
            For Each spAdd As SqlParameter In aspParams
                ' This exception is wrapped again by the general catch, and the transaction is
                ' left for the caller to roll back.
                If Not spAdd.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spAdd.ParameterName)
                alstFields.Add("[" & spAdd.ParameterName.TrimStart("@"c) & "] = " & spAdd.ParameterName)
            Next
            ' Example: parameters "@ContactNote" and "@ContactIsActive" produce "UPDATE
            ' [xContacts] SET [ContactNote] = @ContactNote, [ContactIsActive] = @ContactIsActive
            ' WHERE [ContactID] = @ContactID".
            Dim strQuery As String = "UPDATE [xContacts] SET " & _
             String.Join(", ", alstFields.ToArray()) & _
             " WHERE [ContactID] = @ContactID"

            ' Enlisting in stTransaction is required whenever the connection has an open local
            ' transaction.
            Using scmCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scmCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                scmCommand.Parameters.AddRange(aspParams)
                scmCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.Update: Error updating record in table ""xContacts"": " & ex.Message, ex)
        End Try
    End Sub


    '''<summary>
    '''Receive DataRow instance in the database (table: xContacts)
    '''</summary>
    Friend Shared Function GetDataRow() As clsDrxContacts
        ' Stays Nothing unless the query returns at least one row.
        Dim drReturn As clsDrxContacts = Nothing
        Try
            ' There is no WHERE and no ORDER BY, so the whole table is read and the row that comes
            ' back first is whatever order the server returns.
            Dim strQuery As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scmCommand As New SqlCommand(strQuery, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        ' The returned row keeps its Table reference after this Using ends,
                        ' because disposing a DataTable does not remove its rows.
                        Using dtReturn As New clsDtxContacts()
                            sdaAdapter.Fill(dtReturn)

                            If dtReturn.Rows.Count > 0 Then
                                ' The cast depends on clsDtxContacts creating clsDrxContacts rows.
                                ' If it did not, the InvalidCastException would be wrapped by the
                                ' general catch.
                                drReturn = CType(dtReturn.Rows(0), clsDrxContacts)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        ' An empty table gives Nothing, so callers must check for Nothing before using the result.
        Return drReturn
    End Function


    '''<summary>
    '''Receive DataRow instance in the database (table: xContacts)
    '''</summary>
    '''<param name="aspParams">Parameter(s) specifying retrieved row (must have corresponding column names)</param>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrxContacts
        ' Returns the first row matching every supplied column equality, or Nothing when none
        ' match.
        Dim drReturn As clsDrxContacts = Nothing
        Try
            ' Holds one equality fragment per parameter, and these are joined with AND below.
            Dim alstFields As New List(Of String)()
            Dim strQuery As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            For Each spAdd As SqlParameter In aspParams
                ' A name without the leading '@' cannot serve as both placeholder and column name.
                ' It is rejected before any connection is opened.
                If Not spAdd.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spAdd.ParameterName)
                ' For example, "@CompanyID" becomes "[CompanyID] = @CompanyID".
                alstFields.Add("[" & spAdd.ParameterName.Trim("@"c) & "] = " & spAdd.ParameterName)
            Next

            ' With no parameters, no WHERE clause is added and this behaves like the parameterless
            ' GetDataRow.
            If alstFields.Count > 0 Then
                ' For example, "@CompanyID" and "@ContactIsActive" give " WHERE [CompanyID] =
                ' @CompanyID AND [ContactIsActive] = @ContactIsActive". A parameter whose value is
                ' DBNull never matches, because "=" against NULL is not true under default SQL
                ' Server settings.
                strQuery = strQuery & " WHERE " & Join(alstFields.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scmCommand As New SqlCommand(strQuery, scConnection)
                    ' The parameters must be attached before the adapter fills the table, since
                    ' the adapter runs this same command.
                    scmCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        Using dtReturn As New clsDtxContacts()
                            sdaAdapter.Fill(dtReturn)

                            If dtReturn.Rows.Count > 0 Then
                                drReturn = CType(dtReturn.Rows(0), clsDrxContacts)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return drReturn
    End Function


    '''<summary>
    '''Receive DataRow instance in the database (table: xContacts)
    '''</summary>
    '''<param name="aspParams">Parameter(s) specifying retrieved row (must have corresponding column names)</param>
    '''<remarks>Uses LIKE operator for string parameters</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxContacts
        ' Same as the filtered GetDataRow, except that string values are compared with LIKE, so
        ' the caller supplies any '%' or '_' wildcards.
        Dim drReturn As clsDrxContacts = Nothing
        Try
            Dim alstFields As New List(Of String)()
            Dim strQuery As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            For Each spAdd As SqlParameter In aspParams
                If Not spAdd.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spAdd.ParameterName)
                ' The operator is chosen by the runtime type of Value, not by SqlDbType. A DBNull,
                ' number or Boolean value always uses "=".
                If TypeOf spAdd.Value Is String Then
                    ' For example, "@ContactLastName" with the value "Sm%" becomes
                    ' "[ContactLastName] LIKE @ContactLastName", which matches last names starting
                    ' with "Sm".
                    alstFields.Add("[" & spAdd.ParameterName.Trim("@"c) & "] LIKE " & spAdd.ParameterName)
                Else
                    alstFields.Add("[" & spAdd.ParameterName.Trim("@"c) & "] = " & spAdd.ParameterName)
                End If
            Next

            If alstFields.Count > 0 Then
                ' Mixed parameters combine with AND. For example, "Sm%" plus a CompanyID of 5
                ' gives "[ContactLastName] LIKE @ContactLastName AND [CompanyID] = @CompanyID".
                strQuery = strQuery & " WHERE " & Join(alstFields.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scmCommand As New SqlCommand(strQuery, scConnection)
                    ' The caller's parameter objects join this command's collection, so they
                    ' cannot already belong to another command.
                    scmCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        Using dtReturn As New clsDtxContacts()
                            sdaAdapter.Fill(dtReturn)

                            ' When several rows match, only the first one returned is kept.
                            If dtReturn.Rows.Count > 0 Then
                                drReturn = CType(dtReturn.Rows(0), clsDrxContacts)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return drReturn
    End Function


    '''<summary>
    '''Receive DataRow instance in the database (table: xContacts)
    '''</summary>
    '''<param name="lngContactID">Long parameter</param>
    Friend Shared Function GetDataRow(ByVal lngContactID As Long) As clsDrxContacts
        ' Looks up a single contact by its key and returns Nothing when no row has that ContactID.
        Dim drReturn As clsDrxContacts = Nothing
        Try
            Dim strQuery As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] WHERE [ContactID] = @ContactID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scmCommand As New SqlCommand(strQuery, scConnection)
                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' BigInt.
                    scmCommand.Parameters.AddWithValue("@ContactID", lngContactID)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        Using dtReturn As New clsDtxContacts()
                            sdaAdapter.Fill(dtReturn)

                            If dtReturn.Rows.Count > 0 Then
                                ' The filter is on ContactID, and the first row returned is the
                                ' one kept.
                                drReturn = CType(dtReturn.Rows(0), clsDrxContacts)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        Return drReturn
    End Function


    '''<summary>
    '''Receive DataTable instance in the database (table: xContacts)
    '''</summary>
    Friend Shared Function GetDataTable() As clsDtxContacts
        ' The table is created inside the Using blocks but not disposed here, so the caller owns
        ' it.
        Dim dtReturn As clsDtxContacts
        Try
            Dim strQuery As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scmCommand As New SqlCommand(strQuery, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        ' A query with no rows still returns an empty table, not Nothing.
                        dtReturn = New clsDtxContacts()
                        sdaAdapter.Fill(dtReturn)
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        ' The returned table holds every row and column of xContacts, including the picture data.
        Return dtReturn
    End Function


    '''<summary>
    '''Receive DataTable instance in the database (table: xContacts)
    '''</summary>
    '''<param name="strOrderBy">Sort order</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxContacts
        ' Returns every contact, sorted by the caller's ORDER BY text once that text has passed
        ' the pattern check below.
        Dim dtReturn As clsDtxContacts
        Try
            ' The pattern accepts a comma-separated list of names made of word characters,
            ' brackets and dots, each optionally followed by ASC or DESC in any case. For example,
            ' "[ContactLastName] desc, ContactFirstName" passes, while "ContactLastName,
            ' (ContactID)" and Nothing are rejected.
            If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*[\w\[\]\.]+(\s+(ASC|DESC))?(\s*,\s*[\w\[\]\.]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' This exception is thrown inside the Try, so it reaches the caller wrapped as the
                ' inner exception of the general catch's ApplicationException.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' An ORDER BY column cannot be passed as a SqlParameter, so the checked text is
            ' appended directly. A name that passes the pattern but is not a real column is
            ' reported by the server and then wrapped.
            Dim strQuery As String = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scmCommand As New SqlCommand(strQuery, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        ' The table is created here and returned undisposed, so the caller owns
                        ' it.
                        dtReturn = New clsDtxContacts()
                        sdaAdapter.Fill(dtReturn)
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)
        End Try
        ' An empty table is returned when xContacts has no rows.
        Return dtReturn
    End Function

End Class
