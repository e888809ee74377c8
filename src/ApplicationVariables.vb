''' <summary>
''' Values the whole program shares: the connection string, the machine name, the record being
''' edited or picked, and the filters a report form hands to frmReportsViewer.
''' </summary>
Public Module ApplicationVariables

    Public Property gConnectionString As String
    Public gApplicationFolderName As String = "CyrofenInventoryManager"
    Public g_strMachine As String = Environment.MachineName

    ' Records being edited or picked, and the defaults SetDefaultValues reads.
    Public gJobID, gLocationID, gItemID, gSiteID, gInventoryID, gPurchaseOrderID, gPalletID, gLotID As Long
    Public gCategoryID, gUserID, gCompanyID, gSaleOrderID, gContactID, gInternalCompanyID, gDepartmentID As Long
    Public gTaxID, gAssemblyKitID, gPOItemID, gPrivilegeID, gSalutationID, gID, gDefaultID, gEmployeeID As Long
    Public gCustomerID, gCompanyTypeID, gJobItemID As Long
    Public g_lngPrivilegeID, g_lngLocationID, g_lngSiteID, g_lngContactID, g_lngCardRecordID As Long
    Public tempInventoryID, tempInventoryItemTrackingID As Long ' the tracking row frmMoveInventory hands to frmMoveQuantity

    Public gRptFileName, gItemNo, gContact, gCategory, gCategoryNo, gInactive, gDescription, gItemAltNo, gType As String
    Public gCompanyType, gPurchaseOrderNumber, gPoNumber, gFullName, gConfigurationKey, gScanner As String
    Public gCompanyString, gSupplierString, gItemType, gSiteName, gLocationName, gUserName, gCustomerName As String
    Public gDeptCode, gEmployeeString, gSelectedInventoryManagerItem As String
    Public g_strSerialNumber, g_strJobNumber, g_strJobLabel, g_strBartenderExecutable, g_strName As String
    Public g_strAdvanceSearchAddress, g_strAdvanceSearchOrderNumber, g_strAdvanceSearchCustomer As String
    Public g_strItemDescription, g_strJobDescription, g_strRemoveName, g_strStartValue, g_strEndValue As String
    Public g_strMYOBCode, g_strMYOBName, g_strMode, g_strProductLabel, g_strItemNumber, g_strPickingMachine As String
    Public g_strError, g_strPrefix, g_strSuffix, g_strQuantityQuery As String
    Public g_strItemLabelType1, g_strItemLabelType2, g_strInventoryLabelType1, g_strInventoryLabelType2 As String
    Public g_strSerialLabelType1, g_strSerialLabelType2 As String

    Public gFromDate, gToDate As Date
    ' The time receipts by PO are logged under for MYOB: the start, then each Commit on frmReceivedByPO.
    Public g_dtReceive As Date = Now
    Public g_intQuantity, gQuantity, gAssemblyKitQty, gintDelay, gintLoop As Integer
    Public g_blnPicking, g_blnShowExit, g_blnMyobEnable, g_blnCheckOutDate, gpCenterCon As Boolean
    Public g_guidRequestPickingKey, g_guidJobTaskID As Guid
    Public g_bytItemPicture As Byte()

    ' The handheld, reached through ActiveSync.
    Public x_rapi As New OpenNETCF.Desktop.Communication.RAPI
    Public x_Activesync As OpenNETCF.Desktop.Communication.ActiveSync
    Public synchronised As connStatus
    Public Enum connStatus
        Connected
        NewConnection
        JustDisconnected
    End Enum

End Module
