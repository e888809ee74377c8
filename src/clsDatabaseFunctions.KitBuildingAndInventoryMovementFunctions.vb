' Data-access helpers for kits and stock movements. They read stock levels and inventory ids with
' inline SQL readers, and build kits by checking every component's stock before deducting
' components and adding to the kit's own stock. They also append history rows (new POs, jobs,
' items, check-outs, check-ins, removals, receipts, moves) through typed dataset/adapter pairs.
' The globals gConnectionString, gInventoryID and gLocationID are shared state: BuildKit and
' RetrieveInventoryID overwrite the last two, so callers that read them afterwards see the most
' recent lookup. Each insert adds one row, calls Update, then Commit, and reports success as a
' Boolean. Each dataset getter logs failures and returns whatever was filled.
Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Strings


Partial Public Class clsDatabaseFunctions

#Region "Methods"

    ''' <summary>
    ''' Returns the in-stock quantity of one inventory row. A missing row, a failed query and a real
    ''' stock of zero all give 0, so callers such as BuildKit cannot tell them apart. Any exception,
    ''' including a failed cast of the column to Integer, is caught and leaves the last value
    ''' assigned, which is 0 if no row was read.
    ''' </summary>
    Public Shared Function ItemCheckQty(ByVal lngInventoryID As Long) As Integer

        Dim intQty As Integer = 0

        Try
            ' The id is a Long, so the concatenated text is plain digits; the WHERE picks the row
            ' by its InventoryID key.
            Dim strSQL As String = "SELECT InventoryInStockQty FROM iInventory WHERE(InventoryID = " & lngInventoryID & ")"

            Using objConnection As New SqlConnection(gConnectionString)

                Dim objCommand As New SqlCommand(strSQL, objConnection)
                objConnection.Open()

                Dim dtrReader As SqlDataReader
                dtrReader = objCommand.ExecuteReader()

                ' If several rows came back, each overwrites intQty, so the last one read wins.
                While dtrReader.Read()
                    intQty = dtrReader(0)
                End While

                dtrReader.Close()

            End Using

        Catch ex As Exception
            ' Do nothing.
        End Try
        ' Returned after the Using block, so the connection is already disposed whether the query
        ' worked or not.
        Return intQty
    End Function

    ''' <summary>
    ''' Looks up the inventory row for an item at a given location. It returns 0 when there is no
    ''' match or the query fails. BuildKit calls it right after InventoryInsert to learn the id of
    ''' the row it just created.
    ''' </summary>
    Public Shared Function InventoryGetID(ByVal lngItemID As Long, ByVal lngLocation As Long) As Long

        Dim lngInventoryID As Long = 0

        Try
            Dim strSQL As String = "SELECT InventoryID FROM iInventory WHERE (ItemID = " & lngItemID & ") AND (LocationID = " & lngLocation & ")"
            Using objConnection As New SqlConnection(gConnectionString)

                Dim objCommand As New SqlCommand(strSQL, objConnection)
                objConnection.Open()

                Dim dtrReader As SqlDataReader
                dtrReader = objCommand.ExecuteReader()

                While dtrReader.Read()
                    ' Same last-row-wins rule as ItemCheckQty if an item has several rows at one
                    ' location.
                    lngInventoryID = dtrReader(0)
                End While

                dtrReader.Close()

            End Using

        Catch ex As Exception
            ' Do nothing.
        End Try
        Return lngInventoryID
    End Function

    ''' <summary>
    ''' Builds intQty kits of item lngItemID and returns a message for the user. It runs a first
    ''' pass over the kit's component list, checking that each component has at least its per-kit
    ''' quantity times intQty in stock. Only if every component passes does a second pass deduct the
    ''' components, after which the kit's own stock is raised by intQty. There is no Try here, so
    ''' exceptions from the database or the late-bound arithmetic reach the caller.
    ''' </summary>
    Public Shared Function BuildKit(ByVal lngInventoryID As Long, ByVal lngItemID As Long, ByVal intQty As Long) As String
        ' Starts True, so a kit with no component rows passes the check and is built without
        ' deducting anything.
        Dim blnEnough As Boolean = True
        Dim intKitQty As Integer
        Dim lngKitID As Long = 0
        Dim lngNewInvID As Long
        ' Stays empty only if an exception escapes first; both normal outcomes overwrite it.
        Dim strMessage As String = ""

        Dim strSQL As String = "SELECT ItemID, AssemblyKitItemQuantity AS Qty FROM iAssemblyKitItem WHERE(AssemblyKitID = " & lngItemID & ")"


        ' With no existing inventory row for the kit, one is created at the current gLocationID
        ' with zero quantities and gets a tracking record. This happens before the stock check, so
        ' the new row remains even when the build is refused.
        If lngInventoryID = 0 Then

            Call InventoryInsert(lngItemID, 0, 0, 0, 0, 0, gLocationID)
            ' Also overwrites the global gInventoryID with the new row's id, which is then copied
            ' into lngNewInvID below.
            gInventoryID = InventoryGetID(lngItemID, gLocationID)
            Call clsGeneralMethods.InsertInventoryItemTracking(gInventoryID, False, False, False, False, "", 1, 1, "", 0, 0)

            lngNewInvID = gInventoryID
        Else
            lngNewInvID = lngInventoryID
        End If

        ' While this reader is open it holds its connection, so RetrieveInventoryID and
        ' ItemCheckQty inside the loop each open their own connection.
        Using objConnection As New SqlConnection(gConnectionString)

            Dim objCommand As New SqlCommand(strSQL, objConnection)
            objConnection.Open()

            Dim dtrReader As SqlDataReader
            dtrReader = objCommand.ExecuteReader()

            While dtrReader.Read()
                ' Maps the component's item id to one inventory row. It may show the location
                ' picker when the item is stocked at several places, and returns 0 when none is
                ' found. ItemCheckQty(0) then gives 0, so the component fails the check.
                lngKitID = RetrieveInventoryID(dtrReader(0))
                ' Example: a component needed 3 per kit, building 2 kits, needs 6. With 5 in
                ' stock, 6 > 5, so the build is refused and nothing is deducted.
                If (dtrReader(1) * intQty) > ItemCheckQty(lngKitID) Then
                    blnEnough = False
                    strMessage = "Not enough item to build " & intQty & " kit(s)."
                    ' Stops at the first short component; the message names the requested count,
                    ' not which component was short.
                    Exit While
                End If
            End While

            dtrReader.Close()

        End Using

        ' Same query as strSQL. The list is read again because the first reader was closed and may
        ' have stopped early.
        Dim strSQL1 As String = "SELECT ItemID, AssemblyKitItemQuantity AS Qty FROM iAssemblyKitItem WHERE(AssemblyKitID = " & lngItemID & ")"


        ' Deduction runs only when every component passed the first pass.
        If blnEnough Then
            Using objConnection As New SqlConnection(gConnectionString)

                Dim objCommand As New SqlCommand(strSQL1, objConnection)
                objConnection.Open()

                Dim dtrReader As SqlDataReader
                dtrReader = objCommand.ExecuteReader()

                While dtrReader.Read()
                    ' The lookup is repeated per component here, so an item stocked at several
                    ' locations prompts for a location a second time.
                    lngKitID = RetrieveInventoryID(dtrReader(0))
                    ' Uses a fresh stock read rather than a value from the first pass. Example:
                    ' stock 10, 3 per kit, 2 kits gives 10 − 6 = 4.
                    intKitQty = ItemCheckQty(lngKitID) - (dtrReader(1) * intQty)

                    ' Writes the new quantity to the inventory row, then mirrors it into that
                    ' row's tracking record so both hold the same figure.
                    Call InventoryInStockQtyUpdate(lngKitID, intKitQty)
                    Call InventoryItemTrackingUpdateQuantity(InventoryItemTrackingGetIDByInventoryID(lngKitID), intKitQty)
                End While

                dtrReader.Close()

            End Using

            ' The kit's stock is read now, after the components were updated. Example: 7 kits on
            ' hand plus 2 built gives 9.
            intKitQty = ItemCheckQty(lngNewInvID) + intQty

            Call InventoryInStockQtyUpdate(lngNewInvID, intKitQty)
            Call InventoryItemTrackingUpdateQuantity(InventoryItemTrackingGetIDByInventoryID(lngNewInvID), intKitQty)

            ' Replaces any earlier text; reached only on the successful path.
            strMessage = intQty & " kit(s) was built."
        End If

        Return strMessage
    End Function

    ''' <summary>
    ''' Turns an item id into one inventory id by listing that item's stock locations. No rows
    ''' returns 0. One row stores its InventoryID and LocationID in the globals and returns the id.
    ''' With more rows it clears gInventoryID and shows a modal picker; the result is whatever
    ''' gInventoryID holds after the dialog closes, and 0 if it is still 0. Only the single-row case
    ''' updates gLocationID.
    ''' </summary>
    Private Shared Function RetrieveInventoryID(ByVal lngItemID As Long) As Long
        Dim dstLocations As DataSet
        Dim frmLocation As frmLocationSelect
        Dim strItemNumber As String = clsDbiItem.GetItemNumber(lngItemID)
        ' Despite its name this holds the item number text, which is passed to GetLocations as its
        ' argument.
        Dim strSQL As String = strItemNumber.ToString


        dstLocations = clsDbiInventory.GetLocations(strSQL)
        If dstLocations.Tables(0).Rows.Count = 0 Then
            Return 0
        ElseIf dstLocations.Tables(0).Rows.Count = 1 Then
            gInventoryID = dstLocations.Tables(0).Rows(0)("InventoryID")
            gLocationID = dstLocations.Tables(0).Rows(0)("LocationID")
            Return gInventoryID
        ElseIf dstLocations.Tables(0).Rows.Count > 1 Then
            ' Reset so that closing the picker without choosing leaves 0, which is then returned.
            gInventoryID = 0
            frmLocation = New frmLocationSelect(strItemNumber)
            frmLocation.ShowDialog()
            If gInventoryID = 0 Then
                Return 0
            Else
                Return gInventoryID
            End If
        End If
    End Function

#End Region

#Region "Reporting"

    ''' <summary>
    ''' Fills the purchase-order report dataset for one PO id. On failure the error is logged with
    ''' the machine name and the dataset is still returned, empty or partly filled, so callers get
    ''' an object rather than Nothing.
    ''' </summary>
    Public Shared Function ReportPurchaseOrderGetDataset(ByVal longPurchaseOrderID As Long) As System.Data.DataSet
        Dim objDataset As New CyrofenInventory.vwReportPurchaseOrderDataSet
        Dim objTableAdapter As New CyrofenInventory.vwReportPurchaseOrderDataAdapter

        Try
            objTableAdapter.Fill(objDataset, longPurchaseOrderID)
        Catch objException As Exception
            clsDbxLoggingError.Insert(Now, objException.Message, "ReportPurchaseOrderGetDataset: ", g_strMachine)
        End Try

        Return objDataset
    End Function
#End Region


#Region "New Inventory Items"


    ''' <summary>
    ''' Records one line of a new purchase order. Like the other inserts below, it adds a single row
    ''' to an in-memory typed table, writes it with the adapter's Update, then commits. Commit is
    ''' reached only when Update did not throw. Any exception is logged, shows a message box and
    ''' returns False.
    ''' </summary>
    Public Shared Function InventoryNewPOItemInsert(ByVal NewPOItemDate As Date, _
                                                       ByVal NewPOItemUserName As String, ByVal NewPONo As String, _
                                                       ByVal ItemNo As String, _
                                                       ByVal Qty As Integer) As Boolean

        ' Defaults to False and is set True only after Commit succeeds.
        Dim blnInsertInventoryNewPOItem As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryNewPOItemDataSet
        Dim ta As New CyrofenInventory.iInventoryNewPOItemDataAdapter

        Try
            ' The generated Add...Row method takes columns by position, so the argument order must
            ' match the table's column order or values land in the wrong columns.
            ds.iInventoryNewPOItem.AddiInventoryNewPOItemRow(NewPOItemDate, _
                                                       NewPOItemUserName, NewPONo, _
                                                       ItemNo, _
                                                       Qty
                                                           )
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryNewPOItem = True
        Catch objException As Exception
            blnInsertInventoryNewPOItem = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryNewPOItemInsert " & "", g_strMachine)
            MsgBox("InventoryNewPOItemInsert: " & "")
        Finally
            ' Runs on both paths, releasing the dataset and the transaction object whether or not
            ' the insert succeeded.
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryNewPOItem
    End Function


    ''' <summary>
    ''' Returns the new-PO line rows for one PO number; on failure it logs and returns the dataset
    ''' as filled so far.
    ''' </summary>
    Public Shared Function InventoryNewPOItemDatasetByPONo(ByVal strPONo As String) As System.Data.DataSet
        Dim objDataset As New CyrofenInventory.vwInventoryNewPOItemByPONoDataSet
        Dim objTableAdapter As New CyrofenInventory.vwInventoryNewPOItemByPONoDataAdapter

        Try
            objTableAdapter.Fill(objDataset, strPONo)
        Catch objException As Exception
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryNewPOItemDatasetByPONo " & "", g_strMachine)
        End Try

        Return objDataset
    End Function


    ''' <summary>
    ''' Records the header of a new purchase order (placed and required dates, ship-to) using the
    ''' same add, Update, Commit pattern as InventoryNewPOItemInsert.
    ''' </summary>
    Public Shared Function InventoryNewPOInsert( _
                            ByVal NewPODate As Date, _
                            ByVal NewPOUserName As String, _
                            ByVal NewPONo As String, _
                            ByVal DatePlaced As Date, _
                            ByVal DateRequired As Date, _
                            ByVal ShipTo As String) As Boolean

        Dim blnInsertInventoryNewPO As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryNewPODataSet
        Dim ta As New CyrofenInventory.iInventoryNewPODataAdapter

        Try
            ds.iInventoryNewPO.AddiInventoryNewPORow(NewPODate, _
                                                        NewPOUserName, NewPONo, _
                                                        DatePlaced, _
                                                        DateRequired, _
                                                        ShipTo
                                                           )
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryNewPO = True
        Catch objException As Exception
            blnInsertInventoryNewPO = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryNewPOInsert " & "", g_strMachine)
            MsgBox("InventoryNewPOInsert: " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryNewPO
    End Function

    'iInventoryNewJob

    Public Shared Function InventoryNewJobInsert( _
                            ByVal NewJobDate As Date, _
                            ByVal NewJobUsername As String, _
                            ByVal NewJobNo As String, _
                            ByVal NewJobSite As String, _
                            ByVal NewJobLocation As String, _
                            ByVal NewJobStartDate As String, _
                            ByVal NewJobFinishDate As String) As Boolean

        ' Records a new job header. Unlike the PO header, the start and finish dates arrive as
        ' strings and are stored as given.
        Dim blnInsertInventoryNewJob As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryNewJobDataSet
        Dim ta As New CyrofenInventory.iInventoryNewJobDataAdapter

        Try
            ds.iInventoryNewJob.AddiInventoryNewJobRow(NewJobDate, _
                                                        NewJobUsername, NewJobNo, _
                                                        NewJobSite, _
                                                        NewJobLocation, _
                                                        NewJobStartDate, _
                                                        NewJobFinishDate
                                                           )
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryNewJob = True
        Catch objException As Exception
            blnInsertInventoryNewJob = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryNewJobInsert " & "", g_strMachine)
            MsgBox("InventoryNewJobInsert: " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryNewJob
    End Function

    ''' <summary>
    ''' Records one item line of a new job against a job number; the job number is a string, not an
    ''' id.
    ''' </summary>
    Public Shared Function InventoryNewJobItemInsert(ByVal NewJobItemDate As Date, _
                                                       ByVal NewJobItemUserName As String, ByVal NewJobNo As String, _
                                                       ByVal ItemNo As String, ByVal Qty As Integer) As Boolean

        Dim blnInsertInventoryNewJobItem As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryNewJobItemDataSet
        Dim ta As New CyrofenInventory.iInventoryNewJobItemDataAdapter

        Try
            ds.iInventoryNewJobItem.AddiInventoryNewJobItemRow(NewJobItemDate, _
                                                       NewJobItemUserName, NewJobNo, _
                                                       ItemNo, _
                                                       Qty
                                                           )
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryNewJobItem = True
        Catch objException As Exception
            blnInsertInventoryNewJobItem = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryNewJobItemInsert " & "", g_strMachine)
            MsgBox("InventoryNewJobItemInsert: " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryNewJobItem
    End Function

    ''' <summary>
    ''' Returns the new-job item rows for one job number, logging and returning the partly filled
    ''' dataset on failure.
    ''' </summary>
    Public Shared Function InventoryNewJobItemDatasetByJobNo(ByVal strJobNo As String) As System.Data.DataSet
        Dim objDataset As New CyrofenInventory.vwInventoryNewJobItemByJobNoDataSet
        Dim objTableAdapter As New CyrofenInventory.vwInventoryNewJobItemByJobNoDataAdapter

        Try
            objTableAdapter.Fill(objDataset, strJobNo)
        Catch objException As Exception
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryNewJobItemDatasetByJobNo " & "", g_strMachine)
        End Try

        Return objDataset
    End Function

    ''' <summary>
    ''' Records a newly created item with its alternate number, description and cost and sale prices
    ''' as Decimal values.
    ''' </summary>
    Public Shared Function InventoryNewItemInsert(ByVal NewItemDate As Date, _
                                                       ByVal NewItemUserName As String, _
                                                       ByVal ItemNo As String, ByVal AltItemNo As String, _
                                                       ByVal Description As String, ByVal CostPrice As Decimal, _
                                                       ByVal SalePrice As Decimal) As Boolean

        Dim blnInsertInventoryNewItem As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryNewItemDataSet
        Dim ta As New CyrofenInventory.iInventoryNewItemDataAdapter

        Try
            ds.iInventoryNewItem.AddiInventoryNewItemRow(NewItemDate, _
                                                       NewItemUserName, _
                                                           ItemNo, AltItemNo, _
                                                           Description, CostPrice, _
                                                           SalePrice
                                                           )
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryNewItem = True
        Catch objException As Exception
            blnInsertInventoryNewItem = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryNewItemInsert " & "", g_strMachine)
            MsgBox("InventoryNewItemInsert: " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryNewItem
    End Function

#End Region

#Region "New functions"
    ''' <summary>
    ''' Logs a check-out against an item tracking record: who took how many, for which site,
    ''' location and job, with a due date and note. Only the history row is written here; stock
    ''' quantities are not changed.
    ''' </summary>
    Public Shared Function InventoryCheckOutInsert(ByVal CheckoutDate As Date, _
                                 ByVal CheckoutUserName As String, _
                                 ByVal ItemTrackingID As Long, _
                                 ByVal CheckoutQty As Integer, _
                                 ByVal CheckoutFirstName As String, _
                                 ByVal CheckoutLastName As String, _
                                 ByVal CheckoutSiteName As String, _
                                 ByVal CheckoutLocationName As String, _
                                 ByVal CheckoutJobNo As String, _
                                 ByVal CheckoutDueDate As Date, _
                                 ByVal CheckoutNote As String) As Boolean

        Dim blnInsertInventoryCheckOut As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryCheckOutDataSet
        Dim ta As New CyrofenInventory.iInventoryCheckOutDataAdapter

        Try
            ds.iInventoryCheckOut.AddiInventoryCheckOutRow(CheckoutDate, _
                                                       CheckoutUserName, _
                                                           ItemTrackingID, _
                                                           CheckoutQty, _
                                                           CheckoutFirstName, CheckoutLastName, _
                                                           CheckoutSiteName, CheckoutLocationName, CheckoutJobNo, _
                                                           CheckoutDueDate, CheckoutNote)
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryCheckOut = True
        Catch objException As Exception
            blnInsertInventoryCheckOut = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryCheckOutInsert " & "", g_strMachine)
            MsgBox("InventoryCheckOutInsert: " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryCheckOut
    End Function

    ''' <summary>
    ''' Logs a check-in of a quantity against an item tracking record with a note, following the
    ''' same insert pattern.
    ''' </summary>
    Public Shared Function InventoryCheckInInsert(ByVal CheckinDate As Date, _
                                 ByVal CheckinUserName As String, _
                                 ByVal ItemTrackingID As Long, _
                                 ByVal CheckinQty As Integer, _
                                 ByVal CheckinNote As String) As Boolean

        Dim blnInsertInventoryCheckIn As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryCheckInDataSet
        Dim ta As New CyrofenInventory.iInventoryCheckInDataAdapter


        Try
            ds.iInventoryCheckIn.AddiInventoryCheckInRow(CheckinDate, _
                                                               CheckinUserName, _
                                                               ItemTrackingID, _
                                                               CheckinQty, _
                                                               CheckinNote)
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryCheckIn = True
        Catch objException As Exception
            blnInsertInventoryCheckIn = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryCheckInInsert " & "", g_strMachine)
            MsgBox("InventoryCheckInInsert: " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryCheckIn
    End Function

    ''' <summary>
    ''' Logs a removal against an item tracking record, with the person, site, location, job and
    ''' note. The logged and displayed names read "InventoryRemoveInsert", not this function's name.
    ''' </summary>
    Public Shared Function InventoryRemoveInsert1(ByVal RemoveDate As Date, _
                                 ByVal RemoveUserName As String, _
                                 ByVal ItemTrackingID As Long, _
                                 ByVal Quantity As Integer, _
                                 ByVal FirstName As String, _
                                 ByVal LastName As String, _
                                 ByVal SiteName As String, _
                                 ByVal LocationName As String, _
                                 ByVal JobNo As String, _
                                 ByVal Note As String) As Boolean

        Dim blnInsertInventoryRemove As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryRemoveDataSet
        Dim ta As New CyrofenInventory.iInventoryRemoveDataAdapter

        Try
            ds.iInventoryRemove.AddiInventoryRemoveRow(RemoveDate, _
                                                       RemoveUserName, _
                                                           ItemTrackingID, _
                                                           Quantity, _
                                                           FirstName, LastName, SiteName, LocationName, JobNo, Note
                                                           )
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryRemove = True
        Catch objException As Exception
            blnInsertInventoryRemove = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryRemoveInsert : " & "", g_strMachine)
            MsgBox("InventoryRemoveInsert : " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryRemove
    End Function

    ''' <summary>
    ''' Logs a receipt against an item tracking record with PO number, supplier, customer and note.
    ''' </summary>
    Public Shared Function InventoryReceiveInsert(ByVal ReceiveDate As Date, _
                                                  ByVal ReceiveUserName As String, _
                                                  ByVal ItemTrackingID As Long, _
                                                  ByVal Quantity As Integer, _
                                                  ByVal PONumber As String, _
                                                  ByVal Supplier As String, _
                                                  ByVal Customer As String, _
                                                  ByVal Note As String) As Boolean

        Dim blnInsertInventoryReceive As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryReceiveDataSet
        Dim ta As New CyrofenInventory.iInventoryReceiveDataAdapter

        Try
            ' String.IsNullOrEmpty is True for Nothing, so a missing PO number or customer is
            ' stored as empty text; Supplier and Note are passed through unchanged.
            If String.IsNullOrEmpty(PONumber) Then
                PONumber = ""
            End If
            If String.IsNullOrEmpty(Customer) Then
                Customer = ""
            End If
            ds.iInventoryReceive.AddiInventoryReceiveRow(ReceiveDate, _
                                                         ReceiveUserName, _
                                                         ItemTrackingID, _
                                                         Quantity, _
                                                         PONumber, _
                                                         Supplier, _
                                                         Customer, _
                                                         Note
                                                         )
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryReceive = True
        Catch objException As Exception
            blnInsertInventoryReceive = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryReceiveInsert : " & "", g_strMachine)
            MsgBox("InventoryReceiveInsert : " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryReceive
    End Function

    ''' <summary>
    ''' Logs a move of a quantity to a site and location. This one is keyed by inventory id rather
    ''' than by item tracking id.
    ''' </summary>
    Public Shared Function InventoryMoveInsert(ByVal MoveDate As Date, _
                                 ByVal MoveUserName As String, _
                                 ByVal MoveInventoryID As Long, _
                                 ByVal MoveQuantity As Integer, _
                                 ByVal SiteName As String, _
                                 ByVal LocationName As String) As Boolean

        Dim blnInsertInventoryMove As Boolean
        Dim transaction As New CyrofenInventory.DeklaritTransaction
        Dim ds As New CyrofenInventory.iInventoryMoveDataSet
        Dim ta As New CyrofenInventory.iInventoryMoveDataAdapter

        Try
            ds.iInventoryMove.AddiInventoryMoveRow(MoveDate, _
                                                       MoveUserName, _
                                                           MoveInventoryID, _
                                                           MoveQuantity, _
                                                           SiteName, LocationName)
            ta.Update(ds)
            transaction.Commit()
            blnInsertInventoryMove = True
        Catch objException As Exception
            blnInsertInventoryMove = False
            clsDbxLoggingError.Insert(Now, objException.Message, "InventoryMoveInsert : " & "", g_strMachine)
            MsgBox("InventoryMoveInsert : " & "")
        Finally
            ds.Dispose()
            transaction.Dispose()
        End Try

        Return blnInsertInventoryMove
    End Function

    ''' <summary>
    ''' Returns the ItemType text of one item. It is Nothing when no row matches or the query
    ''' throws, since strItemType has no initial value; with several rows the last one wins.
    ''' </summary>
    Public Shared Function ItemGetType(ByVal lngItemID As Long) As String

        Dim strItemType As String

        Try
            Dim strSQL As String = "SELECT ItemType FROM iItem WHERE (ItemID = " & lngItemID & ")"
            Using objConnection As New SqlConnection(gConnectionString)

                Dim objCommand As New SqlCommand(strSQL, objConnection)
                objConnection.Open()

                Dim dtrReader As SqlDataReader
                dtrReader = objCommand.ExecuteReader()

                While dtrReader.Read()
                    strItemType = dtrReader(0)
                End While

                dtrReader.Close()

                ' The Using block would close the connection anyway; closing here just releases it
                ' before disposal.
                objConnection.Close()

            End Using

        Catch ex As Exception
            ' Do nothing.
        End Try

        Return strItemType

    End Function


#End Region

End Class
