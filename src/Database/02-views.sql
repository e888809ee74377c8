-- Views the program reads, by name (the adapters of clsDatabaseFunctions, the typed DataSets and
-- the reports). A view read with a parameter (vw...By...) returns every row; the reader adds the
-- WHERE on the column named in the comment above it.

-- Defaults. Filter: DefaultKey.
CREATE VIEW [vwDefaults] AS
SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]
GO

-- Users. Filters: UserName, PrivilegeDescription, UserIsActive. Column 0 is the key, 4 is hidden.
CREATE VIEW [vwUsers] AS
SELECT xUsers.UserID, xUsers.UserName, xContacts.ContactFirstName, xContacts.ContactLastName,
    xUsers.PrivilegeID, xPrivileges.PrivilegeDescription, xUsers.UserIsActive, xUsers.ContactID
FROM xUsers
LEFT JOIN xPrivileges ON xUsers.PrivilegeID = xPrivileges.PrivilegeID
LEFT JOIN xContacts ON xUsers.ContactID = xContacts.ContactID
GO

-- Filter: UserID.
CREATE VIEW [vwUserByUserID] AS
SELECT xUsers.UserID, xUsers.UserName, xUsers.UserPassword, xUsers.UserIsActive, xUsers.PrivilegeID,
    xUsers.ContactID, xPrivileges.PrivilegeDescription, xContacts.ContactFirstName, xContacts.ContactLastName
FROM xUsers
LEFT JOIN xPrivileges ON xUsers.PrivilegeID = xPrivileges.PrivilegeID
LEFT JOIN xContacts ON xUsers.ContactID = xContacts.ContactID
GO

-- Filter: ContactID.
CREATE VIEW [vwUserByContactID] AS
SELECT xUsers.UserID, xUsers.UserName, xUsers.UserPassword, xUsers.UserIsActive, xUsers.PrivilegeID,
    xUsers.ContactID, xPrivileges.PrivilegeDescription, xContacts.ContactFirstName, xContacts.ContactLastName
FROM xUsers
LEFT JOIN xPrivileges ON xUsers.PrivilegeID = xPrivileges.PrivilegeID
LEFT JOIN xContacts ON xUsers.ContactID = xContacts.ContactID
GO

CREATE VIEW [vwPrivileges] AS
SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]
GO

-- Companies. Filters: CompanyCode, CompanyName, CompanyTypeName, CompanyIsActive, CompanyTypeShow.
-- Column 0 is the key; 4 and 5 are hidden.
CREATE VIEW [vwCompanies] AS
SELECT xCompanies.CompanyID, xCompanies.CompanyCode, xCompanies.CompanyName, xCompanyTypes.CompanyTypeName,
    xCompanies.CompanyIsActive, xCompanyTypes.CompanyTypeShow
FROM xCompanies
LEFT JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
GO

-- Filter: CompanyCode.
CREATE VIEW [vwCompanyByCode] AS
SELECT xCompanies.CompanyID, xCompanies.CompanyCode, xCompanies.CompanyName, xCompanies.CompanyABN,
    xCompanies.CompanyDate, xCompanies.CompanyIsActive, xCompanies.CompanyNote, xCompanies.CompanyTypeID,
    xCompanies.CompanyWebsite, xCompanies.CompanyPricingLevel, xCompanyTypes.CompanyTypeName
FROM xCompanies
LEFT JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
GO

-- Filter: CompanyName.
CREATE VIEW [vwCompanyByCompanyName] AS
SELECT xCompanies.CompanyID, xCompanies.CompanyCode, xCompanies.CompanyName, xCompanies.CompanyABN,
    xCompanies.CompanyDate, xCompanies.CompanyIsActive, xCompanies.CompanyNote, xCompanies.CompanyTypeID,
    xCompanies.CompanyWebsite, xCompanies.CompanyPricingLevel, xCompanyTypes.CompanyTypeName
FROM xCompanies
LEFT JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
GO

