' Writes one row per call into the iInventoryCheckOut table through ADO.NET SqlClient. Five Insert
' overloads differ in who owns the connection, whether a transaction is attached, and whether the
' caller supplies the InventoryCheckOutID key. All of them bind the same fourteen data columns as
' typed parameters and send an empty Boolean? or Date? as SQL NULL. The three Function overloads
' leave the key out and read it back with SELECT @@Identity on the same connection right after the
' insert. Failures other than thread aborts surface as an ApplicationException that holds the
' original as its inner exception.
Option Explicit On
Option Strict On
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryCheckOut

    '*******************************************************************
    '* Class: clsDbiInventoryCheckOut (data interface class)
    '* Table: iInventoryCheckOut
    '*
    '* Created 5/28/2012 3:57:56 PM
    '*******************************************************************

#Region " CodeWriterPro Annotation "

    '/* CodeWriterPro Template Annotation
    '   Requested research file: C:\Program Files\CodeWriterPro\Data\ProgrammingLanguages\VisualBasic\VBAdoNetDataLayer.ini
    '   Language generation selected: VisualBasic\VBAdoNetDataLayer
    '   Language generation description: VB.NET Data Modification Methods (Insert/Update/Delete) for ADO.NET SqlClient
    '   Table selected for generation: iInventoryCheckOut
    '   Generated: 5/28/2012 3:57:57 PM
    '*/

#End Region

