''' <summary>
''' Helpers the screens share: stock quantity updates, lookups of names and IDs, item tracking
''' flags, text and image clean-up, log and file exports. The exports and the handheld transfer
''' are in clsGeneralMethods.PurchaseOrderPdfAndHandheldSync.vb.
''' </summary>
Partial Public Class clsGeneralMethods

#Region "Log and plain SQL"

    ''' <summary>
    ''' Appends a time-stamped line to the log &lt;strLogName&gt;.log beside the program. A log that
    ''' cannot be written is left alone; logging never stops the caller.
    ''' </summary>
    Public Shared Sub WriteToLogFile(ByVal strLogName As String, ByVal strMessage As String)
        Try
            IO.File.AppendAllText(IO.Path.Combine(Application.StartupPath, strLogName & ".log"), Format(Now, "yyyy-MM-dd HH:mm:ss") & " - " & strMessage & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the caller's own statement (e.g. "DELETE FROM iTransfer") on a connection of its own.
    ''' </summary>
    Public Shared Sub DeleteTable(ByVal strSQL As String)
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdDelete As New SqlClient.SqlCommand(strSQL, cnConnection)
                cmdDelete.ExecuteNonQuery()
            End Using
            cnConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The rows of the caller's own query in a table named strTableName.
    ''' </summary>
    Public Shared Function returnSQLDataset(ByVal strSQL As String, ByVal strTableName As String) As DataSet
        Dim dsReturn As New DataSet
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using adpReturn As New SqlClient.SqlDataAdapter(strSQL, cnConnection)
                adpReturn.Fill(dsReturn, strTableName)
            End Using
        End Using
        Return dsReturn
    End Function

    ''' <summary>
    ''' Runs one update with its parameters (name, value, name, value ...). False, with the error
    ''' logged, when it fails.
    ''' </summary>
    Private Shared Function GeneralExecute(ByVal strMethod As String, ByVal strSQL As String, ByVal ParamArray aobjParams() As Object) As Boolean
        Try
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                cnConnection.Open()
                Using cmdUpdate As New SqlClient.SqlCommand(strSQL, cnConnection)
                    For i As Integer = 0 To aobjParams.Length - 2 Step 2
                        cmdUpdate.Parameters.AddWithValue(CStr(aobjParams(i)), aobjParams(i + 1))
                    Next
                    cmdUpdate.ExecuteNonQuery()
                End Using
                cnConnection.Close()
            End Using
            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "clsGeneralMethods." & strMethod, g_strMachine)
            Return False
        End Try
    End Function

#End Region

#Region "Stock quantities"

    ''' <summary>
    ''' Sets the in-stock quantity of the stock record (iInventory).
    ''' </summary>
    Public Shared Function UpdateInventoryTotalQty(ByVal lngInventoryID As Long, ByVal intQuantity As Integer) As Boolean
        Return GeneralExecute("UpdateInventoryTotalQty", "UPDATE iInventory SET InventoryInStockQty = @InventoryInStockQty WHERE (InventoryID = @InventoryID)",
                       "@InventoryInStockQty", intQuantity, "@InventoryID", lngInventoryID)
    End Function

    ''' <summary>
    ''' Sets the on-hand quantity of one tracking row (serial / pallet / lot / date code) of a stock
    ''' record.
    ''' </summary>
    Public Shared Function UpdateInventoryItemTrackingQty(ByVal lngInventoryItemTrackingID As Long, ByVal intQuantity As Integer) As Boolean
        Return GeneralExecute("UpdateInventoryItemTrackingQty", "UPDATE iInventoryItemTracking SET Quantity = @Quantity WHERE (InventoryItemTrackingID = @InventoryItemTrackingID)",
                       "@Quantity", intQuantity, "@InventoryItemTrackingID", lngInventoryItemTrackingID)
    End Function

    ''' <summary>
    ''' Sets the checked-out quantity of one tracking row.
    ''' </summary>
    Public Shared Function UpdateInventoryItemTrackingCheckOutQty(ByVal lngInventoryItemTrackingID As Long, ByVal intQuantity As Integer) As Boolean
        Return GeneralExecute("UpdateInventoryItemTrackingCheckOutQty", "UPDATE iInventoryItemTracking SET CheckOutQuantity = @CheckOutQuantity WHERE (InventoryItemTrackingID = @InventoryItemTrackingID)",
                       "@CheckOutQuantity", intQuantity, "@InventoryItemTrackingID", lngInventoryItemTrackingID)
    End Function

    ''' <summary>
    ''' The stock record's quantity on hand: the on-hand quantities of its tracking rows added up
    ''' (checked-out stock is not on hand). 0 when it has none.
    ''' </summary>
    Public Shared Function GetInventoryTotalQty(ByVal lngInventoryID As Long) As Integer
        Dim objTotal As Object = BizScalar("SELECT SUM(Quantity) FROM iInventoryItemTracking WHERE (InventoryID = @InventoryID)", "@InventoryID", lngInventoryID)
        If objTotal Is Nothing Then Return 0
        Return CInt(objTotal)
    End Function

    ''' <summary>
    ''' Receives intQuantity into the stock record: onto its tracking row with the same values in
    ''' the dimensions the item is tracked by (serial, pallet, lot, date code), or onto a new
    ''' tracking row holding the given values in those dimensions (no serial, the pallet and lot with
    ''' no name and no date code in the others). The stock record's total is then brought up to date.
    ''' Returns the tracking row's ID, or 0 when nothing was received: a serial number already in
    ''' stock there, or an error (logged).
    ''' </summary>
    Public Shared Function InsertInventoryItemTracking(ByVal lngInventoryID As Long, ByVal blnTrackedBySerialNumber As Boolean, ByVal blnTrackedByPallet As Boolean,
                                                       ByVal blnTrackedByLot As Boolean, ByVal blnTrackedByDateCode As Boolean, ByVal strSerialNumber As String,
                                                       ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal strDateCode As String,
                                                       ByVal intQuantity As Integer, ByVal intCheckOutQuantity As Integer) As Long
        Dim lngTrackingID As Long = 0
        If Not blnTrackedBySerialNumber Then strSerialNumber = ""
        If Not blnTrackedByPallet Then lngPalletID = getPalletID("")
        If Not blnTrackedByLot Then lngLotID = getLotID("")
        If Not blnTrackedByDateCode Then strDateCode = ""
        Dim strFind As String = "SELECT InventoryItemTrackingID, Quantity FROM iInventoryItemTracking WHERE (InventoryID = @InventoryID)"
        If blnTrackedBySerialNumber Then strFind &= " AND (ISNULL(SerialNumber, N'') = @SerialNumber)"
        If blnTrackedByPallet Then strFind &= " AND (PalletID = @PalletID)"
        If blnTrackedByLot Then strFind &= " AND (LotID = @LotID)"
        If blnTrackedByDateCode Then strFind &= " AND (ISNULL(DateCode, N'') = @DateCode)"
        Try
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                cnConnection.Open()
                Dim intOnHand As Integer = 0
                Using cmdFind As New SqlClient.SqlCommand(strFind & " ORDER BY InventoryItemTrackingID", cnConnection)
                    With cmdFind.Parameters
                        .AddWithValue("@InventoryID", lngInventoryID)
                        .AddWithValue("@SerialNumber", If(strSerialNumber, ""))
                        .AddWithValue("@PalletID", lngPalletID)
                        .AddWithValue("@LotID", lngLotID)
                        .AddWithValue("@DateCode", If(strDateCode, ""))
                    End With
                    Using rdrTracking As SqlClient.SqlDataReader = cmdFind.ExecuteReader()
                        If rdrTracking.Read() Then
                            lngTrackingID = CLng(rdrTracking("InventoryItemTrackingID"))
                            If rdrTracking("Quantity") IsNot DBNull.Value Then intOnHand = CInt(rdrTracking("Quantity"))
                        End If
                    End Using
                End Using
                If lngTrackingID > 0 Then
                    ' One serial is one unit: a serial still on hand cannot come in again.
                    If blnTrackedBySerialNumber AndAlso intOnHand > 0 Then Return 0
                    Using cmdUpdate As New SqlClient.SqlCommand("UPDATE iInventoryItemTracking SET Quantity = @Quantity WHERE (InventoryItemTrackingID = @InventoryItemTrackingID)", cnConnection)
                        cmdUpdate.Parameters.AddWithValue("@Quantity", intOnHand + intQuantity)
                        cmdUpdate.Parameters.AddWithValue("@InventoryItemTrackingID", lngTrackingID)
                        cmdUpdate.ExecuteNonQuery()
                    End Using
                Else
                    Using cmdInsert As New SqlClient.SqlCommand("INSERT INTO iInventoryItemTracking (InventoryID, SerialNumber, PalletID, LotID, Quantity, DateCode, CheckOutQuantity) " &
                                                                "VALUES (@InventoryID, @SerialNumber, @PalletID, @LotID, @Quantity, @DateCode, @CheckOutQuantity)", cnConnection)
                        With cmdInsert.Parameters
                            .AddWithValue("@InventoryID", lngInventoryID)
                            .AddWithValue("@SerialNumber", If(strSerialNumber, ""))
                            .AddWithValue("@PalletID", lngPalletID)
                            .AddWithValue("@LotID", lngLotID)
                            .AddWithValue("@Quantity", intQuantity)
                            .AddWithValue("@DateCode", If(strDateCode, ""))
                            .AddWithValue("@CheckOutQuantity", intCheckOutQuantity)
                        End With
                        cmdInsert.ExecuteNonQuery()
                    End Using
                    ' @@Identity is read on the same connection, straight after the insert.
                    Using cmdIdentity As New SqlClient.SqlCommand("SELECT @@Identity", cnConnection)
                        lngTrackingID = CLng(cmdIdentity.ExecuteScalar())
                    End Using
                End If
                cnConnection.Close()
            End Using
            UpdateInventoryTotalQty(lngInventoryID, GetInventoryTotalQty(lngInventoryID))
            Return lngTrackingID
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "clsGeneralMethods.InsertInventoryItemTracking", g_strMachine)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Closes (PurchaseOrderIsClosed, status "Complete") every open purchase order whose lines
    ''' have all been received in full, counting what was received against the order either on
    ''' the line (PurchaseOrderItemReceivedQty) or in the receive log under the order's number.
    ''' </summary>
    Public Shared Sub MarkCompletePurchaseOrders()
        Dim dtLines As New DataTable
        Dim strSQL As String = "SELECT iPurchaseOrder.PurchaseOrderID, iPurchaseOrderItem.PurchaseOrderItemQty, iPurchaseOrderItem.PurchaseOrderItemReceivedQty, " &
                               "(SELECT SUM(iInventoryReceive.InventoryReceiveQuantity) FROM iInventoryReceive " &
                               "INNER JOIN iInventoryItemTracking ON iInventoryReceive.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID " &
                               "INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID " &
                               "WHERE (iInventoryReceive.InventoryReceivePONumber = iPurchaseOrder.PurchaseOrderNo) AND (iInventory.ItemID = iPurchaseOrderItem.ItemID)) AS ReceiptQty " &
                               "FROM iPurchaseOrder INNER JOIN iPurchaseOrderItem ON iPurchaseOrder.PurchaseOrderID = iPurchaseOrderItem.PurchaseOrderID " &
                               "WHERE (iPurchaseOrder.PurchaseOrderIsClosed = 0) OR (iPurchaseOrder.PurchaseOrderIsClosed IS NULL)"
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using adpLines As New SqlClient.SqlDataAdapter(strSQL, cnConnection)
                adpLines.Fill(dtLines)
            End Using
        End Using
        Dim dicComplete As New Dictionary(Of Long, Boolean)
        For Each drLine As DataRow In dtLines.Rows
            Dim lngPurchaseOrderID As Long = CLng(drLine("PurchaseOrderID"))
            Dim intOrdered As Integer = If(drLine("PurchaseOrderItemQty") Is DBNull.Value, 0, CInt(drLine("PurchaseOrderItemQty")))
            Dim intReceived As Integer = Math.Max(If(drLine("PurchaseOrderItemReceivedQty") Is DBNull.Value, 0, CInt(drLine("PurchaseOrderItemReceivedQty"))),
                                                  If(drLine("ReceiptQty") Is DBNull.Value, 0, CInt(drLine("ReceiptQty"))))
            If dicComplete.ContainsKey(lngPurchaseOrderID) Then
                dicComplete(lngPurchaseOrderID) = dicComplete(lngPurchaseOrderID) AndAlso intReceived >= intOrdered
            Else
                dicComplete(lngPurchaseOrderID) = intReceived >= intOrdered
            End If
        Next
        For Each kvpOrder As KeyValuePair(Of Long, Boolean) In dicComplete
            If kvpOrder.Value Then
                GeneralExecute("MarkCompletePurchaseOrders", "UPDATE iPurchaseOrder SET PurchaseOrderIsClosed = 1, PurchaseOrderStatus = N'Complete' WHERE (PurchaseOrderID = @PurchaseOrderID)",
                        "@PurchaseOrderID", kvpOrder.Key)
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when the item (by its ItemID, as text) is on a line of an open purchase order that
    ''' has not been received in full.
    ''' </summary>
    Public Shared Function CheckIfItemOrdered(ByVal strItemID As String) As Boolean
        Dim objCount As Object = BizScalar("SELECT COUNT(*) FROM iPurchaseOrderItem INNER JOIN iPurchaseOrder ON iPurchaseOrderItem.PurchaseOrderID = iPurchaseOrder.PurchaseOrderID " &
                                          "WHERE (iPurchaseOrderItem.ItemID = @ItemID) AND ((iPurchaseOrder.PurchaseOrderIsClosed = 0) OR (iPurchaseOrder.PurchaseOrderIsClosed IS NULL)) " &
                                          "AND (ISNULL(iPurchaseOrderItem.PurchaseOrderItemReceivedQty, 0) < iPurchaseOrderItem.PurchaseOrderItemQty)", "@ItemID", CLng(strItemID))
        Return objCount IsNot Nothing AndAlso CInt(objCount) > 0
    End Function