-- Filters: CompanyName, CompanyTypeName.
CREATE VIEW [vwCompanyByCompanyNameCompanyType] AS
SELECT xCompanies.CompanyID, xCompanies.CompanyCode, xCompanies.CompanyName, xCompanies.CompanyABN,
    xCompanies.CompanyDate, xCompanies.CompanyIsActive, xCompanies.CompanyNote, xCompanies.CompanyTypeID,
    xCompanies.CompanyWebsite, xCompanies.CompanyPricingLevel, xCompanyTypes.CompanyTypeName
FROM xCompanies
LEFT JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
GO

CREATE VIEW [vwMaintenanceCompany] AS
SELECT xCompanies.CompanyID, xCompanies.CompanyCode, xCompanies.CompanyName, xCompanies.CompanyIsActive,
    xCompanies.CompanyTypeID, xCompanyTypes.CompanyTypeName
FROM xCompanies
LEFT JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
GO

CREATE VIEW [vwCompanyTypes] AS
SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]
GO

-- Filter: CompanyTypeName.
CREATE VIEW [vwCompanyTypeByName] AS
SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]
GO

-- Filter: AddressTypeName.
CREATE VIEW [vwAddressTypes] AS
SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]
GO

-- Filter: AddressTypeName.
CREATE VIEW [vwAddressTypeByName] AS
SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]
GO

-- Filter: SuburbName.
CREATE VIEW [vwSuburbs] AS
SELECT [SuburbID], [SuburbName] FROM [xSuburbs]
GO

-- Filter: SuburbName.
CREATE VIEW [vwSuburbByName] AS
SELECT [SuburbID], [SuburbName] FROM [xSuburbs]
GO

-- Filter: PostcodeNumber.
CREATE VIEW [vwPostcodes] AS
SELECT [PostcodeID], [PostcodeNumber] FROM [xPostcodes]
GO

-- Filter: PostcodeNumber.
CREATE VIEW [vwPostcodeByNumber] AS
SELECT [PostcodeID], [PostcodeNumber] FROM [xPostcodes]
GO

-- Filter: StateName.
CREATE VIEW [vwStates] AS
SELECT [StateID], [StateName] FROM [xStates]
GO

-- Filter: StateName.
CREATE VIEW [vwStateByName] AS
SELECT [StateID], [StateName] FROM [xStates]
GO

-- Filters: CountryCode, CountryName.
CREATE VIEW [vwCountries] AS
SELECT [CountryID], [CountryCode], [CountryName] FROM [xCountries]
GO

-- Filter: CountryName.
CREATE VIEW [vwCountryByName] AS
SELECT [CountryID], [CountryCode], [CountryName] FROM [xCountries]
GO

-- Addresses of a company. Filter: CompanyID.
CREATE VIEW [vwAddress] AS
SELECT xAddresses.AddressID, xAddresses.AddressLine1, xAddresses.AddressLine2, xAddresses.AddressTypeID,
    xAddressTypes.AddressTypeName, xAddresses.SuburbID, xSuburbs.SuburbName, xAddresses.StateID, xStates.StateName,
    xAddresses.PostcodeID, xPostcodes.PostcodeNumber, xAddresses.CountryID, xCountries.CountryName, xAddresses.CompanyID
FROM xAddresses
LEFT JOIN xAddressTypes ON xAddresses.AddressTypeID = xAddressTypes.AddressTypeID
LEFT JOIN xSuburbs ON xAddresses.SuburbID = xSuburbs.SuburbID
LEFT JOIN xStates ON xAddresses.StateID = xStates.StateID
LEFT JOIN xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID
LEFT JOIN xCountries ON xAddresses.CountryID = xCountries.CountryID
GO

CREATE VIEW [vwSalute] AS
SELECT [SalutationID], [SalutationName] FROM [xSalutation]
GO

-- Filter: SalutationName.
CREATE VIEW [vwSaluteByName] AS
SELECT [SalutationID], [SalutationName] FROM [xSalutation]
GO

