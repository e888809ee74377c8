' Writes contact rows to the xContacts table through parameterised SQL, using seven shared
' methods: six Insert overloads in three pairs, plus one Update. The Insert pairs differ in who
' owns the connection. The first pair opens and closes its own connection from gConnectionString,
' the second runs on a connection the caller has already opened, and the third also enlists every
' command in the caller's SqlTransaction. Within each pair, the Function lets the database assign
' the key and reads it back with SELECT @@Identity on the same connection, while the Sub writes a
' caller-supplied ContactID. All methods bind the same sixteen data columns and map a missing
' picture to NULL, and any failure other than a thread abort is rethrown as an
' ApplicationException that wraps the original.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxContacts

    Friend Shared Function Insert(ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture As Byte()) As Long

        ' Stays 0 until the identity read succeeds. Both Catch blocks rethrow, so the final Return
        ' is reached only after a successful insert and read, and callers never receive this
        ' default.
        Dim lngNewID As Long

        Try
            Dim strSQL As String

            ' The column list, the VALUES list and the Parameters.Add calls below must stay in
            ' step. ContactID is left out so that the table supplies it. Values travel only as
            ' parameters, so text such as an apostrophe in a surname is stored literally rather
            ' than changing the statement.
            strSQL = "INSERT INTO [xContacts] ([ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], " & _
                     "[SalutationID], [CompanyID], [DepartmentID], [ContactPicture]) " & _
                     "VALUES (@ContactCode, @ContactPosition, @ContactFirstName, @ContactLastName, @ContactInitials, @ContactPhone1, @ContactPhone2, @ContactMobile, @ContactFax, @ContactEmail, @ContactNote, @ContactIsActive, " & _
                     "@SalutationID, @CompanyID, @DepartmentID, @ContactPicture)"

            ' Using guarantees the connection is disposed even when Open, the insert or the
            ' identity read throws, so an exception never leaves it open.
            Using scInstance As New SqlConnection(gConnectionString)

                With scInstance
                    ' Must come before both commands, because ExecuteNonQuery and ExecuteScalar
                    ' refuse to run on a closed connection.
                    .Open()

                    Using cmInstance As New SqlCommand(strSQL, scInstance)
                        With cmInstance

                            ' SqlClient binds these parameters by name, so their order here does
                            ' not have to match the statement, but every @name in the SQL needs
                            ' exactly one matching Add.
                            With .Parameters
                                ' Strings are sent as NVarChar with no declared size, so the
                                ' provider sizes each parameter from its value. Any length limit
                                ' is the table's, and a rejected value surfaces as a SqlException
                                ' that the Catch below wraps.
                                .Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                                .Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                                .Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                                .Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                                .Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                                .Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                                .Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                                .Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                                .Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                                .Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                                .Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                                ' Bit sends True as 1 and False as 0.
                                .Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                                ' The three IDs are passed exactly as given. A Long of 0 is stored
                                ' as 0 and not as NULL, because only the picture has a
                                ' Nothing-to-NULL mapping.
                                .Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                                .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                                .Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                                ' DBNull.Value is how ADO.NET sends SQL NULL, so a Nothing picture
                                ' is stored as NULL. An empty array is not Nothing, so it is
                                ' stored as a zero-length image instead.
                                If abytContactPicture Is Nothing Then
                                    .Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                                Else
                                    .Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                                End If

                            End With

                            ' The returned row count is not checked, so a failed insert shows up
                            ' only as an exception.
                            .ExecuteNonQuery()

                        End With
                    End Using

                    ' Runs after ExecuteNonQuery on the same open connection because @@Identity
                    ' reports the last identity value generated in this session. Moving it before
                    ' the insert, or onto another connection, would return a different value or
                    ' NULL.
                    Using cmIdentity As New SqlCommand("SELECT @@Identity", scInstance)
                        With cmIdentity
                            ' If the session has generated no identity, ExecuteScalar returns
                            ' DBNull, CLng cannot convert it, and the resulting
                            ' InvalidCastException is wrapped by the general Catch below.
                            lngNewID = CLng(.ExecuteScalar())
                        End With
                    End Using

                    ' Returns the connection to the pool at this point; if an exception skips this
                    ' line, the enclosing Using still disposes the connection.
                    .Close()
                End With

            End Using

        Catch threaDabortEx As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that it is not buried inside an
            ' ApplicationException like every other failure.
            Throw
        Catch exError As Exception
            ' Keeps the original as InnerException and prefixes its text. For example, a
            ' SqlException with message X reaches the caller as an ApplicationException reading
            ' clsDbxContacts.Insert: Error inserting record to table "xContacts": X, so callers
            ' that catch SqlException directly will not see it.
            Throw New ApplicationException("clsDbxContacts.Insert: Error inserting record to table ""xContacts"": " & exError.Message, exError)
        End Try

        Return lngNewID
    End Function

    Friend Shared Sub Insert(ByVal lngContactID As Long, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture As Byte())

        Try
            Dim strSQL As String

            ' ContactID leads both lists here, so @ContactID must be added as well. The remaining
            ' fifteen columns match the generated-key statement one for one.
            strSQL = "INSERT INTO [xContacts] ([ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], " & _
                     "[SalutationID], [CompanyID], [DepartmentID], [ContactPicture]) " & _
                     "VALUES (@ContactID, @ContactCode, @ContactPosition, @ContactFirstName, @ContactLastName, @ContactInitials, @ContactPhone1, @ContactPhone2, @ContactMobile, @ContactFax, @ContactEmail, @ContactNote, @ContactIsActive, " & _
                     "@SalutationID, @CompanyID, @DepartmentID, @ContactPicture)"

            ' A fresh connection is opened per call, so this insert commits on its own and cannot
            ' join any transaction the caller holds.
            Using scInstance As New SqlConnection(gConnectionString)

                With scInstance
                    .Open()

                    Using cmInstance As New SqlCommand(strSQL, scInstance)
                        With cmInstance

                            With .Parameters
                                ' BigInt matches the Long argument. Every other parameter is
                                ' identical to the generated-key overload.
                                .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                                .Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                                .Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                                .Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                                .Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                                .Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                                .Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                                .Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                                .Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                                .Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                                .Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                                .Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                                .Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                                .Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                                .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                                .Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                                If abytContactPicture Is Nothing Then
                                    .Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                                Else
                                    .Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                                End If

                            End With

                            ' Runs in autocommit mode, so once this returns the row is permanent.
                            .ExecuteNonQuery()

                        End With
                    End Using

                    .Close()
                End With

            End Using

        Catch threaDabortEx As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbxContacts.Insert: Error inserting record to table ""xContacts"": " & exError.Message, exError)
        End Try

    End Sub

    ''' <summary>
    ''' Performs a generated-key insert on a connection the caller owns. The caller must have opened
    ''' it and stays responsible for closing it, since nothing here opens, closes or disposes
    ''' scConnection. The connection must have no pending local transaction; in that case use the
    ''' overload that takes stTransaction, because SqlCommand will not run on such a connection
    ''' without one.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture As Byte()) As Long

        Dim lngNewID As Long

        Try
            Dim strSQL As String

            ' This is the same statement as the own-connection generated-key Insert, so keep the
            ' copies identical when columns change.
            strSQL = "INSERT INTO [xContacts] ([ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], " & _
                     "[SalutationID], [CompanyID], [DepartmentID], [ContactPicture]) " & _
                     "VALUES (@ContactCode, @ContactPosition, @ContactFirstName, @ContactLastName, @ContactInitials, @ContactPhone1, @ContactPhone2, @ContactMobile, @ContactFax, @ContactEmail, @ContactNote, @ContactIsActive, " & _
                     "@SalutationID, @CompanyID, @DepartmentID, @ContactPicture)"

            ' Using disposes only the command; the connection it borrows stays open for the
            ' caller.
            Using cmInstance As New SqlCommand(strSQL, scConnection)
                With cmInstance

                    With .Parameters
                        .Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                        .Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                        .Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                        .Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                        .Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                        .Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                        .Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                        .Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                        .Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                        .Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                        .Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                        .Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                        .Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                        .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                        .Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                        If abytContactPicture Is Nothing Then
                            .Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                        Else
                            .Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                        End If

                    End With

                    .ExecuteNonQuery()

                End With
            End Using

            ' Must run on scConnection itself and after the insert, because @@Identity is per
            ' session and a second connection would not see this row's identity.
            Using cmIdentity As New SqlCommand("SELECT @@Identity", scConnection)
                With cmIdentity
                    ' When the caller makes several inserts in a row on one connection, each call
                    ' reads the identity of its own insert, because the read immediately follows
                    ' each ExecuteNonQuery. For example, the first call returns 101 and the second
                    ' returns whatever the table assigned next.
                    lngNewID = CLng(.ExecuteScalar())
                End With
            End Using

        Catch threaDabortEx As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbxContacts.Insert: Error inserting record to table ""xContacts"": " & exError.Message, exError)
        End Try

        Return lngNewID
    End Function

    ''' <summary>
    ''' Writes a caller-keyed contact on the caller's open connection, with no transaction and no
    ''' identity read. Like the other caller-connection overloads, it leaves the connection open
    ''' afterwards.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngContactID As Long, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture As Byte())

        Try
            Dim strSQL As String

            strSQL = "INSERT INTO [xContacts] ([ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], " & _
                     "[SalutationID], [CompanyID], [DepartmentID], [ContactPicture]) " & _
                     "VALUES (@ContactID, @ContactCode, @ContactPosition, @ContactFirstName, @ContactLastName, @ContactInitials, @ContactPhone1, @ContactPhone2, @ContactMobile, @ContactFax, @ContactEmail, @ContactNote, @ContactIsActive, " & _
                     "@SalutationID, @CompanyID, @DepartmentID, @ContactPicture)"

            Using cmInstance As New SqlCommand(strSQL, scConnection)
                With cmInstance

                    With .Parameters
                        ' The explicit key is bound first but, as elsewhere, it is matched by name
                        ' rather than position.
                        .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                        .Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                        .Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                        .Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                        .Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                        .Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                        .Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                        .Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                        .Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                        .Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                        .Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                        .Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                        .Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                        .Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                        .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                        .Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                        If abytContactPicture Is Nothing Then
                            .Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                        Else
                            .Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                        End If

                    End With

                    ' No transaction is involved, so the row commits here. A later failure in the
                    ' caller's own work does not undo it.
                    .ExecuteNonQuery()

                End With
            End Using

        Catch threaDabortEx As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbxContacts.Insert: Error inserting record to table ""xContacts"": " & exError.Message, exError)
        End Try

    End Sub

    ''' <summary>
    ''' Performs a generated-key insert inside the caller's transaction, and both commands are built
    ''' with stTransaction. Nothing here commits or rolls back, so the row becomes permanent only
    ''' when the caller commits. A caller rollback removes the row even though the returned key has
    ''' already been handed out.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture As Byte()) As Long

        Dim lngNewID As Long

        Try
            Dim strSQL As String

            strSQL = "INSERT INTO [xContacts] ([ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], " & _
                     "[SalutationID], [CompanyID], [DepartmentID], [ContactPicture]) " & _
                     "VALUES (@ContactCode, @ContactPosition, @ContactFirstName, @ContactLastName, @ContactInitials, @ContactPhone1, @ContactPhone2, @ContactMobile, @ContactFax, @ContactEmail, @ContactNote, @ContactIsActive, " & _
                     "@SalutationID, @CompanyID, @DepartmentID, @ContactPicture)"

            ' scConnection and stTransaction must belong together, meaning the transaction must
            ' have been started on this same connection.
            Using cmInstance As New SqlCommand(strSQL, scConnection, stTransaction)
                With cmInstance

                    With .Parameters
                        .Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                        .Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                        .Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                        .Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                        .Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                        .Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                        .Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                        .Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                        .Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                        .Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                        .Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                        .Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                        .Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                        .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                        .Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                        If abytContactPicture Is Nothing Then
                            .Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                        Else
                            .Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                        End If

                    End With

                    .ExecuteNonQuery()

                End With
            End Using

            ' Also enlisted in stTransaction; without it, ExecuteScalar would throw
            ' InvalidOperationException on a connection with a pending transaction.
            Using cmIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                With cmIdentity
                    lngNewID = CLng(.ExecuteScalar())
                End With
            End Using

        Catch threaDabortEx As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' A failure here leaves the caller's transaction open. The caller decides on rollback
            ' after catching this ApplicationException.
            Throw New ApplicationException("clsDbxContacts.Insert: Error inserting record to table ""xContacts"": " & exError.Message, exError)
        End Try

        Return lngNewID
    End Function

    ''' <summary>
    ''' Performs a caller-keyed insert inside the caller's transaction. A single command is enough,
    ''' and it carries stTransaction for the same reason as the generated-key form.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngContactID As Long, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture As Byte())

        Try
            Dim strSQL As String

            strSQL = "INSERT INTO [xContacts] ([ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], " & _
                     "[SalutationID], [CompanyID], [DepartmentID], [ContactPicture]) " & _
                     "VALUES (@ContactID, @ContactCode, @ContactPosition, @ContactFirstName, @ContactLastName, @ContactInitials, @ContactPhone1, @ContactPhone2, @ContactMobile, @ContactFax, @ContactEmail, @ContactNote, @ContactIsActive, " & _
                     "@SalutationID, @CompanyID, @DepartmentID, @ContactPicture)"

            Using cmInstance As New SqlCommand(strSQL, scConnection, stTransaction)
                With cmInstance

                    With .Parameters
                        .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                        .Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                        .Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                        .Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                        .Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                        .Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                        .Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                        .Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                        .Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                        .Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                        .Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                        .Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                        .Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                        .Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                        .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                        .Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                        If abytContactPicture Is Nothing Then
                            .Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                        Else
                            .Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                        End If

                    End With

                    ' Whether this row persists depends on the caller's later Commit or Rollback.
                    .ExecuteNonQuery()

                End With
            End Using

        Catch threaDabortEx As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbxContacts.Insert: Error inserting record to table ""xContacts"": " & exError.Message, exError)
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites every data column of the row whose ContactID equals lngContactID, using a
    ''' connection it opens itself. There is no partial update: each argument replaces the stored
    ''' value, so a caller changing one field must pass the current values of all the others.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngContactID As Long, ByVal strContactCode As String, ByVal strContactPosition As String, ByVal strContactFirstName As String, ByVal strContactLastName As String, ByVal strContactInitials As String, ByVal strContactPhone1 As String, ByVal strContactPhone2 As String, ByVal strContactMobile As String, ByVal strContactFax As String, ByVal strContactEmail As String, ByVal strContactNote As String, ByVal blnContactIsActive As Boolean, ByVal lngSalutationID As Long, ByVal lngCompanyID As Long, ByVal lngDepartmentID As Long, ByVal abytContactPicture As Byte())

        Try
            Dim strSQL As String

            ' ContactID appears only in the WHERE clause, so the key itself is never changed by
            ' this method.
            strSQL = "UPDATE [xContacts] SET [ContactCode] = @ContactCode, [ContactPosition] = @ContactPosition, [ContactFirstName] = @ContactFirstName, [ContactLastName] = @ContactLastName, [ContactInitials] = @ContactInitials, " & _
                     "[ContactPhone1] = @ContactPhone1, [ContactPhone2] = @ContactPhone2, [ContactMobile] = @ContactMobile, [ContactFax] = @ContactFax, [ContactEmail] = @ContactEmail, [ContactNote] = @ContactNote, [ContactIsActive] = @ContactIsActive, " & _
                     "[SalutationID] = @SalutationID, [CompanyID] = @CompanyID, [DepartmentID] = @DepartmentID, [ContactPicture] = @ContactPicture " & _
                     "WHERE [ContactID] = @ContactID"

            ' Like the first Insert, this opens its own connection per call, so the update commits
            ' on its own and cannot join a caller's transaction.
            Using scInstance As New SqlConnection(gConnectionString)

                With scInstance
                    .Open()

                    Using cmInstance As New SqlCommand(strSQL, scInstance)
                        With cmInstance

                            With .Parameters
                                .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                                .Add("@ContactCode", SqlDbType.NVarChar).Value = strContactCode
                                .Add("@ContactPosition", SqlDbType.NVarChar).Value = strContactPosition
                                .Add("@ContactFirstName", SqlDbType.NVarChar).Value = strContactFirstName
                                .Add("@ContactLastName", SqlDbType.NVarChar).Value = strContactLastName
                                .Add("@ContactInitials", SqlDbType.NVarChar).Value = strContactInitials
                                .Add("@ContactPhone1", SqlDbType.NVarChar).Value = strContactPhone1
                                .Add("@ContactPhone2", SqlDbType.NVarChar).Value = strContactPhone2
                                .Add("@ContactMobile", SqlDbType.NVarChar).Value = strContactMobile
                                .Add("@ContactFax", SqlDbType.NVarChar).Value = strContactFax
                                .Add("@ContactEmail", SqlDbType.NVarChar).Value = strContactEmail
                                .Add("@ContactNote", SqlDbType.NVarChar).Value = strContactNote
                                .Add("@ContactIsActive", SqlDbType.Bit).Value = blnContactIsActive
                                .Add("@SalutationID", SqlDbType.BigInt).Value = lngSalutationID
                                .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
                                .Add("@DepartmentID", SqlDbType.BigInt).Value = lngDepartmentID
                                ' Because of this mapping, an update always rewrites the picture.
                                ' For example, passing Nothing for a contact that had a picture
                                ' sets ContactPicture to NULL and clears it, so keeping the stored
                                ' picture means passing its bytes again.
                                If abytContactPicture Is Nothing Then
                                    .Add("@ContactPicture", SqlDbType.Image).Value = DBNull.Value
                                Else
                                    .Add("@ContactPicture", SqlDbType.Image).Value = abytContactPicture
                                End If

                            End With

                            ' The affected-row count is discarded, so an unmatched lngContactID
                            ' updates zero rows and returns without error.
                            .ExecuteNonQuery()

                        End With
                    End Using

                    .Close()
                End With

            End Using

        Catch threaDabortEx As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The message names Update rather than the Insert text used elsewhere, so logs can
            ' tell the two operations apart.
            Throw New ApplicationException("clsDbxContacts.Update: Error updating record in table ""xContacts"": " & exError.Message, exError)
        End Try

    End Sub

End Class