#End Region

#Region "Items"

    ''' <summary>
    ''' The item types (iItem.ItemType) for the type filters, in one column.
    ''' </summary>
    Public Shared Function getItemTypeTable() As DataTable
        Dim dtItemType As New DataTable("ItemType")
        dtItemType.Columns.Add("ItemType", GetType(String))
        For Each strType As String In New String() {"Standard", "Kit", "Assembly"}
            dtItemType.Rows.Add(strType)
        Next
        Return dtItemType
    End Function

    ''' <summary>
    ''' Which dimensions the item's stock is tracked by. All False when the item is not found or a
    ''' flag is empty.
    ''' </summary>
    Public Shared Sub SetItemTrackedBy(ByVal lngItemID As Long, ByRef blnSerialNumber As Boolean, ByRef blnPallet As Boolean, ByRef blnLot As Boolean, ByRef blnDateCode As Boolean)
        Dim ablnFlags() As Boolean = GetItemFlags(lngItemID, "ItemTrackedBySerialNumber", "ItemTrackedByPallet", "ItemTrackedByLot", "ItemTrackedByDateCode")
        blnSerialNumber = ablnFlags(0)
        blnPallet = ablnFlags(1)
        blnLot = ablnFlags(2)
        blnDateCode = ablnFlags(3)
    End Sub

    ''' <summary>
    ''' What receiving the item asks for: a purchase order, a supplier, a customer. All False when
    ''' the item is not found or a flag is empty.
    ''' </summary>
    Public Shared Sub SetItemReceivedRequirement(ByVal lngItemID As Long, ByRef blnPO As Boolean, ByRef blnSupplier As Boolean, ByRef blnCustomer As Boolean)
        Dim ablnFlags() As Boolean = GetItemFlags(lngItemID, "ItemUserRequirementByPO", "ItemUserRequirementBySupplier", "ItemUserRequirementByCustomer")
        blnPO = ablnFlags(0)
        blnSupplier = ablnFlags(1)
        blnCustomer = ablnFlags(2)
    End Sub

    Private Shared Function GetItemFlags(ByVal lngItemID As Long, ByVal ParamArray astrColumns() As String) As Boolean()
        Dim ablnFlags(astrColumns.Length - 1) As Boolean
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT " & String.Join(", ", astrColumns) & " FROM iItem WHERE (ItemID = @ItemID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@ItemID", lngItemID)
                Using rdrItem As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    If rdrItem.Read() Then
                        For i As Integer = 0 To astrColumns.Length - 1
                            ablnFlags(i) = rdrItem(i) IsNot DBNull.Value AndAlso CBool(rdrItem(i))
                        Next
                    End If
                End Using
            End Using
            cnConnection.Close()
        End Using
        Return ablnFlags
    End Function

    ''' <summary>
    ''' A scanned item number as stored: scanner control characters, spaces and the Code 39 start
    ''' and stop characters (*) removed.
    ''' </summary>
    Public Shared Function CheckBarcode(ByVal strBarcode As String) As String
        Return StripControlChars(strBarcode, False).Trim().Trim("*"c).Trim()
    End Function

#End Region

#Region "Names and IDs"

    ''' <summary>
    ''' The site's name; "" when there is no such site.
    ''' </summary>
    Public Shared Function getSiteName(ByVal lngSiteID As Long) As String
        Return CStr(If(BizScalar("SELECT SiteName FROM iSite WHERE (SiteID = @SiteID)", "@SiteID", lngSiteID), ""))
    End Function

    ''' <summary>
    ''' The location's name; "" when there is no such location.
    ''' </summary>
    Public Shared Function getLocationName(ByVal lngLocationID As Long) As String
        Return CStr(If(BizScalar("SELECT LocationName FROM iLocation WHERE (LocationID = @LocationID)", "@LocationID", lngLocationID), ""))
    End Function

    ''' <summary>
    ''' The job numbered strJobNo; 0 when there is none.
    ''' </summary>
    Public Shared Function getJobID(ByVal strJobNo As String) As Long
        Return CLng(If(BizScalar("SELECT JobID FROM iJob WHERE (JobNo = @JobNo)", "@JobNo", Trim(strJobNo)), 0))
    End Function

    ''' <summary>
    ''' The pallet named strPallet. An empty or unknown name gives 1, the pallet with no name, so
    ''' stock not kept on a pallet is still found.
    ''' </summary>
    Public Shared Function getPalletID(ByVal strPallet As String) As Long
        Return CLng(If(BizScalar("SELECT PalletID FROM iPallet WHERE (PalletDescription = @PalletDescription)", "@PalletDescription", Trim(strPallet)), 1))
    End Function

    ''' <summary>
    ''' The lot named strLot. An empty or unknown name gives 1, the lot with no name.
    ''' </summary>
    Public Shared Function getLotID(ByVal strLot As String) As Long
        Return CLng(If(BizScalar("SELECT LotID FROM iLot WHERE (LotDescription = @LotDescription)", "@LotDescription", Trim(strLot)), 1))
    End Function

    ''' <summary>
    ''' The company of that type ("Supplier", "Manufacturer" ...) whose name or code is strCompany
    ''' (the order screens give the name, the item import the code); 0 when there is none.
    ''' </summary>
    Public Shared Function getCompanyID(ByVal strCompany As String, ByVal strCompanyType As String) As Long
        Dim objID As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT xCompanies.CompanyID FROM xCompanies INNER JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID " &
                                                        "WHERE ((xCompanies.CompanyName = @Company) OR (xCompanies.CompanyCode = @Company)) AND (xCompanyTypes.CompanyTypeName = @CompanyTypeName) " &
                                                        "ORDER BY xCompanies.CompanyID", cnConnection)
                cmdSelect.Parameters.AddWithValue("@Company", strCompany)
                cmdSelect.Parameters.AddWithValue("@CompanyTypeName", strCompanyType)
                objID = cmdSelect.ExecuteScalar()
            End Using
            cnConnection.Close()
        End Using
        If objID Is Nothing OrElse objID Is DBNull.Value Then Return 0
        Return CLng(objID)
    End Function

    ''' <summary>
    ''' The name of the company with that CompanyID; "" when there is none.
    ''' </summary>
    Public Shared Function GetCompanyName(ByVal strCompanyID As String) As String
        Return CStr(If(BizScalar("SELECT CompanyName FROM xCompanies WHERE (CompanyID = @CompanyID)", "@CompanyID", CLng(strCompanyID)), ""))
    End Function

    ''' <summary>
    ''' The e-mail address of the company's first active contact that has one; "" when none has.
    ''' </summary>
    Public Shared Function GetCompanyEmail(ByVal strCompanyID As String) As String
        Return CStr(If(BizScalar("SELECT ContactEmail FROM xContacts WHERE (CompanyID = @CompanyID) AND (ContactEmail <> N'') " &
                                "AND ((ContactIsActive = 1) OR (ContactIsActive IS NULL)) ORDER BY ContactID", "@CompanyID", CLng(strCompanyID)), ""))
    End Function

    ''' <summary>
    ''' The company's (first) address as lines: street lines, then suburb, state and postcode.
    ''' "" when it has no address.
    ''' </summary>
    Public Shared Function GetCompanyAddress(ByVal lngCompanyID As Long) As String
        Dim lstLines As New List(Of String)
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT xAddresses.AddressLine1, xAddresses.AddressLine2, xSuburbs.SuburbName, xStates.StateName, xPostcodes.PostcodeNumber " &
                                                        "FROM xAddresses LEFT OUTER JOIN xSuburbs ON xAddresses.SuburbID = xSuburbs.SuburbID " &
                                                        "LEFT OUTER JOIN xStates ON xAddresses.StateID = xStates.StateID LEFT OUTER JOIN xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID " &
                                                        "WHERE (xAddresses.CompanyID = @CompanyID) ORDER BY xAddresses.AddressID", cnConnection)
                cmdSelect.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using rdrAddress As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    If rdrAddress.Read() Then
                        For Each strLine As String In New String() {rdrAddress("AddressLine1").ToString, rdrAddress("AddressLine2").ToString,
                                                                    Trim(rdrAddress("SuburbName").ToString & " " & rdrAddress("StateName").ToString & " " & rdrAddress("PostcodeNumber").ToString)}
                            If Trim(strLine) <> "" Then lstLines.Add(Trim(strLine))
                        Next
                    End If
                End Using
            End Using
            cnConnection.Close()
        End Using
        Return String.Join(vbCrLf, lstLines.ToArray)
    End Function

    ''' <summary>
    ''' The user's full name from the user's contact, or the user name when the contact has none;
    ''' "" for an unknown user.
    ''' </summary>
    Public Shared Function GetCurrentUserName(ByVal lngUserID As Long) As String
        Dim strName As String = ""
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT xUsers.UserName, xContacts.ContactFirstName, xContacts.ContactLastName FROM xUsers " &
                                                        "LEFT OUTER JOIN xContacts ON xUsers.ContactID = xContacts.ContactID WHERE (xUsers.UserID = @UserID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@UserID", lngUserID)
                Using rdrUser As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    If rdrUser.Read() Then
                        strName = Trim(rdrUser("ContactFirstName").ToString & " " & rdrUser("ContactLastName").ToString)
                        If strName = "" Then strName = rdrUser("UserName").ToString
                    End If
                End Using
            End Using
            cnConnection.Close()
        End Using
        Return strName
    End Function

#End Region

#Region "Text, images and files"

    ''' <summary>
    ''' Text taken in from outside (imports) without control, formatting and other invisible
    ''' characters. Letters, digits, spaces and punctuation stay.
    ''' </summary>
    Public Shared Function CleanInput(ByVal strIn As String) As String
        If strIn Is Nothing Then Return ""
        Return Text.RegularExpressions.Regex.Replace(strIn, "\p{C}", "")
    End Function

    ''' <summary>
    ''' The text without control characters; with blnKeepCRLF the line breaks (CR, LF) stay.
    ''' </summary>
    Public Shared Function StripControlChars(ByVal strSource As String, ByVal blnKeepCRLF As Boolean) As String
        If strSource Is Nothing Then Return ""
        Dim sbResult As New Text.StringBuilder(strSource.Length)
        For Each chrSource As Char In strSource
            If Not Char.IsControl(chrSource) OrElse (blnKeepCRLF AndAlso (chrSource = ControlChars.Cr OrElse chrSource = ControlChars.Lf)) Then sbResult.Append(chrSource)
        Next
        Return sbResult.ToString
    End Function

    ''' <summary>
    ''' The bytes of an image file, for storing as an item picture.
    ''' </summary>
    Public Shared Function ReadImageToByteArray(ByVal strFilePath As String) As Byte()
        Return IO.File.ReadAllBytes(strFilePath)
    End Function

    ''' <summary>
    ''' The image stored as bytes; Nothing when there are none.
    ''' </summary>
    Public Shared Function GetImageFromByteArray(ByVal abytImage As Byte()) As Image
        If abytImage Is Nothing OrElse abytImage.Length = 0 Then Return Nothing
        Using msImage As New IO.MemoryStream(abytImage)
            ' Copied into a new bitmap, since an image read from a stream needs the stream open.
            Using imgStream As Image = Image.FromStream(msImage)
                Return New Bitmap(imgStream)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Reads a delimited text file into a table named strTableName: the first line gives the
    ''' column names, each further non-empty line a row. Double quotes around a value are removed.
    ''' </summary>
    Public Shared Function ConvertcsvToDataset(ByVal strFilePath As String, ByVal strTableName As String, ByVal chrDelimiter As Char) As DataSet
        Dim dsFile As New DataSet
        Dim dtFile As DataTable = dsFile.Tables.Add(strTableName)
        Dim astrLines() As String = IO.File.ReadAllLines(strFilePath)
        For i As Integer = 0 To astrLines.Length - 1
            If i > 0 AndAlso Trim(astrLines(i)) = "" Then Continue For
            Dim astrValues() As String = astrLines(i).Split(chrDelimiter)
            For j As Integer = 0 To astrValues.Length - 1
                astrValues(j) = astrValues(j).Trim().Trim(""""c)
            Next
            If i = 0 Then
                For Each strColumn As String In astrValues
                    dtFile.Columns.Add(strColumn)
                Next
            Else
                Dim drFile As DataRow = dtFile.NewRow
                For j As Integer = 0 To Math.Min(astrValues.Length, dtFile.Columns.Count) - 1
                    drFile(j) = astrValues(j)
                Next
                dtFile.Rows.Add(drFile)
            End If
        Next
        Return dsFile
    End Function

    ''' <summary>
    ''' Writes the items of the auto order grid as a request-for-price sheet (Sheet1 of an Excel
    ''' workbook, columns Category, Supplier No., Description, Item No, Price ($) each, Note, as
    ''' the item pricing report has them) to a file the user picks, for suppliers to fill in and
    ''' the supplier price list import to read back. False when the user cancels or it fails.
    ''' </summary>
    Public Shared Function ExportItemsForGettingPricing(ByVal dsItems As DataSet) As Boolean
        Using dlgSave As New SaveFileDialog
            dlgSave.Filter = "Excel File|*.xls|All Files|*.*"
            dlgSave.Title = "Save Excel File"
            dlgSave.FileName = "ItemsForPricing.xls"
            If dlgSave.ShowDialog() <> DialogResult.OK OrElse dlgSave.FileName = "" Then Return False
            Try
                WritePricingSheet(dsItems, dlgSave.FileName)
                Return True
            Catch ex As Exception
                clsDbxLoggingError.Insert(Now, ex.Message, "clsGeneralMethods.ExportItemsForGettingPricing", g_strMachine)
                MessageBox.Show("Export Items For Pricing: " & ex.Message)
                Return False
            End Try
        End Using
    End Function

    ''' <summary>
    ''' The request-for-price sheet as an Excel 2003 XML workbook.
    ''' </summary>
    Private Shared Sub WritePricingSheet(ByVal dsItems As DataSet, ByVal strFileName As String)
        Const SS As String = "urn:schemas-microsoft-com:office:spreadsheet"
        Dim astrHeaders() As String = {"Category", "Supplier No.", "Description", "Item No", "Price ($) each", "Note"}
        Dim astrColumns() As String = {"CategoryDescription", "ItemSupplierPartNo", "ItemDescription", "ItemNo"}
        Using xwSheet As Xml.XmlWriter = Xml.XmlWriter.Create(strFileName, New Xml.XmlWriterSettings With {.Indent = True})
            xwSheet.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
            xwSheet.WriteStartElement("Workbook", SS)
            xwSheet.WriteAttributeString("xmlns", "ss", Nothing, SS)
            xwSheet.WriteStartElement("Worksheet", SS)
            xwSheet.WriteAttributeString("Name", SS, "Sheet1")
            xwSheet.WriteStartElement("Table", SS)
            Dim lstRows As New List(Of String())
            lstRows.Add(astrHeaders)
            For Each drItem As DataRow In dsItems.Tables(0).Rows
                lstRows.Add(New String() {drItem(astrColumns(0)).ToString, drItem(astrColumns(1)).ToString, drItem(astrColumns(2)).ToString, drItem(astrColumns(3)).ToString, "", ""})
            Next
            For Each astrRow As String() In lstRows
                xwSheet.WriteStartElement("Row", SS)
                For Each strValue As String In astrRow
                    xwSheet.WriteStartElement("Cell", SS)
                    xwSheet.WriteStartElement("Data", SS)
                    xwSheet.WriteAttributeString("Type", SS, "String")
                    xwSheet.WriteString(strValue)
                    xwSheet.WriteEndElement()
                    xwSheet.WriteEndElement()
                Next
                xwSheet.WriteEndElement()
            Next
            xwSheet.WriteEndDocument()
        End Using
    End Sub

#End Region

#Region "Side bars"

    ''' <summary>
    ''' The side bar item that F1 (New) or F2 (Edit) runs in a list screen's group, as its filter box
    ''' says, when the user may see it; Nothing for another key or a hidden or disabled item.
    ''' </summary>
    Friend Shared Function SideBarKeyItem(ByVal grpBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup, ByVal keyCode As Keys) As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        If keyCode <> Keys.F1 AndAlso keyCode <> Keys.F2 Then Return Nothing
        Dim item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = grpBar.Items(If(keyCode = Keys.F1, "New", "Edit"))
        If item.Visible AndAlso grpBar.Enabled AndAlso grpBar.Visible Then Return item
        Return Nothing
    End Function

#End Region

End Class