-- Filter: StatusName.
CREATE VIEW [vwStatus] AS
SELECT [StatusID], [StatusName] FROM [xStatus]
GO

-- Contacts: the columns of xContacts but the picture, in its order (the pickers hide 16 columns by
-- position and show 3 and 4, the names). Filters: ContactCode, ContactFirstName, ContactLastName,
-- CompanyID.
CREATE VIEW [vwContacts] AS
SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials],
    [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive],
    [SalutationID], [CompanyID], [DepartmentID]
FROM [xContacts]
GO

-- Filter: ContactID.
CREATE VIEW [vwContactByContactID] AS
SELECT xContacts.ContactID, xContacts.ContactCode, xContacts.ContactPosition, xContacts.ContactFirstName,
    xContacts.ContactLastName, xContacts.ContactInitials, xContacts.ContactPhone1, xContacts.ContactPhone2,
    xContacts.ContactMobile, xContacts.ContactFax, xContacts.ContactEmail, xContacts.ContactNote,
    xContacts.ContactIsActive, xContacts.SalutationID, xContacts.CompanyID, xContacts.DepartmentID,
    xContacts.ContactPicture, xCompanies.CompanyName
FROM xContacts
LEFT JOIN xCompanies ON xContacts.CompanyID = xCompanies.CompanyID
GO

-- Filter: ContactCode.
CREATE VIEW [vwContactsCheckCode] AS
SELECT [ContactID], [ContactCode], [ContactFirstName], [ContactLastName], [CompanyID], [ContactIsActive]
FROM [xContacts]
GO

-- Contacts with their company; the reader passes the internal company's CompanyID to leave out.
CREATE VIEW [sNonEmployee] AS
SELECT xContacts.ContactID, xContacts.ContactCode, xContacts.ContactFirstName, xContacts.ContactLastName,
    xContacts.CompanyID, xCompanies.CompanyName, xContacts.ContactIsActive
FROM xContacts
LEFT JOIN xCompanies ON xContacts.CompanyID = xCompanies.CompanyID
GO

-- Contacts of companies with their type. Filters: ContactFirstName, ContactLastName, CompanyName,
-- CompanyTypeName. Column 3 is the company the picker returns.
CREATE VIEW [vwCustomerContacts] AS
SELECT xContacts.ContactFirstName, xContacts.ContactLastName, xContacts.ContactID, xCompanies.CompanyID,
    xCompanies.CompanyName, xCompanyTypes.CompanyTypeName
FROM xContacts
INNER JOIN xCompanies ON xContacts.CompanyID = xCompanies.CompanyID
LEFT JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
GO

-- Employees: the contacts of the Employee companies (the staff). Filters: ContactFirstName, ContactLastName.
-- Column 0 is the key.
CREATE VIEW [vwEmployeeFilterByName] AS
SELECT xContacts.ContactID, xContacts.ContactFirstName, xContacts.ContactLastName, xContacts.ContactCode,
    xContacts.CompanyID, xContacts.DepartmentID, xContacts.ContactIsActive
FROM xContacts
INNER JOIN xCompanies ON xContacts.CompanyID = xCompanies.CompanyID
INNER JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
WHERE xCompanyTypes.CompanyTypeName = 'Employee'
GO

-- Filters: LicenseKey, LicenseValue.
CREATE VIEW [vwLicenses] AS
SELECT [LicenseKey], [LicenseValue], [LicenseDate] FROM [xLicenses]
GO

-- Filter: SiteName. Column 0 is the key.
CREATE VIEW [vwSite] AS
SELECT [SiteID], [SiteName] FROM [iSite]
GO

-- Filter: SiteID.
CREATE VIEW [vwSiteBySiteID] AS
SELECT [SiteID], [SiteName] FROM [iSite]
GO

-- Filter: LocationName.
CREATE VIEW [vwLocation] AS
SELECT iLocation.LocationID, iLocation.LocationName, iLocation.SiteID, iSite.SiteName, iLocation.LocationIsActive
FROM iLocation
LEFT JOIN iSite ON iLocation.SiteID = iSite.SiteID
GO

