' Writes one row into the iMYOBLogging table through six Insert overloads that share one
' parameterized INSERT statement and one null-to-DBNull mapping for the eight data columns. The
' overloads differ in who owns the connection and who supplies the key. The connection is either a
' new one from ApplicationVariables.gConnectionString, the caller's open connection, or that
' connection with a transaction. The key is either a Guid made here and returned by the Functions,
' or one passed to the Subs. Each failure except a thread abort is rethrown as an
' ApplicationException wrapping the original, and a column change must be repeated in all six
' copies of the SQL and parameter block.
Option Strict On
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' database interface for table iMYOBLogging
''' </summary>
Partial Friend NotInheritable Class clsDbiMYOBLogging

    ' *******************************************************************
    ' insert method
    ' *******************************************************************

    ''' <summary>
    ''' SqlClient insert for primary key: iMYOBLoggingID
    ''' </summary>
    Friend Overloads Shared Function Insert(ByVal dtMYOBLoggingDate As Nullable(Of DateTime), ByVal strMYOBLoggingType As String, ByVal strMYOBLoggingCode As String, ByVal strMYOBLoggingDescription As String, ByVal decMYOBLoggingAmount As Nullable(Of Decimal), ByVal strMYOBLoggingUser As String, ByVal strMYOBLoggingError As String, ByVal strMYOBLoggingReceivedItemID As String) As System.Guid

        Const THIS_METHOD_NAME As String = "clsDbiMYOBLogging.Insert"

        ' Declared outside the Try so the Return after End Try can read it. Because every caught
        ' error is rethrown, that Return is reached only after the insert has run without raising.
        Dim guidiMYOBLoggingID As Guid

        Try

            ' Nine columns map one-to-one onto nine named parameters. SqlClient binds by name, so
            ' the Parameters.Add calls below may come in any order, but every @name here must be
            ' added or the server reports a parameter that was not supplied.
            Dim SQL As String = "INSERT INTO [iMYOBLogging] ([iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID]) VALUES (@iMYOBLoggingID, @MYOBLoggingDate, @MYOBLoggingType, @MYOBLoggingCode, @MYOBLoggingDescription, @MYOBLoggingAmount, @MYOBLoggingUser, @MYOBLoggingError, @MYOBLoggingReceivedItemID)"

            ' The key is generated on the client before the statement runs, so the caller gets it
            ' without reading anything back from the database. NewGuid gives a random value, so
            ' key values carry no insert order.
            guidiMYOBLoggingID = System.Guid.NewGuid

            ' set up connection
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' open connection
                connection.Open()
                ' set up command
                Using cmd As New SqlCommand(SQL, connection)
                    ' set up parameters
                    cmd.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                    ' A Nullable without a value becomes DBNull.Value because ADO.NET sends SQL
                    ' NULL only for DBNull. A parameter whose Value is Nothing is treated as not
                    ' supplied, and the command fails.
                    If Not dtMYOBLoggingDate.HasValue Then
                        cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' The Nullable is boxed as its DateTime. SQL datetime has a narrower range
                        ' than .NET DateTime, so a value such as DateTime.MinValue fails at
                        ' execution and comes back as the wrapped ApplicationException.
                        cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                    End If
                    ' For the string columns only Nothing becomes NULL. A zero-length or
                    ' whitespace string is stored as given, so a caller that wants NULL must pass
                    ' Nothing.
                    If strMYOBLoggingType Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' No Size is set on the NVarChar parameters, so SqlClient sizes each one
                        ' from the value's length. The column's declared length is checked by the
                        ' server, not here.
                        cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                    End If
                    ' Each string parameter is tested on its own, so any mix of NULL and non-NULL
                    ' columns can be written in one row.
                    If strMYOBLoggingCode Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                    End If
                    If strMYOBLoggingDescription Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                    End If
                    ' Amount follows the same rule as the date: no value means NULL, so zero and
                    ' NULL stay distinct. For example, Nothing stores NULL while 0D stores 0.
                    If Not decMYOBLoggingAmount.HasValue Then
                        cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        ' Precision and scale are not set, so SqlClient derives them from the
                        ' value; for example, 12.345 is sent with precision 5 and scale 3. The
                        ' column's own definition then decides rounding or overflow on the server.
                        cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                    End If
                    ' User and error text are bound like the other strings. Nothing here fills in
                    ' a default user or trims the message, so both are sent exactly as passed.
                    If strMYOBLoggingUser Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                    End If
                    If strMYOBLoggingError Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                    End If
                    ' The received-item identifier is bound as NVarChar text rather than as a
                    ' UniqueIdentifier, so the caller's formatting is what the server receives.
                    If strMYOBLoggingReceivedItemID Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                    End If

                    ' execute SQL insert
                    cmd.ExecuteNonQuery()

                End Using

                ' close connection (optional as in 'Using' block)
                connection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' Caught before the general handler so a thread abort propagates as itself instead of
            ' being wrapped as an ApplicationException.
            Throw

        Catch ex As Exception

            ' Any other failure, such as a connection, timeout or constraint error, is wrapped
            ' with the original kept as InnerException and its message appended after the method
            ' and table name. No Guid is returned on this path.
            Throw New ApplicationException("clsDbiMYOBLogging.Insert: Error inserting record to table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        ' The returned key identifies the new row only because the same value was bound to
        ' @iMYOBLoggingID above.
        Return guidiMYOBLoggingID

    End Function

    ''' <summary>
    ''' SqlClient insert for primary key: iMYOBLoggingID
    ''' </summary>
    Friend Overloads Shared Sub Insert(ByVal guidiMYOBLoggingID As Guid, ByVal dtMYOBLoggingDate As Nullable(Of DateTime), ByVal strMYOBLoggingType As String, ByVal strMYOBLoggingCode As String, ByVal strMYOBLoggingDescription As String, ByVal decMYOBLoggingAmount As Nullable(Of Decimal), ByVal strMYOBLoggingUser As String, ByVal strMYOBLoggingError As String, ByVal strMYOBLoggingReceivedItemID As String)

        Const THIS_METHOD_NAME As String = "clsDbiMYOBLogging.Insert"

        ' Works like the Function above, except that the key comes from the caller and nothing is
        ' returned. Where the column is enforced as the key, a value already in the table fails
        ' the insert and surfaces as the wrapped ApplicationException.
        Try

            Dim SQL As String = "INSERT INTO [iMYOBLogging] ([iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID]) VALUES (@iMYOBLoggingID, @MYOBLoggingDate, @MYOBLoggingType, @MYOBLoggingCode, @MYOBLoggingDescription, @MYOBLoggingAmount, @MYOBLoggingUser, @MYOBLoggingError, @MYOBLoggingReceivedItemID)"

            ' set up connection
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' open connection
                connection.Open()
                ' set up command
                Using cmd As New SqlCommand(SQL, connection)
                    ' set up parameters
                    cmd.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                    ' The NULL mapping from here down matches the Function above. A change to one
                    ' column's handling must be copied to all six overloads.
                    If Not dtMYOBLoggingDate.HasValue Then
                        cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' SQL datetime stores time in steps of roughly three milliseconds, coarser
                        ' than .NET ticks, so a date read back may differ slightly from the one
                        ' passed.
                        cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                    End If
                    If strMYOBLoggingType Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                    End If
                    If strMYOBLoggingCode Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                    End If
                    If strMYOBLoggingDescription Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                    End If
                    If Not decMYOBLoggingAmount.HasValue Then
                        cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                    End If
                    If strMYOBLoggingUser Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                    End If
                    If strMYOBLoggingError Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                    End If
                    If strMYOBLoggingReceivedItemID Is Nothing Then
                        cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                    End If

                    ' execute SQL insert
                    cmd.ExecuteNonQuery()

                End Using

                ' close connection (optional as in 'Using' block)
                connection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' Thread aborts pass through unwrapped, as in the generating overload.
            Throw

        Catch ex As Exception

            ' Because this Sub returns nothing, a caller learns of failure only from this
            ' exception. The key it passed in has no row unless the call returned normally.
            Throw New ApplicationException("clsDbiMYOBLogging.Insert: Error inserting record to table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' SqlClient insert for primary key: iMYOBLoggingID
    ''' </summary>
    Friend Overloads Shared Function Insert(ByVal scConnection As SqlConnection, ByVal dtMYOBLoggingDate As Nullable(Of DateTime), ByVal strMYOBLoggingType As String, ByVal strMYOBLoggingCode As String, ByVal strMYOBLoggingDescription As String, ByVal decMYOBLoggingAmount As Nullable(Of Decimal), ByVal strMYOBLoggingUser As String, ByVal strMYOBLoggingError As String, ByVal strMYOBLoggingReceivedItemID As String) As System.Guid

        Const THIS_METHOD_NAME As String = "clsDbiMYOBLogging.Insert"

        Dim guidiMYOBLoggingID As Guid

        ' This overload neither opens, closes nor disposes scConnection: the caller owns it and
        ' must pass it already open, or ExecuteNonQuery throws and reaches the caller wrapped.
        ' Reusing one open connection lets a caller write many rows without opening a connection
        ' for each.
        Try

            Dim SQL As String = "INSERT INTO [iMYOBLogging] ([iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID]) VALUES (@iMYOBLoggingID, @MYOBLoggingDate, @MYOBLoggingType, @MYOBLoggingCode, @MYOBLoggingDescription, @MYOBLoggingAmount, @MYOBLoggingUser, @MYOBLoggingError, @MYOBLoggingReceivedItemID)"

            ' Generated here rather than by the server so the Return below can hand it back
            ' without a follow-up query on the caller's connection.
            guidiMYOBLoggingID = System.Guid.NewGuid

            ' set up command
            Using cmd As New SqlCommand(SQL, scConnection)
                ' set up parameters
                cmd.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                ' No transaction is attached to this command. If the caller's connection has a
                ' pending local transaction, SqlClient refuses to execute the command, and the
                ' transaction-taking overloads must be used instead.
                If Not dtMYOBLoggingDate.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                End If
                ' String columns are typed NVarChar, so non-ASCII text reaches the server as
                ' Unicode.
                If strMYOBLoggingType Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                End If
                If strMYOBLoggingCode Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                End If
                If strMYOBLoggingDescription Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                End If
                If Not decMYOBLoggingAmount.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                End If
                If strMYOBLoggingUser Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                End If
                If strMYOBLoggingError Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                End If
                If strMYOBLoggingReceivedItemID Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                End If

                ' execute SQL insert
                cmd.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' The Using block disposes only the command. On failure scConnection is left open and
            ' in the caller's hands.
            Throw New ApplicationException("clsDbiMYOBLogging.Insert: Error inserting record to table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        ' Reached only when ExecuteNonQuery returned without raising.
        Return guidiMYOBLoggingID

    End Function

    ''' <summary>
    ''' SqlClient insert for primary key: iMYOBLoggingID
    ''' </summary>
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidiMYOBLoggingID As Guid, ByVal dtMYOBLoggingDate As Nullable(Of DateTime), ByVal strMYOBLoggingType As String, ByVal strMYOBLoggingCode As String, ByVal strMYOBLoggingDescription As String, ByVal decMYOBLoggingAmount As Nullable(Of Decimal), ByVal strMYOBLoggingUser As String, ByVal strMYOBLoggingError As String, ByVal strMYOBLoggingReceivedItemID As String)

        Const THIS_METHOD_NAME As String = "clsDbiMYOBLogging.Insert"

        ' Combines a caller-supplied connection with a caller-supplied key. The connection must be
        ' open and the key unused, and neither is checked before the statement runs.
        Try

            Dim SQL As String = "INSERT INTO [iMYOBLogging] ([iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID]) VALUES (@iMYOBLoggingID, @MYOBLoggingDate, @MYOBLoggingType, @MYOBLoggingCode, @MYOBLoggingDescription, @MYOBLoggingAmount, @MYOBLoggingUser, @MYOBLoggingError, @MYOBLoggingReceivedItemID)"

            ' set up command
            Using cmd As New SqlCommand(SQL, scConnection)
                ' set up parameters
                cmd.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                If Not dtMYOBLoggingDate.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                End If
                If strMYOBLoggingType Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                End If
                If strMYOBLoggingCode Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                End If
                If strMYOBLoggingDescription Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                End If
                If Not decMYOBLoggingAmount.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                End If
                If strMYOBLoggingUser Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                End If
                If strMYOBLoggingError Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                End If
                If strMYOBLoggingReceivedItemID Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                End If

                ' execute SQL insert
                cmd.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' Only the command this method created is disposed. The connection is left for the
            ' caller to close whether or not the insert succeeded.
            Throw New ApplicationException("clsDbiMYOBLogging.Insert: Error inserting record to table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' SqlClient insert for primary key: iMYOBLoggingID
    ''' </summary>
    Friend Overloads Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtMYOBLoggingDate As Nullable(Of DateTime), ByVal strMYOBLoggingType As String, ByVal strMYOBLoggingCode As String, ByVal strMYOBLoggingDescription As String, ByVal decMYOBLoggingAmount As Nullable(Of Decimal), ByVal strMYOBLoggingUser As String, ByVal strMYOBLoggingError As String, ByVal strMYOBLoggingReceivedItemID As String) As System.Guid

        Const THIS_METHOD_NAME As String = "clsDbiMYOBLogging.Insert"

        Dim guidiMYOBLoggingID As Guid

        ' Binds the command to stTransaction, which must have been begun on scConnection.
        ' SqlClient rejects a transaction from another connection, and a connection with a pending
        ' transaction rejects a command that lacks one.
        Try

            Dim SQL As String = "INSERT INTO [iMYOBLogging] ([iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID]) VALUES (@iMYOBLoggingID, @MYOBLoggingDate, @MYOBLoggingType, @MYOBLoggingCode, @MYOBLoggingDescription, @MYOBLoggingAmount, @MYOBLoggingUser, @MYOBLoggingError, @MYOBLoggingReceivedItemID)"

            ' The Guid is returned while the row exists only inside the caller's transaction. If
            ' that transaction is rolled back later, the returned key names no row.
            guidiMYOBLoggingID = System.Guid.NewGuid

            ' set up command
            Using cmd As New SqlCommand(SQL, scConnection, stTransaction)
                ' set up parameters
                cmd.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                If Not dtMYOBLoggingDate.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    ' Parameter handling inside a transaction is unchanged. The same NULL rules
                    ' apply, and only the command's transaction binding differs from the
                    ' connection-only overload.
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                End If
                If strMYOBLoggingType Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                End If
                If strMYOBLoggingCode Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                End If
                If strMYOBLoggingDescription Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                End If
                If Not decMYOBLoggingAmount.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                End If
                If strMYOBLoggingUser Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                End If
                If strMYOBLoggingError Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                End If
                If strMYOBLoggingReceivedItemID Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                End If

                ' execute SQL insert
                cmd.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' This method does not roll back stTransaction itself. Deciding whether to commit or
            ' roll back after this exception is left to the caller.
            Throw New ApplicationException("clsDbiMYOBLogging.Insert: Error inserting record to table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return guidiMYOBLoggingID

    End Function

    ''' <summary>
    ''' SqlClient insert for primary key: iMYOBLoggingID
    ''' </summary>
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiMYOBLoggingID As Guid, ByVal dtMYOBLoggingDate As Nullable(Of DateTime), ByVal strMYOBLoggingType As String, ByVal strMYOBLoggingCode As String, ByVal strMYOBLoggingDescription As String, ByVal decMYOBLoggingAmount As Nullable(Of Decimal), ByVal strMYOBLoggingUser As String, ByVal strMYOBLoggingError As String, ByVal strMYOBLoggingReceivedItemID As String)

        Const THIS_METHOD_NAME As String = "clsDbiMYOBLogging.Insert"

        ' All three inputs come from outside: connection, transaction and key. This lets several
        ' rows with keys chosen in advance be written and then committed or rolled back together.
        Try

            Dim SQL As String = "INSERT INTO [iMYOBLogging] ([iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID]) VALUES (@iMYOBLoggingID, @MYOBLoggingDate, @MYOBLoggingType, @MYOBLoggingCode, @MYOBLoggingDescription, @MYOBLoggingAmount, @MYOBLoggingUser, @MYOBLoggingError, @MYOBLoggingReceivedItemID)"

            ' set up command
            Using cmd As New SqlCommand(SQL, scConnection, stTransaction)
                ' set up parameters
                cmd.Parameters.Add("@iMYOBLoggingID", SqlDbType.UniqueIdentifier).Value = guidiMYOBLoggingID
                ' Null handling for each column is the same as in the other five overloads.
                If Not dtMYOBLoggingDate.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingDate", SqlDbType.DateTime).Value = dtMYOBLoggingDate
                End If
                If strMYOBLoggingType Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingType", SqlDbType.NVarChar).Value = strMYOBLoggingType
                End If
                If strMYOBLoggingCode Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingCode", SqlDbType.NVarChar).Value = strMYOBLoggingCode
                End If
                If strMYOBLoggingDescription Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingDescription", SqlDbType.NVarChar).Value = strMYOBLoggingDescription
                End If
                If Not decMYOBLoggingAmount.HasValue Then
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingAmount", SqlDbType.Decimal).Value = decMYOBLoggingAmount
                End If
                If strMYOBLoggingUser Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingUser", SqlDbType.NVarChar).Value = strMYOBLoggingUser
                End If
                If strMYOBLoggingError Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingError", SqlDbType.NVarChar).Value = strMYOBLoggingError
                End If
                If strMYOBLoggingReceivedItemID Is Nothing Then
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@MYOBLoggingReceivedItemID", SqlDbType.NVarChar).Value = strMYOBLoggingReceivedItemID
                End If

                ' execute SQL insert
                cmd.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' Thread aborts pass through as themselves, as in every overload.
            Throw

        Catch ex As Exception

            ' The wrapped exception carries the same message prefix as the other overloads, so the
            ' text alone does not tell which Insert variant failed. The stack trace in the inner
            ' and outer exceptions does.
            Throw New ApplicationException("clsDbiMYOBLogging.Insert: Error inserting record to table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

    End Sub

End Class