#Region " INSERT methods "
    ''' <summary>
    ''' Insert a record
    ''' </summary>
    ''' <returns>The new Id</returns>
    ''' <remarks>Creates its own connection</remarks>
    ''' <history>
    '''  Created 5/28/2012 3:57:56 PM
    ''' </history>
    Friend Shared Function Insert(lngInventoryItemTrackingID As Long, dtInventoryCheckOutDate As Date, strInventoryCheckOutSiteName As String, strInventoryCheckOutLocationName As String, intInventoryCheckOutQuantity As Int32, strInventoryCheckOutNote As String, strInventoryCheckOutFirstName As String, strInventoryCheckOutLastName As String, strInventoryCheckOutJobNo As String, dtInventoryCheckOutDueDate As Date, strInventoryCheckOutUserName As String, blnInventoryCheckOutIsReturn As Boolean?, dtInventoryCheckOutReturnDate As Date?, blnInventoryCheckOutIsRemain As Boolean?) As Int64
        ' Opening the connection happens inside this Try as well, so a bad connection string or an
        ' unreachable server reaches the same wrapping handler as a failed insert.
        Try
            ' The column list and the VALUES list must stay in the same order, because SQL Server
            ' pairs them by position and not by parameter name. InventoryCheckOutID is absent
            ' here, so this row gets its key from the table and the key is read back after the
            ' insert.
            Const strSql As String = "INSERT INTO [iInventoryCheckOut] ([InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain]) VALUES (@InventoryItemTrackingID, @InventoryCheckOutDate, @InventoryCheckOutSiteName, @InventoryCheckOutLocationName, @InventoryCheckOutQuantity, @InventoryCheckOutNote, @InventoryCheckOutFirstName, @InventoryCheckOutLastName, @InventoryCheckOutJobNo, @InventoryCheckOutDueDate, @InventoryCheckOutUserName, @InventoryCheckOutIsReturn, @InventoryCheckOutReturnDate, @InventoryCheckOutIsRemain)"

            ' Each call opens a new connection from the shared connection string. The Using
            ' disposes it even when an exception is thrown, so no connection is left open on
            ' failure.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' Each parameter gets an explicit SqlDbType, so SqlClient converts the .NET
                    ' value to that type instead of inferring one. A Long goes out as BigInt and
                    ' an Int32 as Int.
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    ' SqlDbType.DateTime cannot hold Date.MinValue, which is the default of an
                    ' unset Date. Passing an unassigned Date here or as the due date makes the
                    ' command fail with an out-of-range error, which then arrives wrapped.
                    scCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
                    ' No size is given for the NVarChar parameters, so SqlClient sizes each one
                    ' from the actual string. Unlike the three nullable columns below, strings get
                    ' no Nothing check, so a Nothing string leaves its parameter without a value
                    ' and SqlClient rejects the command. Callers must pass a real string, possibly
                    ' empty, for every text column.
                    scCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
                    scCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
                    ' The quantity goes through unchecked, so zero or a negative count is stored
                    ' unless the table itself rejects it.
                    scCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
                    scCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
                    scCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
                    scCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
                    scCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
                    scCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
                    scCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName
                    ' Boxing an empty Boolean? gives Nothing, and SqlClient does not send a
                    ' parameter whose Value is Nothing. DBNull.Value is therefore assigned
                    ' explicitly so the column receives SQL NULL and the statement still finds its
                    ' @InventoryCheckOutIsReturn.
                    If Not blnInventoryCheckOutIsReturn.HasValue Then
                        scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        ' Assigning a Boolean? that has a value boxes its inner Boolean, which
                        ' SqlClient sends as bit 1 for True and 0 for False.
                        scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
                    End If
                    ' The same empty-to-DBNull rule applies to the return date. A checkout that
                    ' has not come back can store NULL here instead of a placeholder date.
                    If Not dtInventoryCheckOutReturnDate.HasValue Then
                        scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
                    End If
                    If Not blnInventoryCheckOutIsRemain.HasValue Then
                        scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
                    End If

                    ' The affected-row count is ignored. A key, foreign-key or NOT NULL violation
                    ' raises a SqlException that the handler below wraps.
                    scCommand.ExecuteNonQuery()

                End Using

                ' This second command must use the same open connection as the insert, because
                ' @@Identity reports the last identity value generated in that connection's
                ' session. For example, if the insert produced key 1207, this query returns 1207
                ' as long as no other insert ran on the connection in between.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity is a numeric SQL type, so ExecuteScalar returns a Decimal and
                    ' CLng narrows it, turning 1207D into 1207L. Assigning to the function name
                    ' sets the return value. If the session has produced no identity value, the
                    ' result is DBNull, CLng throws InvalidCastException, and the caller receives
                    ' that as a wrapped ApplicationException.
                    Insert = CLng(scCommand.ExecuteScalar())
                End Using
                ' Closes the connection only on the success path. When an exception escapes,
                ' disposal at End Using closes it instead.
                scConnection.Close()
            End Using

        Catch tex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown with Throw, which keeps its stack trace, so it is
            ' not turned into an ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' The message names the method and table and appends the original message. The
            ' original exception stays attached as InnerException, so callers can still inspect a
            ' SqlException number.
            Throw New ApplicationException("clsDbiInventoryCheckOut.Insert: Error inserting record to table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Insert a record
    ''' </summary>
    ''' <remarks>Creates its own connection</remarks>
    ''' <history>
    '''  Created 5/28/2012 3:57:56 PM
    ''' </history>
    Friend Shared Sub Insert(lngInventoryCheckOutID As Long, lngInventoryItemTrackingID As Long, dtInventoryCheckOutDate As Date, strInventoryCheckOutSiteName As String, strInventoryCheckOutLocationName As String, intInventoryCheckOutQuantity As Int32, strInventoryCheckOutNote As String, strInventoryCheckOutFirstName As String, strInventoryCheckOutLastName As String, strInventoryCheckOutJobNo As String, dtInventoryCheckOutDueDate As Date, strInventoryCheckOutUserName As String, blnInventoryCheckOutIsReturn As Boolean?, dtInventoryCheckOutReturnDate As Date?, blnInventoryCheckOutIsRemain As Boolean?)
        ' This overload follows the same connection and error flow as the first one, but the
        ' caller chooses the row key, so nothing is read back afterward.
        Try

            ' InventoryCheckOutID is the first column here, so the caller's value becomes the row
            ' key. If that key already exists or the table refuses explicit key values, the
            ' statement fails and the failure comes back wrapped.
            Const strSql As String = "INSERT INTO [iInventoryCheckOut] ([InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain]) VALUES (@InventoryCheckOutID, @InventoryItemTrackingID, @InventoryCheckOutDate, @InventoryCheckOutSiteName, @InventoryCheckOutLocationName, @InventoryCheckOutQuantity, @InventoryCheckOutNote, @InventoryCheckOutFirstName, @InventoryCheckOutLastName, @InventoryCheckOutJobNo, @InventoryCheckOutDueDate, @InventoryCheckOutUserName, @InventoryCheckOutIsReturn, @InventoryCheckOutReturnDate, @InventoryCheckOutIsRemain)"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' The key is bound as BigInt to match the Long argument. Every other parameter
                    ' is bound exactly as in the key-returning overload.
                    scCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
                    scCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
                    scCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
                    scCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
                    scCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
                    scCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
                    scCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
                    scCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
                    scCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
                    scCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName
                    If Not blnInventoryCheckOutIsReturn.HasValue Then
                        scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
                    End If
                    If Not dtInventoryCheckOutReturnDate.HasValue Then
                        scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
                    End If
                    If Not blnInventoryCheckOutIsRemain.HasValue Then
                        scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
                    End If

                    ' No identity query follows, so the only record of the new key is the value
                    ' the caller passed in.
                    scCommand.ExecuteNonQuery()

                End Using

                ' On failure, disposal at End Using closes the connection instead of this line.
                scConnection.Close()
            End Using

        Catch tex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All five overloads use the same message text, so the message alone does not show
            ' which overload failed. The inner exception and stack trace do.
            Throw New ApplicationException("clsDbiInventoryCheckOut.Insert: Error inserting record to table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Insert a record
    ''' </summary>
    ''' <returns>The new Id</returns>
    ''' <remarks>Uses a supplied connection</remarks>
    ''' <history>
    '''  Created 5/28/2012 3:57:56 PM
    ''' </history>
    Friend Shared Function Insert(scConnection As SqlConnection, lngInventoryItemTrackingID As Long, dtInventoryCheckOutDate As Date, strInventoryCheckOutSiteName As String, strInventoryCheckOutLocationName As String, intInventoryCheckOutQuantity As Int32, strInventoryCheckOutNote As String, strInventoryCheckOutFirstName As String, strInventoryCheckOutLastName As String, strInventoryCheckOutJobNo As String, dtInventoryCheckOutDueDate As Date, strInventoryCheckOutUserName As String, blnInventoryCheckOutIsReturn As Boolean?, dtInventoryCheckOutReturnDate As Date?, blnInventoryCheckOutIsRemain As Boolean?) As Int64
        ' The caller owns scConnection, which must already be open. This method never opens,
        ' closes or disposes it and disposes only the two commands it creates, so the connection
        ' stays usable afterward, even after a failure.
        Try

            Const strSql As String = "INSERT INTO [iInventoryCheckOut] ([InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain]) VALUES (@InventoryItemTrackingID, @InventoryCheckOutDate, @InventoryCheckOutSiteName, @InventoryCheckOutLocationName, @InventoryCheckOutQuantity, @InventoryCheckOutNote, @InventoryCheckOutFirstName, @InventoryCheckOutLastName, @InventoryCheckOutJobNo, @InventoryCheckOutDueDate, @InventoryCheckOutUserName, @InventoryCheckOutIsReturn, @InventoryCheckOutReturnDate, @InventoryCheckOutIsRemain)"

            ' This command has no transaction attached. If the caller has begun a SqlTransaction
            ' on this connection, SqlClient refuses to run it, so such callers must use the
            ' overload that takes the transaction.
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
                scCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
                scCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
                scCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
                scCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
                scCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
                scCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
                scCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
                scCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
                scCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName
                If Not blnInventoryCheckOutIsReturn.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
                End If
                If Not dtInventoryCheckOutReturnDate.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
                End If
                If Not blnInventoryCheckOutIsRemain.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
                End If

                scCommand.ExecuteNonQuery()

            End Using

            ' The insert and this query run back to back on the caller's connection, so @@Identity
            ' reflects the row just written. Anything else the caller runs on the connection after
            ' this method returns does not affect the value already returned.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                ' The narrowing and the DBNull case work exactly as in the first overload: a
                ' Decimal such as 58D becomes 58L.
                Insert = CLng(scCommand.ExecuteScalar())
            End Using

        Catch tex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.Insert: Error inserting record to table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Insert a record
    ''' </summary>
    ''' <remarks>Uses a supplied connection</remarks>
    ''' <history>
    '''  Created 5/28/2012 3:57:56 PM
    ''' </history>
    Friend Shared Sub Insert(scConnection As SqlConnection, lngInventoryCheckOutID As Long, lngInventoryItemTrackingID As Long, dtInventoryCheckOutDate As Date, strInventoryCheckOutSiteName As String, strInventoryCheckOutLocationName As String, intInventoryCheckOutQuantity As Int32, strInventoryCheckOutNote As String, strInventoryCheckOutFirstName As String, strInventoryCheckOutLastName As String, strInventoryCheckOutJobNo As String, dtInventoryCheckOutDueDate As Date, strInventoryCheckOutUserName As String, blnInventoryCheckOutIsReturn As Boolean?, dtInventoryCheckOutReturnDate As Date?, blnInventoryCheckOutIsRemain As Boolean?)
        ' This overload combines a caller-owned, already open connection with a caller-supplied
        ' key. It returns nothing and leaves the connection open for the caller.
        Try

            Const strSql As String = "INSERT INTO [iInventoryCheckOut] ([InventoryCheckOutID], [InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain]) VALUES (@InventoryCheckOutID, @InventoryItemTrackingID, @InventoryCheckOutDate, @InventoryCheckOutSiteName, @InventoryCheckOutLocationName, @InventoryCheckOutQuantity, @InventoryCheckOutNote, @InventoryCheckOutFirstName, @InventoryCheckOutLastName, @InventoryCheckOutJobNo, @InventoryCheckOutDueDate, @InventoryCheckOutUserName, @InventoryCheckOutIsReturn, @InventoryCheckOutReturnDate, @InventoryCheckOutIsRemain)"

            ' Like the other overload that takes only a connection, this command carries no
            ' transaction, so it cannot run while a transaction is pending on scConnection.
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The explicit key is bound first, matching its position in the column list above.
                scCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
                scCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
                scCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
                scCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
                scCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
                scCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
                scCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
                scCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
                scCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
                scCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName
                If Not blnInventoryCheckOutIsReturn.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
                End If
                If Not dtInventoryCheckOutReturnDate.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
                End If
                If Not blnInventoryCheckOutIsRemain.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
                End If

                ' After this succeeds the row exists with the key the caller chose. There is no
                ' read-back, so a key adjusted by the database would go unnoticed here.
                scCommand.ExecuteNonQuery()

            End Using

        Catch tex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.Insert: Error inserting record to table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Insert a record
    ''' </summary>
    ''' <returns>The new Id</returns>
    ''' <remarks>Uses a supplied connection/transaction</remarks>
    ''' <history>
    '''  Created 5/28/2012 3:57:56 PM
    ''' </history>
    Friend Shared Function Insert(scConnection As SqlConnection, stTransaction As SqlTransaction, lngInventoryItemTrackingID As Long, dtInventoryCheckOutDate As Date, strInventoryCheckOutSiteName As String, strInventoryCheckOutLocationName As String, intInventoryCheckOutQuantity As Int32, strInventoryCheckOutNote As String, strInventoryCheckOutFirstName As String, strInventoryCheckOutLastName As String, strInventoryCheckOutJobNo As String, dtInventoryCheckOutDueDate As Date, strInventoryCheckOutUserName As String, blnInventoryCheckOutIsReturn As Boolean?, dtInventoryCheckOutReturnDate As Date?, blnInventoryCheckOutIsRemain As Boolean?) As Int64
        ' Both commands here carry stTransaction, so the insert and the identity read belong to
        ' the caller's transaction. Commit and rollback stay with the caller, and if the caller
        ' rolls back, the key this method returned names a row that no longer exists.
        Try

            Const strSql As String = "INSERT INTO [iInventoryCheckOut] ([InventoryItemTrackingID], [InventoryCheckOutDate], [InventoryCheckOutSiteName], [InventoryCheckOutLocationName], [InventoryCheckOutQuantity], [InventoryCheckOutNote], [InventoryCheckOutFirstName], [InventoryCheckOutLastName], [InventoryCheckOutJobNo], [InventoryCheckOutDueDate], [InventoryCheckOutUserName], [InventoryCheckOutIsReturn], [InventoryCheckOutReturnDate], [InventoryCheckOutIsRemain]) VALUES (@InventoryItemTrackingID, @InventoryCheckOutDate, @InventoryCheckOutSiteName, @InventoryCheckOutLocationName, @InventoryCheckOutQuantity, @InventoryCheckOutNote, @InventoryCheckOutFirstName, @InventoryCheckOutLastName, @InventoryCheckOutJobNo, @InventoryCheckOutDueDate, @InventoryCheckOutUserName, @InventoryCheckOutIsReturn, @InventoryCheckOutReturnDate, @InventoryCheckOutIsRemain)"

            ' stTransaction must have been started on scConnection and must still be active;
            ' otherwise SqlClient throws before anything runs. A Nothing transaction is accepted
            ' only when no transaction is pending on the connection.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
                scCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
                scCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
                scCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
                scCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
                scCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
                scCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
                scCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
                scCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
                scCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName
                If Not blnInventoryCheckOutIsReturn.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
                End If
                If Not dtInventoryCheckOutReturnDate.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
                End If
                If Not blnInventoryCheckOutIsRemain.HasValue Then
                    scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
                End If

                ' Until the caller commits, the new row is visible only within this transaction,
                ' subject to the isolation level the caller chose.
                scCommand.ExecuteNonQuery()

            End Using

            ' The identity query needs the transaction as well, because SqlClient rejects any
            ' command on a connection with a pending transaction unless that transaction is
            ' attached.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The value comes from the same session as the insert inside the transaction, so
                ' an insert that produced key 311 returns 311L even before the caller commits.
                Insert = CLng(scCommand.ExecuteScalar())
            End Using

        Catch tex As System.Threading.ThreadAbortException
            ' Rethrowing leaves the caller's transaction untouched, and so does the wrapping
            ' handler below, so after any failure the caller still decides whether to roll back.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.Insert: Error inserting record to table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