-- Filter: LocationID.
CREATE VIEW [vwLocationByLocationID] AS
SELECT iLocation.LocationID, iLocation.LocationName, iLocation.SiteID, iSite.SiteName, iLocation.LocationIsActive
FROM iLocation
LEFT JOIN iSite ON iLocation.SiteID = iSite.SiteID
GO

-- Column 0 is the key, 1 the code, 2 the name.
CREATE VIEW [vwDepartment] AS
SELECT [DepartmentID], [DepartmentCode], [DepartmentName] FROM [xDepartment]
GO

-- Filter: DepartmentName.
CREATE VIEW [vwDepartmentByName] AS
SELECT [DepartmentID], [DepartmentCode], [DepartmentName] FROM [xDepartment]
GO

-- Attachments of a contact. Filter: ContactID.
CREATE VIEW [vwContactAttachment] AS
SELECT xAttachment.AttachmentID, xAttachment.ContactID, xAttachment.AttachmentFileName, xAttachment.AttachmentTypeID,
    xAttachmentType.AttachmentTypeDescription
FROM xAttachment
LEFT JOIN xAttachmentType ON xAttachment.AttachmentTypeID = xAttachmentType.AttachmentTypeID
GO

-- Filter: AttachmentTypeDescription.
CREATE VIEW [vwContactAttachmentType] AS
SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]
GO

-- Filter: NewPONo.
CREATE VIEW [vwInventoryNewPOItemByPONo] AS
SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [NewPONo], [NewPOItemNo],
    [InventoryNewPOItemQty]
FROM [iInventoryNewPOItem]
GO

-- Filter: NewJobNo.
CREATE VIEW [vwInventoryNewJobItemByJobNo] AS
SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo],
    [NewJobItemQty]
FROM [iInventoryNewJobItem]
GO

-- Filter: JobID.
CREATE VIEW [vwJobItemByJobID] AS
SELECT iJobItem.JobItemID, iJobItem.JobID, iJobItem.ItemID, iJobItem.JobItemQty, iJobItem.JobItemSerial,
    iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iJob.JobNo
FROM iJobItem
LEFT JOIN iItem ON iJobItem.ItemID = iItem.ItemID
LEFT JOIN iJob ON iJobItem.JobID = iJob.JobID
GO

-- Filters: JobID, ItemID.
CREATE VIEW [vwJobItemByJobIDAndItemID] AS
SELECT iJobItem.JobItemID, iJobItem.JobID, iJobItem.ItemID, iJobItem.JobItemQty, iJobItem.JobItemSerial,
    iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iJob.JobNo
FROM iJobItem
LEFT JOIN iItem ON iJobItem.ItemID = iItem.ItemID
LEFT JOIN iJob ON iJobItem.JobID = iJob.JobID
GO

-- Filter: JobItemID.
CREATE VIEW [vwJobItemByJobItemID] AS
SELECT iJobItem.JobItemID, iJobItem.JobID, iJobItem.ItemID, iJobItem.JobItemQty, iJobItem.JobItemSerial,
    iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iJob.JobNo
FROM iJobItem
LEFT JOIN iItem ON iJobItem.ItemID = iItem.ItemID
LEFT JOIN iJob ON iJobItem.JobID = iJob.JobID
GO

-- Stock waiting to be moved, with its item tracking.
CREATE VIEW [vwTransfer] AS
SELECT iTransfer.TransferID, iInventory.InventoryItemTrackingSelect, iInventory.InventoryID, iInventory.ItemID,
    iItem.ItemNo, iItem.ItemDescription, iTransfer.InventoryItemTrackingID, iInventoryItemTracking.SerialNumber,
    iInventoryItemTracking.PalletID, iPallet.PalletDescription, iInventoryItemTracking.LotID, iLot.LotDescription,
    iInventoryItemTracking.DateCode, iTransfer.TransferQty
