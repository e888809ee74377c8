' Writes rows of the iSaleOrder SQL Server table through parameterized INSERT and UPDATE commands,
' offered in three overload families. The first family opens and disposes its own connection from
' ApplicationVariables.gConnectionString, the second runs on a caller's open connection, and the
' third also enlists the caller's transaction. Inserts either let the database assign the key and
' read it back with SELECT @@Identity on the same connection, or write a caller-supplied
' SaleOrderID. Updates either overwrite all seven data columns of the row matched by SaleOrderID,
' or build the SET list from the names of caller-supplied SqlParameter objects. Every method
' rethrows ThreadAbortException unchanged and wraps any other failure in an ApplicationException
' whose message names the method and table, with the original as InnerException; nothing is
' retried or rolled back here.
Imports System.Threading

Partial Friend NotInheritable Class clsDbiSaleOrder

#Region "Methods"

#Region "INSERT"

#Region "Insert without Connection and Transaction Objects"

    ''' <summary>
    ''' Insert record to table "iSaleOrder". Return new record's autoincremented ID.
    ''' </summary>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <returns>Int64</returns>
    ''' <remarks>Do not specify values for primary key (optionally identity) or fields with default values.</remarks>
    Friend Shared Function Insert(ByVal strSaleOrderNo As String, _
                                  ByVal lngiCustomerCompanyID As Long, _
                                  ByVal dtSaleOrderDate As DateTime, _
                                  ByVal strSaleOrderDeliveryNote As String, _
                                  ByVal strSaleOrderGeneralNote As String, _
                                  ByVal blnSaleOrderIsClosed As Boolean, _
                                  ByVal blnSaleOrderIsInactive As Boolean) As Long

        ' Stays 0 until the identity read succeeds; it is only returned after the Try block
        ' completes, because every failure leaves the method through a throw.
        Dim lngNewID As Long
        Dim strSQL As String

        Try

            ' The column list leaves out SaleOrderID so the database assigns the key. Placeholders
            ' are matched to the Add calls below by name, so each name must be spelled identically
            ' in both places.
            strSQL = "INSERT INTO [iSaleOrder] ([SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive]) VALUES (@SaleOrderNo, @iCustomerCompanyID, @SaleOrderDate, @SaleOrderDeliveryNote, @SaleOrderGeneralNote, @SaleOrderIsClosed, @SaleOrderIsInactive)"

            ' This method owns the connection: it is built from the global connection string, and
            ' End Using disposes it even when an exception skips the explicit Close further down.
            Using cnT As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnT.Open()
                Using cmT As New SqlClient.SqlCommand(strSQL, cnT)
                    With cmT.Parameters
                        ' NVarChar is added without a size, so SqlClient sizes each string
                        ' parameter from the value actually passed.
                        .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                        .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                        ' SqlDbType.DateTime covers a narrower range than .NET DateTime. A value
                        ' such as DateTime.MinValue is rejected when the command executes and
                        ' reaches the caller as the wrapped ApplicationException.
                        .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                        .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                        .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                        ' Bit parameters store True as 1 and False as 0.
                        .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                        .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                    End With
                    ' The affected-row count is ignored. Any server error, such as a constraint
                    ' violation, is thrown here and wrapped by the general catch below.
                    cmT.ExecuteNonQuery()
                End Using
                ' @@Identity is scoped to the session, so it must run on cnT, the same connection
                ' as the insert, and before that connection is closed. It returns the last
                ' identity value generated in this session in any scope.
                Using cmId As New SqlClient.SqlCommand("SELECT @@Identity", cnT)
                    ' For @@Identity, ExecuteScalar returns a Decimal, which CLng converts; a
                    ' result of 42D becomes 42L. If the session generated no identity, the result
                    ' is DBNull, CLng throws InvalidCastException, and the general catch wraps it.
                    lngNewID = CLng(cmId.ExecuteScalar)
                End Using
                ' Explicit close before End Using; disposal would also close the connection, so a
                ' change here does not leak it.
                cnT.Close()
            End Using

        Catch Ex As ThreadAbortException
            ' This clause is checked before the general one, so a thread abort propagates with its
            ' own type instead of being turned into an ApplicationException by the next clause.
            Throw
        Catch Ex As Exception
            ' An inner message "X" becomes: clsDbiSaleOrder.Insert: Error inserting record to
            ' table "iSaleOrder": X. Every Insert overload uses this same prefix, so the message
            ' does not identify which overload failed; the original exception stays available as
            ' InnerException.
            Throw New ApplicationException("clsDbiSaleOrder.Insert: Error inserting record to table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

        ' Reached only when both the insert and the identity read succeeded.
        Return lngNewID

    End Function

    ''' <summary>
    ''' Insert record to table "iSaleOrder", specifying primary key value.
    ''' </summary>
    ''' <param name="lngSaleOrderID">(Int64)</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <remarks>Insert record with primary key value specified. Requires all values to be specified.</remarks>
    Friend Shared Sub Insert(ByVal lngSaleOrderID As Long, _
                             ByVal strSaleOrderNo As String, _
                             ByVal lngiCustomerCompanyID As Long, _
                             ByVal dtSaleOrderDate As DateTime, _
                             ByVal strSaleOrderDeliveryNote As String, _
                             ByVal strSaleOrderGeneralNote As String, _
                             ByVal blnSaleOrderIsClosed As Boolean, _
                             ByVal blnSaleOrderIsInactive As Boolean)

        Dim strSQL As String

        Try

            ' SaleOrderID is written explicitly, so a key that already exists makes the server
            ' reject the row, and that error is wrapped below. If SaleOrderID is an identity
            ' column, SQL Server also refuses explicit values unless IDENTITY_INSERT is on for the
            ' table in this session, and this method opens a fresh session.
            strSQL = "INSERT INTO [iSaleOrder] ([SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive]) VALUES (@SaleOrderID, @SaleOrderNo, @iCustomerCompanyID, @SaleOrderDate, @SaleOrderDeliveryNote, @SaleOrderGeneralNote, @SaleOrderIsClosed, @SaleOrderIsInactive)"

            ' No identity read follows, because the caller already knows the key.
            Using cnT As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnT.Open()
                Using cmT As New SqlClient.SqlCommand(strSQL, cnT)
                    With cmT.Parameters
                        ' BigInt matches the 64-bit Long passed for the key.
                        .Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                        .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                        .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                        .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                        .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                        .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                        .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                        .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                    End With
                    ' Nothing is returned; success is signalled only by the absence of an
                    ' exception.
                    cmT.ExecuteNonQuery()
                End Using
                cnT.Close()
            End Using

        Catch Ex As ThreadAbortException
            ' Keeps thread aborts unwrapped, as in the identity-returning overload.
            Throw
        Catch Ex As Exception
            ' Same message prefix as the other Insert overloads.
            Throw New ApplicationException("clsDbiSaleOrder.Insert: Error inserting record to table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

#End Region

#Region "Insert with SqlClient.SqlConnection Parameter"

    ''' <summary>
    ''' Insert record to table "iSaleOrder". Return new record's autoincremented ID.
    ''' </summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection object</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <returns>Int64</returns>
    ''' <remarks>Do not specify values for primary key (optionally identity) or fields with default values.</remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                  ByVal strSaleOrderNo As String, _
                                  ByVal lngiCustomerCompanyID As Long, _
                                  ByVal dtSaleOrderDate As DateTime, _
                                  ByVal strSaleOrderDeliveryNote As String, _
                                  ByVal strSaleOrderGeneralNote As String, _
                                  ByVal blnSaleOrderIsClosed As Boolean, _
                                  ByVal blnSaleOrderIsInactive As Boolean) As Long

        Dim lngNewID As Long
        Dim strSQL As String

        Try

            ' Same statement as the connection-owning overload; only the connection handling
            ' differs.
            strSQL = "INSERT INTO [iSaleOrder] ([SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive]) VALUES (@SaleOrderNo, @iCustomerCompanyID, @SaleOrderDate, @SaleOrderDeliveryNote, @SaleOrderGeneralNote, @SaleOrderIsClosed, @SaleOrderIsInactive)"

            ' Bound to the caller's connection with no transaction. The caller must have opened it
            ' already. SqlClient refuses to execute a command without its Transaction set while a
            ' local transaction is pending on the connection, so the transaction overload is the
            ' one to use in that case.
            Using cmT As New SqlClient.SqlCommand(strSQL, scConnection)
                With cmT.Parameters
                    .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                    .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                    .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                    .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                    .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                    .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                    .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                End With
                ' Any server error here is wrapped below; the caller's connection stays open,
                ' whether the insert succeeds or fails.
                cmT.ExecuteNonQuery()
            End Using
            ' Reusing scConnection keeps the identity read in the same session as the insert,
            ' which the session-scoped @@Identity requires. The connection is neither closed nor
            ' disposed, because the caller owns it.
            Using cmId As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' Same Decimal-to-Long conversion and DBNull failure as in the connection-owning
                ' overload.
                lngNewID = CLng(cmId.ExecuteScalar)
            End Using

        Catch Ex As ThreadAbortException
            Throw
        Catch Ex As Exception
            ' Wrapping does not close or reset the caller's connection; the caller decides what to
            ' do with it.
            Throw New ApplicationException("clsDbiSaleOrder.Insert: Error inserting record to table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

        ' The new key, read in the caller's session right after the insert.
        Return lngNewID

    End Function

    ''' <summary>
    ''' Insert record to table "iSaleOrder", specifying primary key value.
    ''' </summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection object</param>
    ''' <param name="lngSaleOrderID">(Int64)</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <remarks>Insert record with primary key value specified. Requires all values to be specified.</remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal lngSaleOrderID As Long, _
                             ByVal strSaleOrderNo As String, _
                             ByVal lngiCustomerCompanyID As Long, _
                             ByVal dtSaleOrderDate As DateTime, _
                             ByVal strSaleOrderDeliveryNote As String, _
                             ByVal strSaleOrderGeneralNote As String, _
                             ByVal blnSaleOrderIsClosed As Boolean, _
                             ByVal blnSaleOrderIsInactive As Boolean)

        Dim strSQL As String

        Try

            ' The key is supplied by the caller. Because the connection belongs to the caller, any
            ' session setting the caller applied to it before this call, such as IDENTITY_INSERT,
            ' is still in effect when this statement runs.
            strSQL = "INSERT INTO [iSaleOrder] ([SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive]) VALUES (@SaleOrderID, @SaleOrderNo, @iCustomerCompanyID, @SaleOrderDate, @SaleOrderDeliveryNote, @SaleOrderGeneralNote, @SaleOrderIsClosed, @SaleOrderIsInactive)"

            ' Uses the caller's open connection and leaves it open afterwards.
            Using cmT As New SqlClient.SqlCommand(strSQL, scConnection)
                With cmT.Parameters
                    .Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                    .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                    .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                    .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                    .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                    .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                    .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                    .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                End With
                ' A duplicate key or other server error throws here and is wrapped below.
                cmT.ExecuteNonQuery()
            End Using

        Catch Ex As ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch Ex As Exception
            ' Same message prefix as the other Insert overloads.
            Throw New ApplicationException("clsDbiSaleOrder.Insert: Error inserting record to table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

#End Region

#Region "Insert with SqlClient.SqlConnection and SqlClient.SqlTransaction Parameters"

    ''' <summary>
    ''' Insert record to table "iSaleOrder". Return new record's autoincremented ID.
    ''' </summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection object</param>
    ''' <param name="stTransaction">A SqlClient.SqlTransaction object</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <returns>Int64</returns>
    ''' <remarks>Do not specify values for primary key (optionally identity) or fields with default values.</remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                  ByVal stTransaction As SqlClient.SqlTransaction, _
                                  ByVal strSaleOrderNo As String, _
                                  ByVal lngiCustomerCompanyID As Long, _
                                  ByVal dtSaleOrderDate As DateTime, _
                                  ByVal strSaleOrderDeliveryNote As String, _
                                  ByVal strSaleOrderGeneralNote As String, _
                                  ByVal blnSaleOrderIsClosed As Boolean, _
                                  ByVal blnSaleOrderIsInactive As Boolean) As Long

        Dim lngNewID As Long
        Dim strSQL As String

        Try

            ' Same statement as the other identity-returning inserts.
            strSQL = "INSERT INTO [iSaleOrder] ([SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive]) VALUES (@SaleOrderNo, @iCustomerCompanyID, @SaleOrderDate, @SaleOrderDeliveryNote, @SaleOrderGeneralNote, @SaleOrderIsClosed, @SaleOrderIsInactive)"

            ' Both the connection and the transaction are passed, and SqlClient throws if the
            ' transaction does not belong to that connection. The new row becomes visible to other
            ' sessions only after the caller commits, and a rollback discards it.
            Using cmT As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                With cmT.Parameters
                    .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                    .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                    .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                    .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                    .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                    .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                    .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                End With
                ' A failure here leaves the caller's transaction open; rolling back or committing
                ' stays with the caller.
                cmT.ExecuteNonQuery()
            End Using
            ' The identity read runs inside the same transaction and session as the insert. The
            ' returned key names a row that exists only if the caller later commits.
            Using cmId As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' Same conversion as the other overloads; DBNull makes CLng throw, and the
                ' exception is wrapped below.
                lngNewID = CLng(cmId.ExecuteScalar)
            End Using

        Catch Ex As ThreadAbortException
            Throw
        Catch Ex As Exception
            ' After this wrap the transaction is still pending, and the caller is responsible for
            ' rolling it back.
            Throw New ApplicationException("clsDbiSaleOrder.Insert: Error inserting record to table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

        ' May be returned for a row that the caller's later rollback removes.
        Return lngNewID

    End Function

    ''' <summary>
    ''' Insert record to table "iSaleOrder", specifying primary key value.
    ''' </summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection object</param>
    ''' <param name="stTransaction">A SqlClient.SqlTransaction object</param>
    ''' <param name="lngSaleOrderID">(Int64)</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <remarks>Insert record with primary key value specified. Requires all values to be specified.</remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal lngSaleOrderID As Long, _
                             ByVal strSaleOrderNo As String, _
                             ByVal lngiCustomerCompanyID As Long, _
                             ByVal dtSaleOrderDate As DateTime, _
                             ByVal strSaleOrderDeliveryNote As String, _
                             ByVal strSaleOrderGeneralNote As String, _
                             ByVal blnSaleOrderIsClosed As Boolean, _
                             ByVal blnSaleOrderIsInactive As Boolean)

        Dim strSQL As String

        Try

            ' Explicit key inside the caller's transaction. Duplicate keys and identity-column
            ' rules apply as in the other explicit-key inserts.
            strSQL = "INSERT INTO [iSaleOrder] ([SaleOrderID], [SaleOrderNo], [iCustomerCompanyID], [SaleOrderDate], [SaleOrderDeliveryNote], [SaleOrderGeneralNote], [SaleOrderIsClosed], [SaleOrderIsInactive]) VALUES (@SaleOrderID, @SaleOrderNo, @iCustomerCompanyID, @SaleOrderDate, @SaleOrderDeliveryNote, @SaleOrderGeneralNote, @SaleOrderIsClosed, @SaleOrderIsInactive)"

            ' Enlists the caller's transaction, which must belong to scConnection.
            Using cmT As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                With cmT.Parameters
                    .Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                    .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                    .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                    .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                    .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                    .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                    .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                    .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                End With
                ' Nothing is committed here; the row persists only if the caller commits.
                cmT.ExecuteNonQuery()
            End Using

        Catch Ex As ThreadAbortException
            Throw
        Catch Ex As Exception
            ' The transaction is left pending for the caller to resolve.
            Throw New ApplicationException("clsDbiSaleOrder.Insert: Error inserting record to table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

#End Region

#End Region

#Region "UPDATE"

#Region "Update without Connection and Transaction Objects"

    ''' <summary>
    ''' Update existing record on table "iSaleOrder".
    ''' </summary>
    ''' <param name="lngSaleOrderID">(Int64)</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <remarks>All values must be supplied.</remarks>
    Friend Shared Sub Update(ByVal lngSaleOrderID As Long, _
                             ByVal strSaleOrderNo As String, _
                             ByVal lngiCustomerCompanyID As Long, _
                             ByVal dtSaleOrderDate As DateTime, _
                             ByVal strSaleOrderDeliveryNote As String, _
                             ByVal strSaleOrderGeneralNote As String, _
                             ByVal blnSaleOrderIsClosed As Boolean, _
                             ByVal blnSaleOrderIsInactive As Boolean)

        Dim strSQL As String

        Try

            ' Overwrites all seven data columns of the row whose SaleOrderID matches. A caller
            ' changing a single field must still pass the current values of the other fields, or
            ' they are replaced.
            strSQL = "UPDATE [iSaleOrder] SET [SaleOrderNo] = @SaleOrderNo, [iCustomerCompanyID] = @iCustomerCompanyID, [SaleOrderDate] = @SaleOrderDate, [SaleOrderDeliveryNote] = @SaleOrderDeliveryNote, [SaleOrderGeneralNote] = @SaleOrderGeneralNote, [SaleOrderIsClosed] = @SaleOrderIsClosed, [SaleOrderIsInactive] = @SaleOrderIsInactive WHERE [SaleOrderID] = @SaleOrderID"

            ' Owns its connection, as the connection-less inserts do.
            Using cnT As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnT.Open()
                Using cmT As New SqlClient.SqlCommand(strSQL, cnT)
                    With cmT.Parameters
                        ' The key is used only in the WHERE clause and is never itself changed.
                        .Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                        .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                        .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                        .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                        .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                        .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                        .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                        .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                    End With
                    ' The affected-row count is discarded, so an ID that matches no row updates
                    ' nothing and raises no error.
                    cmT.ExecuteNonQuery()
                End Using
                cnT.Close()
            End Using

        Catch Ex As ThreadAbortException
            Throw
        Catch Ex As Exception
            ' Every Update overload uses the same message prefix.
            Throw New ApplicationException("clsDbiSaleOrder.Update: Error updating record in table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update existing record on table "iSaleOrder".
    ''' </summary>
    ''' <param name="lngSaleOrderID">The primary key value of the record.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter array</param>
    ''' <remarks>Primary key value must be supplied, together with at least one other value to update.</remarks>
    Friend Shared Sub Update(ByVal lngSaleOrderID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Collects one "[Column] = @Column" fragment for each supplied parameter, in the order the
        ' parameters were passed.
        Dim alParamList As New List(Of String)
        Dim strSQL As String

        Try

            ' The parameter names become the column names. For example, a parameter named
            ' @SaleOrderIsClosed contributes "[SaleOrderIsClosed] = @SaleOrderIsClosed".
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' This check is thrown inside the Try, so the general catch wraps it. The caller
                ' then sees the Update prefix, followed by "Parameter name missing leading '@'"
                ' and the parameter name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart removes every leading '@', not just one, and the remainder is used
                ' verbatim between brackets. Each parameter name must therefore equal a column
                ' name after its '@'.
                alParamList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With @SaleOrderNo and @SaleOrderIsClosed, this produces "UPDATE [iSaleOrder] SET
            ' [SaleOrderNo] = @SaleOrderNo, [SaleOrderIsClosed] = @SaleOrderIsClosed WHERE
            ' [SaleOrderID] = @SaleOrderID". An empty array leaves "SET  WHERE", which the server
            ' rejects as a syntax error when the command runs, and the error is wrapped.
            strSQL = "UPDATE [iSaleOrder] SET " & String.Join(", ", alParamList.ToArray) & " WHERE [SaleOrderID] = @SaleOrderID"

            Using cnT As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnT.Open()
                Using cmT As New SqlClient.SqlCommand(strSQL, cnT)
                    ' The method adds the key parameter itself. A caller parameter also named
                    ' @SaleOrderID would put [SaleOrderID] in the SET list and give the collection
                    ' two parameters with that name.
                    cmT.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                    ' The caller's SqlParameter objects are attached to this command's collection
                    ' as given, so their SqlDbType, Size and Value are sent exactly as the caller
                    ' set them.
                    cmT.Parameters.AddRange(aspParams)
                    ' As in the full update, a key that matches no row changes nothing and raises
                    ' no error.
                    cmT.ExecuteNonQuery()
                End Using
                cnT.Close()
            End Using

        Catch Ex As ThreadAbortException
            Throw
        Catch Ex As Exception
            ' Wraps server errors and the missing-'@' check alike.
            Throw New ApplicationException("clsDbiSaleOrder.Update: Error updating record in table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

#End Region

#Region "Update with SqlClient.SqlConnection Parameter"

    ''' <summary>
    ''' Update existing record on table "iSaleOrder".
    ''' </summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection object</param>
    ''' <param name="lngSaleOrderID">(Int64)</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <remarks>All values must be supplied.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal lngSaleOrderID As Long, _
                             ByVal strSaleOrderNo As String, _
                             ByVal lngiCustomerCompanyID As Long, _
                             ByVal dtSaleOrderDate As DateTime, _
                             ByVal strSaleOrderDeliveryNote As String, _
                             ByVal strSaleOrderGeneralNote As String, _
                             ByVal blnSaleOrderIsClosed As Boolean, _
                             ByVal blnSaleOrderIsInactive As Boolean)

        Dim strSQL As String

        Try

            ' Same full overwrite as the connection-owning update, run on the caller's connection.
            strSQL = "UPDATE [iSaleOrder] SET [SaleOrderNo] = @SaleOrderNo, [iCustomerCompanyID] = @iCustomerCompanyID, [SaleOrderDate] = @SaleOrderDate, [SaleOrderDeliveryNote] = @SaleOrderDeliveryNote, [SaleOrderGeneralNote] = @SaleOrderGeneralNote, [SaleOrderIsClosed] = @SaleOrderIsClosed, [SaleOrderIsInactive] = @SaleOrderIsInactive WHERE [SaleOrderID] = @SaleOrderID"

            ' The caller's connection must be open and must have no pending local transaction,
            ' because this command sets no Transaction. The connection is left open afterwards.
            Using cmT As New SqlClient.SqlCommand(strSQL, scConnection)
                With cmT.Parameters
                    .Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                    .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                    .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                    .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                    .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                    .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                    .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                    .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                End With
                ' A missing row is not reported; the row count is discarded.
                cmT.ExecuteNonQuery()
            End Using

        Catch Ex As ThreadAbortException
            Throw
        Catch Ex As Exception
            ' The caller's connection stays open after this wrap.
            Throw New ApplicationException("clsDbiSaleOrder.Update: Error updating record in table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update existing record on table "iSaleOrder".
    ''' </summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection object</param>
    ''' <param name="lngSaleOrderID">The primary key value of the record.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter array</param>
    ''' <remarks>Primary key value must be supplied, together with at least one other value to update.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngSaleOrderID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Builds the SET fragments exactly as the connection-owning partial update does.
        Dim alParamList As New List(Of String)
        Dim strSQL As String

        Try

            ' Each parameter name must start with '@' and, after the '@', equal a column name.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Caught by the general clause below and rewrapped with the Update prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alParamList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' An empty parameter array gives an invalid statement, and the server error is
            ' wrapped.
            strSQL = "UPDATE [iSaleOrder] SET " & String.Join(", ", alParamList.ToArray) & " WHERE [SaleOrderID] = @SaleOrderID"

            ' Runs on the caller's open connection, outside any transaction.
            Using cmT As New SqlClient.SqlCommand(strSQL, scConnection)
                cmT.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                ' The caller's parameter objects join this command's collection with their own
                ' types and values.
                cmT.Parameters.AddRange(aspParams)
                ' A key that matches no row updates nothing without an error.
                cmT.ExecuteNonQuery()
            End Using

        Catch Ex As ThreadAbortException
            Throw
        Catch Ex As Exception
            ' The connection is neither closed nor reset here; it stays with the caller.
            Throw New ApplicationException("clsDbiSaleOrder.Update: Error updating record in table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

#End Region

#Region "Update with SqlClient.SqlConnection and SqlClient.SqlTransaction Parameters"

    ''' <summary>
    ''' Update existing record on table "iSaleOrder".
    ''' </summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection object</param>
    ''' <param name="stTransaction">A SqlClient.SqlTransaction object</param>
    ''' <param name="lngSaleOrderID">(Int64)</param>
    ''' <param name="strSaleOrderNo">(String)</param>
    ''' <param name="lngiCustomerCompanyID">(Int64)</param>
    ''' <param name="dtSaleOrderDate">(DateTime)</param>
    ''' <param name="strSaleOrderDeliveryNote">(String)</param>
    ''' <param name="strSaleOrderGeneralNote">(String)</param>
    ''' <param name="blnSaleOrderIsClosed">(Boolean)</param>
    ''' <param name="blnSaleOrderIsInactive">(Boolean)</param>
    ''' <remarks>All values must be supplied.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal lngSaleOrderID As Long, _
                             ByVal strSaleOrderNo As String, _
                             ByVal lngiCustomerCompanyID As Long, _
                             ByVal dtSaleOrderDate As DateTime, _
                             ByVal strSaleOrderDeliveryNote As String, _
                             ByVal strSaleOrderGeneralNote As String, _
                             ByVal blnSaleOrderIsClosed As Boolean, _
                             ByVal blnSaleOrderIsInactive As Boolean)

        Dim strSQL As String

        Try

            ' Full overwrite of the seven data columns, inside the caller's transaction.
            strSQL = "UPDATE [iSaleOrder] SET [SaleOrderNo] = @SaleOrderNo, [iCustomerCompanyID] = @iCustomerCompanyID, [SaleOrderDate] = @SaleOrderDate, [SaleOrderDeliveryNote] = @SaleOrderDeliveryNote, [SaleOrderGeneralNote] = @SaleOrderGeneralNote, [SaleOrderIsClosed] = @SaleOrderIsClosed, [SaleOrderIsInactive] = @SaleOrderIsInactive WHERE [SaleOrderID] = @SaleOrderID"

            ' The transaction must belong to scConnection. The change becomes visible to other
            ' sessions only after the caller commits, and a rollback undoes it.
            Using cmT As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                With cmT.Parameters
                    .Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
                    .Add("@SaleOrderNo", SqlDbType.NVarChar).Value = strSaleOrderNo
                    .Add("@iCustomerCompanyID", SqlDbType.BigInt).Value = lngiCustomerCompanyID
                    .Add("@SaleOrderDate", SqlDbType.DateTime).Value = dtSaleOrderDate
                    .Add("@SaleOrderDeliveryNote", SqlDbType.NVarChar).Value = strSaleOrderDeliveryNote
                    .Add("@SaleOrderGeneralNote", SqlDbType.NVarChar).Value = strSaleOrderGeneralNote
                    .Add("@SaleOrderIsClosed", SqlDbType.Bit).Value = blnSaleOrderIsClosed
                    .Add("@SaleOrderIsInactive", SqlDbType.Bit).Value = blnSaleOrderIsInactive
                End With
                ' The row count is discarded, so a key that matches nothing still completes
                ' silently inside the transaction.
                cmT.ExecuteNonQuery()
            End Using

        Catch Ex As ThreadAbortException
            ' Thread aborts propagate unwrapped, so the caller's own handling of them still
            ' applies.
            Throw
        Catch Ex As Exception
            ' The transaction is left pending after this wrap; committing or rolling back remains
            ' the caller's job.
            Throw New ApplicationException("clsDbiSaleOrder.Update: Error updating record in table ""iSaleOrder"": " & Ex.Message, Ex)
        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
