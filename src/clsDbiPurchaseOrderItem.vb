' Writes rows of the iPurchaseOrderItem SQL Server table through ADO.NET, with six Insert
' overloads and one Update. The Insert overloads differ in two ways. The first is whether the
' caller supplies PurchaseOrderItemID (the Subs) or the database generates it and the Function
' reads it back with SELECT @@Identity. The second is whether the method opens its own connection
' from ApplicationVariables.gConnectionString, uses a caller's open connection, or uses that
' connection plus a transaction. Every nullable argument left as Nothing is sent as DBNull so the
' column stores NULL. Any failure other than a thread abort is rethrown as an ApplicationException
' that names the method and table and keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

#Region "Methods: Database"

#Region "Insert(ByVal, ...)"

    ''' <summary>
    ''' Inserts a row into the "iPurchaseOrderItem" table. Returns the new record's identity value.
    ''' </summary>
    ''' <returns>Long</returns>
    Friend Shared Function Insert(
                            ByVal lngPurchaseOrderID As Long, _
                            ByVal intPurchaseOrderItemQty As Int32, _
                            ByVal lngItemID As Long, _
                            ByVal intPurchaseOrderItemReceivedQty As Int32, _
                            ByVal dtPurchaseOrderItemModified As DateTime?, _
                            ByVal decPurchaseOrderCost As Decimal?, _
                            ByVal decInventoryID As Decimal?, _
                            ByVal strPurchaseOrderItemComment As String) As Long

        'maphack=="reserved": don't touch any of the "maphack" comments!

        Try

            '1) create a command object
            Dim strSQL As String = "INSERT INTO [iPurchaseOrderItem] ([PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]) VALUES (@PurchaseOrderID, @PurchaseOrderItemQty, @ItemID, @PurchaseOrderItemReceivedQty, @PurchaseOrderItemModified, @PurchaseOrderCost, @InventoryID, @PurchaseOrderItemComment)"

            '2) create a connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' The connection is opened once and kept open for both the INSERT and the identity
                ' query below. @@Identity is tracked per session, so reading it on this same
                ' connection is what ties the returned number to the row just inserted. Open
                ' failures, such as an unreachable server, land in the generic Catch and are
                ' reported like insert errors.
                scConnection.Open()

                '3) add parameters and values
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The four required columns are bound directly with explicit SQL types: Long
                    ' maps to BigInt and Int32 to Int. Only the nullable arguments below need a
                    ' Nothing check.
                    scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                    scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = intPurchaseOrderItemQty
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = intPurchaseOrderItemReceivedQty
                    ' A Nothing DateTime? must be sent as DBNull.Value. ADO.NET treats a parameter
                    ' whose Value is Nothing as not supplied and the statement fails, whereas
                    ' DBNull writes SQL NULL into the column.
                    If dtPurchaseOrderItemModified Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' Boxing a DateTime? that has a value yields the plain DateTime, which
                        ' SqlDbType.DateTime accepts; values outside the SQL datetime range are
                        ' rejected when the command runs.
                        scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                    End If
                    ' Cost is optional, so Nothing becomes NULL. No precision or scale is set on
                    ' the Decimal parameter, so both are taken from the value itself.
                    If decPurchaseOrderCost Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                    End If
                    ' InventoryID follows the same Nothing-to-NULL rule and is bound as Decimal
                    ' rather than BigInt, matching its Decimal? argument.
                    If decInventoryID Is Nothing Then
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If
                    ' Only Nothing becomes NULL; an empty String is not Nothing and is stored as
                    ' an empty NVarChar value. No size is given, so the parameter length follows
                    ' the string's length.
                    If strPurchaseOrderItemComment Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                    End If

                    ' The affected-row count is discarded. A constraint or foreign-key violation
                    ' raises a SqlException instead, which the Catch below wraps, and the identity
                    ' query is then never run.
                    scCommand.ExecuteNonQuery()

                End Using

                '4) create a command object
                '5) get the new record's identity value
                Dim lngNewID As Long
                ' The INSERT command has finished and been disposed, but the connection stays
                ' open. This second command therefore runs in the same session, and @@Identity
                ' returns the last identity value generated there.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)

                    ' ExecuteScalar returns the value as Object; @@Identity is numeric, so a
                    ' Decimal comes back and CType narrows it to Long (for example, 1042D becomes
                    ' 1042). If no identity was generated the result is DBNull and the cast
                    ' throws, which is reported as an insert error.
                    lngNewID = CType(scCommand.ExecuteScalar(), Long)

                End Using

                ' The enclosing Using also disposes the connection on every exit path, including
                ' exceptions, so the connection is released even when this line is not reached.
                scConnection.Close()

                ' Returning inside the Using block still runs the connection's disposal before
                ' control leaves the method.
                Return lngNewID

            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not turned into an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped this way, including Open, parameter binding, the
            ' INSERT and the identity cast. The method and table name are prefixed to the original
            ' message, and the original exception is kept as InnerException for callers that need
            ' the SqlException details.
            Throw (New ApplicationException(("clsDbiPurchaseOrderItem.Insert: Error inserting record to table ""iPurchaseOrderItem"": " & ex.Message), ex))
        End Try

    End Function

    ''' <summary>
    ''' Inserts a row into the "iPurchaseOrderItem" table.
    ''' </summary>
    Friend Shared Sub Insert(
                            ByVal lngPurchaseOrderItemID As Long, _
                            ByVal lngPurchaseOrderID As Long, _
                            ByVal intPurchaseOrderItemQty As Int32, _
                            ByVal lngItemID As Long, _
                            ByVal intPurchaseOrderItemReceivedQty As Int32, _
                            ByVal dtPurchaseOrderItemModified As DateTime?, _
                            ByVal decPurchaseOrderCost As Decimal?, _
                            ByVal decInventoryID As Decimal?, _
                            ByVal strPurchaseOrderItemComment As String)

        'maphack=="reserved": don't touch any of the "maphack" comments!

        Try

            '1) create a command object
            Dim strSQL As String = "INSERT INTO [iPurchaseOrderItem] ([PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]) VALUES (@PurchaseOrderItemID, @PurchaseOrderID, @PurchaseOrderItemQty, @ItemID, @PurchaseOrderItemReceivedQty, @PurchaseOrderItemModified, @PurchaseOrderCost, @InventoryID, @PurchaseOrderItemComment)"

            '2) create a connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' This overload writes the key supplied by the caller, so it needs no identity
                ' query and uses the connection only for the single INSERT.
                scConnection.Open()

                '3) add parameters and values
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The caller's value goes straight into PurchaseOrderItemID. If that column is
                    ' an identity column, SQL Server accepts an explicit value only while
                    ' IDENTITY_INSERT is ON for the table in the same session, and this method
                    ' does not switch it on. A key that already exists fails with a violation that
                    ' is wrapped below.
                    scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                    scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                    ' The bindings and NULL rules match the identity-returning overload and must
                    ' stay in step with the column list in the SQL text. A name used in the SQL
                    ' but not added here makes the statement fail at run time.
                    scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = intPurchaseOrderItemQty
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = intPurchaseOrderItemReceivedQty
                    If dtPurchaseOrderItemModified Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                    End If
                    If decPurchaseOrderCost Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                    End If
                    If decInventoryID Is Nothing Then
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If
                    If strPurchaseOrderItemComment Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                    End If

                    ' Nothing is returned; a successful call means the row exists under exactly
                    ' the key the caller passed.
                    scCommand.ExecuteNonQuery()

                End Using

                ' Closing here is followed by disposal at End Using. On an exception only the
                ' disposal runs, which still frees the connection.
                scConnection.Close()


            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, as in the other overloads.
            Throw
        Catch ex As Exception
            ' This uses the same message prefix as the other Insert overloads, so the message text
            ' alone does not show which overload failed.
            Throw (New ApplicationException(("clsDbiPurchaseOrderItem.Insert: Error inserting record to table ""iPurchaseOrderItem"": " & ex.Message), ex))
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a row into the "iPurchaseOrderItem" table using a connection. Returns the new record's identity value.
    ''' </summary>
    ''' <returns>Long</returns>
    Friend Shared Function Insert(
                            ByVal scConnection As SqlConnection, _
                            ByVal lngPurchaseOrderID As Long, _
                            ByVal intPurchaseOrderItemQty As Int32, _
                            ByVal lngItemID As Long, _
                            ByVal intPurchaseOrderItemReceivedQty As Int32, _
                            ByVal dtPurchaseOrderItemModified As DateTime?, _
                            ByVal decPurchaseOrderCost As Decimal?, _
                            ByVal decInventoryID As Decimal?, _
                            ByVal strPurchaseOrderItemComment As String) As Long

        'maphack=="reserved": don't touch any of the "maphack" comments!

        Try

            '1) create a command object
            Dim strSQL As String = "INSERT INTO [iPurchaseOrderItem] ([PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]) VALUES (@PurchaseOrderID, @PurchaseOrderItemQty, @ItemID, @PurchaseOrderItemReceivedQty, @PurchaseOrderItemModified, @PurchaseOrderCost, @InventoryID, @PurchaseOrderItemComment)"

            '2) create a command object
            '3) add parameters and values
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' The caller owns scConnection: it must already be Open, and this method neither
                ' opens, closes nor disposes it, since the Using blocks cover only the commands.
                ' If the connection has a pending local transaction, ADO.NET refuses a command
                ' created without that transaction, so the transaction overload must be used in
                ' that case.
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = intPurchaseOrderItemQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = intPurchaseOrderItemReceivedQty
                If dtPurchaseOrderItemModified Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                End If
                If decPurchaseOrderCost Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                End If
                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                If strPurchaseOrderItemComment Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                End If

                ' On failure the caller's connection is left open for the caller to handle. The
                ' INSERT is a single statement, so a failed call adds no row.
                scCommand.ExecuteNonQuery()

            End Using

            '4) create a command object
            '5) get the new record's identity value
            Dim lngNewID As Long
            ' This runs on the caller's connection right after the INSERT. Because @@Identity is
            ' per session, earlier statements the caller ran on this connection do not matter once
            ' this INSERT has generated a new value.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)

                ' The Decimal-to-Long conversion is the same as in the first overload; DBNull,
                ' meaning no identity was generated, fails the cast and is wrapped as an insert
                ' error.
                lngNewID = CType(scCommand.ExecuteScalar(), Long)

            End Using

            ' The connection goes back to the caller still open, so further commands can reuse it.
            Return lngNewID

        Catch ex1 As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as-is, not wrapped.
            Throw
        Catch ex As Exception
            ' All other errors are wrapped; the caller's connection state is left unchanged.
            Throw (New ApplicationException(("clsDbiPurchaseOrderItem.Insert: Error inserting record to table ""iPurchaseOrderItem"": " & ex.Message), ex))
        End Try

    End Function

    ''' <summary>
    ''' Inserts a row into the "iPurchaseOrderItem" table using a connection.
    ''' </summary>
    Friend Shared Sub Insert(
                            ByVal scConnection As SqlConnection, _
                            ByVal lngPurchaseOrderItemID As Long, _
                            ByVal lngPurchaseOrderID As Long, _
                            ByVal intPurchaseOrderItemQty As Int32, _
                            ByVal lngItemID As Long, _
                            ByVal intPurchaseOrderItemReceivedQty As Int32, _
                            ByVal dtPurchaseOrderItemModified As DateTime?, _
                            ByVal decPurchaseOrderCost As Decimal?, _
                            ByVal decInventoryID As Decimal?, _
                            ByVal strPurchaseOrderItemComment As String)

        'maphack=="reserved": don't touch any of the "maphack" comments!

        Try

            '1) create a command object
            Dim strSQL As String = "INSERT INTO [iPurchaseOrderItem] ([PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]) VALUES (@PurchaseOrderItemID, @PurchaseOrderID, @PurchaseOrderItemQty, @ItemID, @PurchaseOrderItemReceivedQty, @PurchaseOrderItemModified, @PurchaseOrderCost, @InventoryID, @PurchaseOrderItemComment)"

            '2) create a command object
            '3) add parameters and values
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' This overload takes a caller-supplied key on a caller-owned open connection. No
                ' identity is read, and the connection is neither opened nor closed here.
                scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = intPurchaseOrderItemQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = intPurchaseOrderItemReceivedQty
                If dtPurchaseOrderItemModified Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                End If
                If decPurchaseOrderCost Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                End If
                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                If strPurchaseOrderItemComment Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                End If

                ' The row count is not checked. A duplicate key or a missing parent row raises a
                ' SqlException that is wrapped below.
                scCommand.ExecuteNonQuery()

            End Using


        Catch ex1 As System.Threading.ThreadAbortException
            ' Thread aborts propagate unchanged.
            Throw
        Catch ex As Exception
            ' The original exception stays available as InnerException.
            Throw (New ApplicationException(("clsDbiPurchaseOrderItem.Insert: Error inserting record to table ""iPurchaseOrderItem"": " & ex.Message), ex))
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a row into the "iPurchaseOrderItem" table using a connection and transaction. Returns the new record's identity value.
    ''' </summary>
    ''' <returns>Long</returns>
    Friend Shared Function Insert(
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal lngPurchaseOrderID As Long, _
                            ByVal intPurchaseOrderItemQty As Int32, _
                            ByVal lngItemID As Long, _
                            ByVal intPurchaseOrderItemReceivedQty As Int32, _
                            ByVal dtPurchaseOrderItemModified As DateTime?, _
                            ByVal decPurchaseOrderCost As Decimal?, _
                            ByVal decInventoryID As Decimal?, _
                            ByVal strPurchaseOrderItemComment As String) As Long

        'maphack=="reserved": don't touch any of the "maphack" comments!

        Try

            '1) create a command object
            Dim strSQL As String = "INSERT INTO [iPurchaseOrderItem] ([PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]) VALUES (@PurchaseOrderID, @PurchaseOrderItemQty, @ItemID, @PurchaseOrderItemReceivedQty, @PurchaseOrderItemModified, @PurchaseOrderCost, @InventoryID, @PurchaseOrderItemComment)"

            '2) create a command object
            '3) add parameters and values
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Both commands are created with stTransaction, which must belong to scConnection.
                ' ADO.NET rejects a command whose transaction comes from another connection or has
                ' already been committed or rolled back. The insert becomes permanent only when
                ' the caller commits.
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = intPurchaseOrderItemQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = intPurchaseOrderItemReceivedQty
                If dtPurchaseOrderItemModified Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                End If
                If decPurchaseOrderCost Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                End If
                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                If strPurchaseOrderItemComment Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                End If

                ' If this fails, the transaction is left as it is for the caller to roll back;
                ' this method never commits or rolls back.
                scCommand.ExecuteNonQuery()

            End Using

            '4) create a command object
            '5) get the new record's identity value
            Dim lngNewID As Long
            ' The identity query is also enlisted in the transaction, as ADO.NET requires for
            ' every command on a connection with a pending local transaction.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                ' The identity value is consumed even if the caller later rolls back, because SQL
                ' Server does not reuse identity values after a rollback. The number returned may
                ' therefore never appear in the table.
                lngNewID = CType(scCommand.ExecuteScalar(), Long)

            End Using

            ' The connection and transaction stay open and uncommitted for the caller.
            Return lngNewID

        Catch ex1 As System.Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw
        Catch ex As Exception
            ' The wrapped exception leaves the transaction unresolved, so the caller's handler
            ' decides between rollback and retry.
            Throw (New ApplicationException(("clsDbiPurchaseOrderItem.Insert: Error inserting record to table ""iPurchaseOrderItem"": " & ex.Message), ex))
        End Try

    End Function

    ''' <summary>
    ''' Inserts a row into the "iPurchaseOrderItem" table using a connection and transaction.
    ''' </summary>
    Friend Shared Sub Insert(
                            ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal lngPurchaseOrderItemID As Long, _
                            ByVal lngPurchaseOrderID As Long, _
                            ByVal intPurchaseOrderItemQty As Int32, _
                            ByVal lngItemID As Long, _
                            ByVal intPurchaseOrderItemReceivedQty As Int32, _
                            ByVal dtPurchaseOrderItemModified As DateTime?, _
                            ByVal decPurchaseOrderCost As Decimal?, _
                            ByVal decInventoryID As Decimal?, _
                            ByVal strPurchaseOrderItemComment As String)

        'maphack=="reserved": don't touch any of the "maphack" comments!

        Try

            '1) create a command object
            Dim strSQL As String = "INSERT INTO [iPurchaseOrderItem] ([PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]) VALUES (@PurchaseOrderItemID, @PurchaseOrderID, @PurchaseOrderItemQty, @ItemID, @PurchaseOrderItemReceivedQty, @PurchaseOrderItemModified, @PurchaseOrderCost, @InventoryID, @PurchaseOrderItemComment)"

            '2) create a command object
            '3) add parameters and values
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' This overload takes a caller-supplied key inside the caller's transaction; the
                ' row becomes permanent only when the caller commits.
                scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = intPurchaseOrderItemQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = intPurchaseOrderItemReceivedQty
                If dtPurchaseOrderItemModified Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                End If
                If decPurchaseOrderCost Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                End If
                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                If strPurchaseOrderItemComment Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                End If

                ' A duplicate key or invalid reference raises a SqlException here, and the
                ' transaction is left for the caller to roll back.
                scCommand.ExecuteNonQuery()

            End Using


        Catch ex1 As System.Threading.ThreadAbortException
            ' Thread aborts propagate unchanged.
            Throw
        Catch ex As Exception
            ' The same wrapping is applied as in every Insert overload.
            Throw (New ApplicationException(("clsDbiPurchaseOrderItem.Insert: Error inserting record to table ""iPurchaseOrderItem"": " & ex.Message), ex))
        End Try

    End Sub

#End Region 'Insert(ByVal, ...)

#Region "Update(ByVal, ...)"

    ''' <summary>
    ''' Updates a row in the "iPurchaseOrderItem" table.
    ''' </summary>
    Friend Shared Sub Update(
                            ByVal lngPurchaseOrderItemID As Long, _
                            ByVal lngPurchaseOrderID As Long, _
                            ByVal intPurchaseOrderItemQty As Int32, _
                            ByVal lngItemID As Long, _
                            ByVal intPurchaseOrderItemReceivedQty As Int32, _
                            ByVal dtPurchaseOrderItemModified As DateTime?, _
                            ByVal decPurchaseOrderCost As Decimal?, _
                            ByVal decInventoryID As Decimal?, _
                            ByVal strPurchaseOrderItemComment As String)

        'maphack=="reserved": don't touch any of the "maphack" comments!

        Try

            '1) create a command object
            Dim strSQL As String = "UPDATE [iPurchaseOrderItem] SET [PurchaseOrderID] = @PurchaseOrderID, [PurchaseOrderItemQty] = @PurchaseOrderItemQty, [ItemID] = @ItemID, [PurchaseOrderItemReceivedQty] = @PurchaseOrderItemReceivedQty, [PurchaseOrderItemModified] = @PurchaseOrderItemModified, [PurchaseOrderCost] = @PurchaseOrderCost, [InventoryID] = @InventoryID, [PurchaseOrderItemComment] = @PurchaseOrderItemComment WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            '2) create a connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Update opens its own connection from the shared connection string and accepts no
                ' connection or transaction, so it cannot take part in a caller's transaction.
                scConnection.Open()

                '3) add parameters and values
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' PurchaseOrderItemID appears only in the WHERE clause to pick the row, so the
                    ' key itself is never changed.
                    scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                    ' Every other column is overwritten, so the caller must pass the full current
                    ' row. A Nothing argument clears that column to NULL rather than leaving it
                    ' unchanged.
                    scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                    scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = intPurchaseOrderItemQty
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = intPurchaseOrderItemReceivedQty
                    If dtPurchaseOrderItemModified Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                    End If
                    If decPurchaseOrderCost Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                    End If
                    If decInventoryID Is Nothing Then
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If
                    If strPurchaseOrderItemComment Is Nothing Then
                        scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                    End If

                    ' The affected-row count is ignored. If no row has the given
                    ' PurchaseOrderItemID, zero rows change and the method returns normally
                    ' without any error.
                    scCommand.ExecuteNonQuery()

                End Using

                ' End Using disposes the connection on every path, including exceptions.
                scConnection.Close()

            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged.
            Throw
        Catch ex As Exception
            ' The message names Update rather than Insert, and the original exception is kept as
            ' InnerException.
            Throw (New ApplicationException(("clsDbiPurchaseOrderItem.Update: Error updating record in table ""iPurchaseOrderItem"": " & ex.Message), ex))
        End Try

    End Sub

#End Region 'Update(ByVal, ...)

#End Region 'Methods: Database

End Class