FROM iTransfer
INNER JOIN iInventoryItemTracking ON iTransfer.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID
INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID
INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID
LEFT JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID
LEFT JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID
GO

-- Filter: InventoryItemTrackingID.
CREATE VIEW [vwTransferByInventoryItemTrackingID] AS
SELECT iTransfer.TransferID, iInventory.InventoryItemTrackingSelect, iInventory.InventoryID, iInventory.ItemID,
    iItem.ItemNo, iItem.ItemDescription, iTransfer.InventoryItemTrackingID, iInventoryItemTracking.SerialNumber,
    iInventoryItemTracking.PalletID, iPallet.PalletDescription, iInventoryItemTracking.LotID, iLot.LotDescription,
    iInventoryItemTracking.DateCode, iTransfer.TransferQty
FROM iTransfer
INNER JOIN iInventoryItemTracking ON iTransfer.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID
INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID
INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID
LEFT JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID
LEFT JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID
GO

-- Parts of an assembly or kit. Filters: AssemblyKitID, ItemID.
CREATE VIEW [vwAssemblyKitItemByAssemblyKitIDItemID] AS
SELECT iAssemblyKitItem.AssemblyKitItemID, iAssemblyKitItem.AssemblyKitID, iAssemblyKitItem.ItemID,
    iAssemblyKitItem.AssemblyKitItemQuantity, iItem.ItemNo, iItem.ItemDescription
FROM iAssemblyKitItem
LEFT JOIN iItem ON iAssemblyKitItem.ItemID = iItem.ItemID
GO

CREATE VIEW [vwPreBuiltTransfer] AS
SELECT iPreBuiltTransfer.PreBuiltTransferID, iPreBuiltTransfer.ItemID, iPreBuiltTransfer.PreBuiltQuantity,
    iItem.ItemNo, iItem.ItemDescription
FROM iPreBuiltTransfer
LEFT JOIN iItem ON iPreBuiltTransfer.ItemID = iItem.ItemID
GO

-- Stock picked for a build.
CREATE VIEW [vwTempInventory] AS
SELECT iTempInventory.TempInventorySelected, iTempInventory.TempInventoryID, iInventory.InventoryID, iInventory.ItemID,
    iItem.ItemNo, iItem.ItemDescription, iInventory.InventoryInStockQty, iSite.SiteName, iLocation.LocationName
FROM iTempInventory
INNER JOIN iInventory ON iTempInventory.InventoryID = iInventory.InventoryID
INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID
LEFT JOIN iLocation ON iInventory.LocationID = iLocation.LocationID
LEFT JOIN iSite ON iLocation.SiteID = iSite.SiteID
GO

-- Item tracking picked for a build (the child band of vwTempInventory, by InventoryID).
CREATE VIEW [vwTempInventoryItemTracking] AS
SELECT iTempInventoryItemTracking.TempInventoryItemTrackingSelected, iTempInventoryItemTracking.TempInventoryItemTrackingID,
    iTempInventoryItemTracking.InventoryItemTrackingID, iInventoryItemTracking.InventoryID, iInventory.ItemID,
    iInventoryItemTracking.SerialNumber, iInventoryItemTracking.PalletID, iPallet.PalletDescription,
    iInventoryItemTracking.LotID, iLot.LotDescription, iInventoryItemTracking.DateCode, iInventoryItemTracking.Quantity,
    iInventoryItemTracking.CheckOutQuantity
FROM iTempInventoryItemTracking
INNER JOIN iInventoryItemTracking ON iTempInventoryItemTracking.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID
INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID
LEFT JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID
LEFT JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID
GO

-- Lines of a sale order to pick (rptPickList). Filter: SaleOrderID.
CREATE VIEW [vwSaleOrderItemBySaleOrderID] AS
SELECT iSaleOrderItem.SaleOrderItemID, iSaleOrderItem.SaleOrderID, iSaleOrder.SaleOrderNo, iSaleOrder.SaleOrderDate,
    iSaleOrder.iCustomerCompanyID, xCompanies.CompanyName, iSaleOrder.SaleOrderDeliveryNote, iSaleOrderItem.ItemID,
    iItem.ItemNo, iItem.ItemDescription, iSaleOrderItem.SaleOrderItemQty, iSaleOrderItem.SaleOrderItemPrice,
    iSaleOrderItem.SaleOrderItemPickedQty
FROM iSaleOrderItem
INNER JOIN iSaleOrder ON iSaleOrderItem.SaleOrderID = iSaleOrder.SaleOrderID
INNER JOIN iItem ON iSaleOrderItem.ItemID = iItem.ItemID
LEFT JOIN xCompanies ON iSaleOrder.iCustomerCompanyID = xCompanies.CompanyID
GO

-- Purchase order report (dsReportPurchaseOrder), with the item's effective price and the supplier's
-- address. Filter: PurchaseOrderID.
CREATE VIEW [vwReportPurchaseOrder] AS
SELECT iPurchaseOrderItem.PurchaseOrderItemID, iPurchaseOrderItem.PurchaseOrderID, iPurchaseOrderItem.PurchaseOrderItemQty,
    iPurchaseOrderItem.ItemID, iPurchaseOrderItem.PurchaseOrderItemReceivedQty, iPurchaseOrder.PurchaseOrderNo,
    iPurchaseOrder.PurchaseOrderDateRequired, iPurchaseOrder.PurchaseOrderNote, iPurchaseOrder.PurchaseOrderDatePlaced,
    iPurchaseOrder.iSupplierCompanyID, iPurchaseOrder.PurchaseOrderRequisitioner, iPurchaseOrder.PurchaseOrderConfirmingTo,
    iPurchaseOrder.PurchaseOrderShipTo, iPurchaseOrder.PurchaseOrderShipvia, iPurchaseOrder.PurchaseOrderSupplierName,
    iPurchaseOrder.PurchaseOrderSupplierEmail, iItem.ItemNo, iItem.ItemDescription, iItem.ItemSupplierPartNo,
    iItem.ItemCategoryNo, xCompanies.CompanyName, xAddresses.AddressLine1, xAddresses.AddressLine2, xSuburbs.SuburbName,
    xPostcodes.PostcodeNumber, xStates.StateName, iItemPrice.ItemCost, iItemPrice.ItemPriceEffectiveDate,
    iItemPrice.ItemPriceEffective, iPurchaseOrderItem.PurchaseOrderCost, iPurchaseOrderItem.PurchaseOrderItemComment
FROM iPurchaseOrderItem
INNER JOIN iPurchaseOrder ON iPurchaseOrderItem.PurchaseOrderID = iPurchaseOrder.PurchaseOrderID
INNER JOIN iItem ON iPurchaseOrderItem.ItemID = iItem.ItemID
LEFT JOIN iItemPrice ON iItem.ItemID = iItemPrice.ItemID AND iItemPrice.ItemPriceEffective = 1
LEFT JOIN xCompanies ON iPurchaseOrder.iSupplierCompanyID = xCompanies.CompanyID
LEFT JOIN xAddresses ON xCompanies.CompanyID = xAddresses.CompanyID
LEFT JOIN xSuburbs ON xAddresses.SuburbID = xSuburbs.SuburbID
LEFT JOIN xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID
LEFT JOIN xStates ON xAddresses.StateID = xStates.StateID
GO

-- Lines of a purchase order (dsPurchaseOrderItem). Filter: PurchaseOrderID.
CREATE VIEW [vwPurchaseOrderItem] AS
SELECT iPurchaseOrderItem.PurchaseOrderItemID, iPurchaseOrderItem.PurchaseOrderID, iPurchaseOrderItem.ItemID, iItem.ItemNo,
    iItem.ItemAltNo, iItem.ItemSupplierPartNo, iItem.ItemCategoryNo, iItem.ItemDescription,
    iPurchaseOrderItem.PurchaseOrderItemComment, iPurchaseOrderItem.PurchaseOrderItemQty,
    iPurchaseOrderItem.PurchaseOrderItemReceivedQty, iItem.ItemTrackedBySerialNumber, iItem.ItemTrackedByPallet,
    iItem.ItemTrackedByLot, iPurchaseOrderItem.PurchaseOrderCost, iPurchaseOrderItem.InventoryID
FROM iPurchaseOrderItem
INNER JOIN iItem ON iPurchaseOrderItem.ItemID = iItem.ItemID
GO

-- Tasks of a job (dsTasks). Filter: JobID.
CREATE VIEW [vwTasks] AS
SELECT iTask.iTaskID, iTask.TaskDate, iTask.TaskNumber, iTask.JobID, iTask.TaskOrder, iTask.TaskDescription,
    iTask.TaskPriorityID, iTask.TaskDurationHours, iTask.TaskDurationMins, iTask.TaskDuration, iTask.TaskFixCost,
    iTask.TaskAssignToID, iTask.TaskStartDate, iTask.TaskCompleteDate, iTask.TaskPercentageComplete, iTask.TaskStatusID,
    iTask.TaskIsInvoiced, iTask.TaskIsFabrication, iTask.TaskComment
FROM iTask
GO

-- Recertified items of a job (dsRecertification and rptRecertification). Filters: JobID,
-- SerialNumber, RecertificationDate.
CREATE VIEW [vwRecertification] AS
SELECT iRecertification.RecertificationDate, xContacts.ContactFirstName, xContacts.ContactLastName, iItem.ItemNo,
    iItem.ItemDescription, iInventoryItemTracking.SerialNumber,
    iRecertificationConnectionToStructure.RecertificationConnectionToStructure,
    iRecertificationCondition.RecertificationCondition, iRecertificationLayoutQuality.RecertificationLayoutQuality,
    iRecertificationSignage.RecertificationSignage, iRecertification.RecertificationLongitutde,
    iRecertification.RecertificationLatitude, iRecertification.RecertificationID, iJob.JobNo, iJob.JobDescription,
    iItem.ItemNotes AS BudgetTotal, iItem.ItemBarcodeNo AS BudgetTravel, iItem.ItemCategoryNo AS BudgetOnsite,
    iItem.ItemManufacturerCompanyName AS ActualTotal, iItem.ItemSupplierCompanyName AS ActualTravel,
    iItem.ItemSupplierPartNo AS ActualOnsite, iRecertification.JobID
FROM iRecertification
INNER JOIN iInventoryItemTracking ON iRecertification.RecertificationSerialNumber = iInventoryItemTracking.SerialNumber
INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID
INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID
LEFT JOIN xContacts ON iRecertification.ContactID = xContacts.ContactID
LEFT JOIN iRecertificationCondition ON iRecertification.RecertificationConditionID = iRecertificationCondition.RecertificationConditionID
LEFT JOIN iRecertificationConnectionToStructure ON iRecertification.RecertificationConnectionToStructureID = iRecertificationConnectionToStructure.RecertificationConnectionToStructureID
LEFT JOIN iRecertificationLayoutQuality ON iRecertification.RecertificationLayoutQualityID = iRecertificationLayoutQuality.RecertificationLayoutQualityID
LEFT JOIN iRecertificationSignage ON iRecertification.RecertificationSignageID = iRecertificationSignage.RecertificationSignageID
LEFT JOIN iJob ON iRecertification.JobID = iJob.JobID
GO

-- Item report (rptItem, rpt_GJ_Item, rptItemBarcode, rptItemRequestPricing), with the effective
-- price. Filters: ItemNo, CategoryDescription, ItemType, ItemAltNo, ItemDescription, ItemCategoryNo,
-- ItemIsInactive.
CREATE VIEW [vwReportItem] AS
SELECT iItem.ItemID, iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iItem.ItemType, iItem.ItemCategoryNo,
    iItem.ItemBarcodeNo, iItem.ItemSupplierPartNo, iItem.ItemUnitOfMeasure, iItem.ItemIsInactive, iItem.CategoryID,
    iCategory.CategoryDescription, iItem.iSupplierCompanyID, iItem.ItemSupplierCompanyName, iItem.iManufacturerCompanyID,
    iItem.ItemManufacturerCompanyName, iItem.TaxID, iTax.TaxAmount, iItemPrice.ItemCost, iItemPrice.ItemAverageCost,
    iItemPrice.ItemSalePrice, iItemPrice.ItemSalePriceLevel1, iItemPrice.ItemSalePriceLevel2,
    iItemPrice.ItemSalePriceLevel3, iItemPrice.ItemSalePriceLevel4, iItemPrice.ItemSalePriceLevel5
FROM iItem
LEFT JOIN iCategory ON iItem.CategoryID = iCategory.CategoryID
LEFT JOIN iTax ON iItem.TaxID = iTax.TaxID
LEFT JOIN iItemPrice ON iItem.ItemID = iItemPrice.ItemID AND iItemPrice.ItemPriceEffective = 1
GO

-- Stock by site and location (rpt_GJ_Inventory). Filters: SiteID, LocationID.
CREATE VIEW [vwReportInventory] AS
SELECT iInventory.InventoryID, iInventory.ItemID, iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription,
    iCategory.CategoryDescription, iInventory.InventoryInStockQty, iInventory.InventoryMinStockQty,
    iInventory.InventoryMaxStockQty, iInventory.InventoryReorderStockQty, iInventory.InventoryPackedQty,
    iInventory.InventoryIsActive, iInventory.LocationID, iLocation.LocationName, iLocation.SiteID, iSite.SiteName
FROM iInventory
INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID
LEFT JOIN iCategory ON iItem.CategoryID = iCategory.CategoryID
LEFT JOIN iLocation ON iInventory.LocationID = iLocation.LocationID
LEFT JOIN iSite ON iLocation.SiteID = iSite.SiteID
GO

-- Companies with their addresses (rptCustomers). Filter: CompanyName.
CREATE VIEW [vwReportCustomers] AS
SELECT xCompanies.CompanyID, xCompanies.CompanyCode, xCompanies.CompanyName, xCompanies.CompanyABN,
    xCompanies.CompanyWebsite, xCompanies.CompanyIsActive, xCompanyTypes.CompanyTypeName, xAddresses.AddressID,
    xAddressTypes.AddressTypeName, xAddresses.AddressLine1, xAddresses.AddressLine2, xSuburbs.SuburbName,
    xStates.StateName, xPostcodes.PostcodeNumber, xCountries.CountryName
FROM xCompanies
LEFT JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID
LEFT JOIN xAddresses ON xCompanies.CompanyID = xAddresses.CompanyID
LEFT JOIN xAddressTypes ON xAddresses.AddressTypeID = xAddressTypes.AddressTypeID
LEFT JOIN xSuburbs ON xAddresses.SuburbID = xSuburbs.SuburbID
LEFT JOIN xStates ON xAddresses.StateID = xStates.StateID
LEFT JOIN xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID
LEFT JOIN xCountries ON xAddresses.CountryID = xCountries.CountryID
GO

-- Contacts by department (rptEmployee). Filter: DepartmentCode.
CREATE VIEW [vwReportsEmployee] AS
SELECT xContacts.ContactID, xContacts.ContactCode, xContacts.ContactFirstName, xContacts.ContactLastName,
    xContacts.ContactPosition, xContacts.ContactPhone1, xContacts.ContactPhone2, xContacts.ContactMobile,
    xContacts.ContactEmail, xContacts.ContactIsActive, xContacts.DepartmentID, xDepartment.DepartmentCode,
    xDepartment.DepartmentName, xContacts.CompanyID, xCompanies.CompanyName
FROM xContacts
INNER JOIN xDepartment ON xContacts.DepartmentID = xDepartment.DepartmentID
LEFT JOIN xCompanies ON xContacts.CompanyID = xCompanies.CompanyID
GO
