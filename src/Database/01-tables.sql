-- Tables of the program's database (SQL Server), with the columns its SQL, typed DataSets and
-- adapters use. Keys the code leaves out of its INSERT are IDENTITY; keys it makes itself (Guid)
-- are UNIQUEIDENTIFIER. The column order is the one the data classes select in, except where an
-- adapter's Add...Row takes the values in another order (xAddresses, xAttachment, iLocation,
-- iInventoryCheckIn, iInventoryCheckOut, iInventoryNewPOItem): there the Add...Row order is kept.

CREATE TABLE [Contacts] (
    [ContactsID] BIGINT NOT NULL PRIMARY KEY,
    [ContactFirstName] NVARCHAR(255) NULL,
    [ContactLastName] NVARCHAR(255) NULL,
    [ContactIsEmployee] INT NULL,
    [ContactBarcode] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iAssemblyKitItem] (
    [AssemblyKitItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AssemblyKitID] INT NULL,
    [ItemID] BIGINT NULL,
    [AssemblyKitItemQuantity] INT NULL
)
GO

CREATE TABLE [iAttachment] (
    [AttachmentID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [iTaskID] UNIQUEIDENTIFIER NULL,
    [FileLocation] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iCategory] (
    [CategoryID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CategoryDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iDateCode] (
    [DateCodeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DateCodeDescription] NVARCHAR(255) NULL,
    [DateCodeIsActive] BIT NULL
)
GO

CREATE TABLE [iGoodsReceived] (
    [GoodsReceivedID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PurchaseOrderID] BIGINT NULL,
    [GoodsReceivedDateTime] DATETIME NULL,
    [GoodsReceivedNote] NVARCHAR(MAX) NULL,
    [GoodsReceivedQty] INT NULL,
    [ItemID] BIGINT NULL,
    [iEmployeeContactContactID] BIGINT NULL
)
GO

CREATE TABLE [iGPSPoints] (
    [GPSPointsID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [GPSPointsDate] DATETIME NULL,
    [GPSPointsLatitude] DECIMAL(18, 8) NULL,
    [GPSPointsLongitude] DECIMAL(18, 8) NULL,
    [TaskID] UNIQUEIDENTIFIER NULL,
    [ItemID] BIGINT NULL,
    [GPSPointsSerialNumber] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iInventory] (
    [InventoryID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryMinStockQty] INT NULL,
    [InventoryMaxStockQty] INT NULL,
    [InventoryReorderStockQty] INT NULL,
    [InventoryPackedQty] INT NULL,
    [ItemID] BIGINT NULL,
    [InventoryItemTrackingSelect] BIT NULL,
    [InventoryInStockQty] INT NULL,
    [LocationID] BIGINT NULL,
    [InventoryIsActive] BIT NULL
)
GO

CREATE TABLE [iInventoryCheckIn] (
    [InventoryCheckInID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryCheckInDate] DATETIME NULL,
    [InventoryCheckInUsername] NVARCHAR(255) NULL,
    [InventoryItemTrackingID] BIGINT NULL,
    [InventoryCheckInQuantity] INT NULL,
    [InventoryCheckInNote] NVARCHAR(MAX) NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [InventoryCheckInFrom] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iInventoryCheckOut] (
    [InventoryCheckOutID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryCheckOutDate] DATETIME NULL,
    [InventoryCheckOutUserName] NVARCHAR(255) NULL,
    [InventoryItemTrackingID] BIGINT NULL,
    [InventoryCheckOutQuantity] INT NULL,
    [InventoryCheckOutFirstName] NVARCHAR(255) NULL,
    [InventoryCheckOutLastName] NVARCHAR(255) NULL,
    [InventoryCheckOutSiteName] NVARCHAR(255) NULL,
    [InventoryCheckOutLocationName] NVARCHAR(255) NULL,
    [InventoryCheckOutJobNo] NVARCHAR(255) NULL,
    [InventoryCheckOutDueDate] DATETIME NULL,
    [InventoryCheckOutNote] NVARCHAR(MAX) NULL,
    [InventoryCheckOutIsReturn] BIT NULL,
    [InventoryCheckOutReturnDate] DATETIME NULL,
    [InventoryCheckOutIsRemain] BIT NULL
)
GO

CREATE TABLE [iInventoryItemTracking] (
    [InventoryItemTrackingID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryID] BIGINT NULL,
    [SerialNumber] NVARCHAR(255) NULL,
    [PalletID] BIGINT NULL,
    [LotID] BIGINT NULL,
    [Quantity] INT NULL,
    [DateCode] NVARCHAR(255) NULL,
    [CheckOutQuantity] INT NULL
)
GO

CREATE TABLE [iInventoryMove] (
    [InventoryMoveID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryMoveDate] DATETIME NULL,
    [InventoryMoveUserName] NVARCHAR(255) NULL,
    [InventoryMoveInventoryID] INT NULL,
    [InventoryMoveQty] INT NULL,
    [inventoryMoveSiteName] NVARCHAR(255) NULL,
    [InventoryMoveLocationName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iInventoryNewItem] (
    [InventoryNewItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryNewItemDate] DATETIME NULL,
    [InventoryNewItemUserName] NVARCHAR(255) NULL,
    [InventoryNewItemItemNo] NVARCHAR(255) NULL,
    [InventoryNewItemAltItemNo] NVARCHAR(255) NULL,
    [InventoryNewItemDescription] NVARCHAR(255) NULL,
    [InventoryNewItemCostPrice] MONEY NULL,
    [InventoryNewItemSalePrice] MONEY NULL
)
GO

CREATE TABLE [iInventoryNewJob] (
    [InventoryNewJobID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryNewJobDate] DATETIME NULL,
    [InventoryNewJobUserName] NVARCHAR(255) NULL,
    [InventoryNewJobNo] NVARCHAR(255) NULL,
    [InventoryNewJobSite] NVARCHAR(255) NULL,
    [InventoryNewJobLocation] NVARCHAR(255) NULL,
    [InventoryNewJobStartDate] DATETIME NULL,
    [InventoryNewJobFinishDate] DATETIME NULL
)
GO

CREATE TABLE [iInventoryNewJobItem] (
    [InventoryNewJobItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryNewJobItemDate] DATETIME NULL,
    [InventoryNewJobItemUserName] NVARCHAR(255) NULL,
    [NewJobNo] NVARCHAR(255) NULL,
    [NewJobItemNo] NVARCHAR(255) NULL,
    [NewJobItemQty] INT NULL
)
GO

CREATE TABLE [iInventoryNewPO] (
    [InventoryNewPOID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryNewPODate] DATETIME NULL,
    [InventoryNewPOUserName] NVARCHAR(255) NULL,
    [InventoryNewPONo] NVARCHAR(255) NULL,
    [InventoryNewPODatePlaced] DATETIME NULL,
    [InventoryNewPODateRequired] DATETIME NULL,
    [InventoryNewPOShipTo] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iInventoryNewPOItem] (
    [InventoryNewPOItemID] INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryNewPOItemDate] DATETIME NULL,
    [InventoryNewPOItemUserName] NVARCHAR(255) NULL,
    [NewPONo] NVARCHAR(255) NULL,
    [NewPOItemNo] NVARCHAR(255) NULL,
    [InventoryNewPOItemQty] INT NULL
)
GO

CREATE TABLE [iInventoryReceive] (
    [InventoryReceiveID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryReceiveDate] DATETIME NULL,
    [InventoryReceiveUserName] NVARCHAR(255) NULL,
    [InventoryItemTrackingID] BIGINT NULL,
    [InventoryReceiveQuantity] INT NULL,
    [InventoryReceivePONumber] NVARCHAR(255) NULL,
    [InventoryReceiveSupplier] NVARCHAR(255) NULL,
    [InventoryReceiveCustomer] NVARCHAR(255) NULL,
    [InventoryReceiveNote] NVARCHAR(MAX) NULL,
    [InventoryReceiveIsPrinted] BIT NULL
)
GO

CREATE TABLE [iInventoryRemove] (
    [InventoryRemoveID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryRemoveDate] DATETIME NULL,
    [InventoryRemoveUserName] NVARCHAR(255) NULL,
    [InventoryItemTrackingID] BIGINT NULL,
    [InventoryRemoveQuantity] INT NULL,
    [InventoryRemoveFirstName] NVARCHAR(255) NULL,
    [InventoryRemoveLastName] NVARCHAR(255) NULL,
    [InventoryRemoveSiteName] NVARCHAR(255) NULL,
    [InventoryRemoveLocationName] NVARCHAR(255) NULL,
    [InventoryRemoveJobNo] NVARCHAR(255) NULL,
    [InventoryRemoveNote] NVARCHAR(MAX) NULL
)
GO

CREATE TABLE [iInventoryStockTake] (
    [InventoryStockTakeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryStockTakeDate] DATETIME NULL,
    [InventoryStockTakeUserName] NVARCHAR(255) NULL,
    [InventoryStockTakeInventoryID] INT NULL,
    [InventoryStockTakePreviousQty] INT NULL,
    [InventoryStockTakeCurrentQty] INT NULL,
    [InventoryStockTakeDateStamp] DATETIME NULL
)
GO

CREATE TABLE [iInvoice] (
    [InvoiceID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [InvoiceDate] DATETIME NULL,
    [InvoiceNumber] NVARCHAR(255) NULL,
    [InvoiceLine] INT NULL,
    [InvoiceDescription] NVARCHAR(255) NULL,
    [InvoiceQuantity] INT NULL,
    [InvoiceAmount] DECIMAL(18, 2) NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [ContactID] DECIMAL(18, 0) NULL,
    [InvoiceOrderNumber] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iItem] (
    [ItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ItemNo] NVARCHAR(255) NULL,
    [ItemAltNo] NVARCHAR(255) NULL,
    [ItemDescription] NVARCHAR(255) NULL,
    [ItemCheckoutLength] INT NULL,
    [ItemTrackedBySerialNumber] BIT NULL,
    [ItemTrackedByPallet] BIT NULL,
    [ItemTrackedByLot] BIT NULL,
    [ItemUserRequirementByPO] BIT NULL,
    [ItemUserRequirementBySupplier] BIT NULL,
    [ItemUserRequirementByCustomer] BIT NULL,
    [ItemUnitOfMeasure] NVARCHAR(255) NULL,
    [ItemDimensionUnit] NVARCHAR(255) NULL,
    [ItemLength] MONEY NULL,
    [ItemWidth] MONEY NULL,
    [ItemHeight] MONEY NULL,
    [ItemWeightUnit] NVARCHAR(255) NULL,
    [ItemWeight] MONEY NULL,
    [ItemNotes] NTEXT NULL,
    [ItemSupplierPartNo] NVARCHAR(255) NULL,
    [iManufacturerCompanyID] BIGINT NULL,
    [iSupplierCompanyID] BIGINT NULL,
    [ItemIsInactive] BIT NULL,
    [ItemTrackedByDateCode] BIT NULL,
    [ItemType] NVARCHAR(255) NULL,
    [TaxID] BIGINT NULL,
    [CategoryID] BIGINT NULL,
    [ItemManufacturerCompanyName] NVARCHAR(255) NULL,
    [ItemSupplierCompanyName] NVARCHAR(255) NULL,
    [ItemCategoryNo] NVARCHAR(255) NULL,
    [ItemBarcodeNo] NVARCHAR(255) NULL,
    [ItemPicture] IMAGE NULL
)
GO

CREATE TABLE [iItemCertify] (
    [ItemCertifyID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [ItemCertifyDate] DATETIME NULL,
    [ItemCertifyNote] NVARCHAR(MAX) NULL,
    [ContactID] DECIMAL(18, 0) NULL,
    [ItemNo] NVARCHAR(255) NULL,
    [ItemCertifySerial] NVARCHAR(255) NULL,
    [ItemCertifyStatus] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iItemCheckOut] (
    [ItemCheckOutID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ItemID] BIGINT NULL,
    [ItemCheckOutDateTime] DATETIME NULL,
    [ItemCheckOutNote] NVARCHAR(MAX) NULL,
    [ItemCheckOutSerialNumber] NVARCHAR(255) NULL,
    [PalletID] BIGINT NULL,
    [LotID] BIGINT NULL,
    [ContactID] BIGINT NULL,
    [JobID] BIGINT NULL,
    [ItemCheckOutIsReturned] BIT NULL,
    [ItemCheckOutReturnDateTime] DATETIME NULL,
    [LocationID] BIGINT NULL
)
GO

CREATE TABLE [iItemJob] (
    [ItemJobID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [InventoryRemoveID] DECIMAL(18, 0) NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [InventoryRemoveQuantity] INT NULL,
    [InventoryRemoveJobNo] NVARCHAR(255) NULL,
    [SerialNumber] NVARCHAR(255) NULL,
    [ItemID] DECIMAL(18, 0) NULL,
    [InventoryID] DECIMAL(18, 0) NULL
)
GO

CREATE TABLE [iItemPrice] (
    [ItemPriceID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ItemID] BIGINT NULL,
    [ItemPriceEffectiveDate] DATETIME NULL,
    [ItemCost] MONEY NULL,
    [ItemAverageCost] MONEY NULL,
    [ItemSalePrice] MONEY NULL,
    [ItemSalePriceLevel1] MONEY NULL,
    [ItemSalePriceLevel2] MONEY NULL,
    [ItemSalePriceLevel3] MONEY NULL,
    [ItemSalePriceLevel4] MONEY NULL,
    [ItemSalePriceLevel5] MONEY NULL,
    [ItemPriceEffective] BIT NULL
)
GO

CREATE TABLE [iItemTracking] (
    [ItemTrackingID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ItemTrackingSerialNumber] NVARCHAR(255) NULL,
    [PalletID] BIGINT NULL,
    [LotID] BIGINT NULL,
    [IsInInventory] BIT NULL,
    [InventoryID] BIGINT NULL
)
GO

CREATE TABLE [iJob] (
    [JobID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [JobDescription] NVARCHAR(255) NULL,
    [JobNo] NVARCHAR(255) NULL,
    [JobStartDate] DATETIME NULL,
    [JobFinishDate] DATETIME NULL,
    [JobIsInactive] BIT NULL,
    [JobPercentageComplete] INT NULL,
    [JobIsComplete] BIT NULL,
    [iEmployeeContactContactID] BIGINT NULL,
    [JobContact] NVARCHAR(255) NULL,
    [JobSite] NVARCHAR(255) NULL,
    [JobLocation] NVARCHAR(255) NULL,
    [JobCustomerName] NVARCHAR(255) NULL,
    [JobIsSentToMYOB] BIT NULL,
    [JobSentToMYOBDate] DATETIME NULL,
    [JobAdditionalNote] NVARCHAR(MAX) NULL,
    [JobIsProgress] BIT NULL,
    [JobIsPending] BIT NULL,
    [JobIsSignOff] BIT NULL,
    [JobOrderNumber] NVARCHAR(255) NULL,
    [JobQuotedPrice] DECIMAL(18, 2) NULL
)
GO

CREATE TABLE [iJobContacts] (
    [JobContactsID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [JobContactTypeID] UNIQUEIDENTIFIER NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [JobContactName] NVARCHAR(255) NULL,
    [JobContactPhone] NVARCHAR(255) NULL,
    [JobContactMobile] NVARCHAR(255) NULL,
    [JobContactEmail] NVARCHAR(255) NULL,
    [JobContactIsActive] BIT NULL
)
GO

CREATE TABLE [iJobContactType] (
    [JobContactTypeID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [JobContactTypeDescription] NVARCHAR(255) NULL,
    [JobContactTypeIsActive] BIT NULL
)
GO

CREATE TABLE [iJobCopyRegister] (
    [JobCopyRegisterID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [JobCopyRegisterFrom] DECIMAL(18, 0) NULL,
    [JobCopyRegisterTo] DECIMAL(18, 0) NULL,
    [JobCopyRegisterDate] DATETIME NULL
)
GO

CREATE TABLE [iJobItem] (
    [JobItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [JobID] BIGINT NULL,
    [ItemID] BIGINT NULL,
    [JobItemQty] INT NULL,
    [JobItemSerial] VARCHAR(255) NULL
)
GO

CREATE TABLE [iJobKPI] (
    [JobKPIID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [JobKPIDate] DATETIME NULL,
    [JobKPIOrder] INT NULL,
    [JobKPIDescription] NVARCHAR(255) NULL,
    [ContactID] DECIMAL(18, 0) NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [JobKPIDurationPercentage] DECIMAL(18, 2) NULL,
    [JobKPICompletePercentage] DECIMAL(18, 2) NULL,
    [JobKPIStartDate] DATETIME NULL,
    [JobKPILastCheckDate] DATETIME NULL,
    [JobKPIIsActive] BIT NULL
)
GO

CREATE TABLE [iKitItems] (
    [KitItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [KitID] INT NULL,
    [ItemID] BIGINT NULL,
    [KitItemQuantity] INT NULL
)
GO

CREATE TABLE [iLabelName] (
    [LabelNameID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [LabelNameForm] NVARCHAR(255) NULL,
    [LabelNameText] NVARCHAR(255) NULL,
    [LabelNameValue] NVARCHAR(255) NULL
)
GO

CREATE TABLE [ilnkTaskItems] (
    [ilnkTaskItemsID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [TaskID] UNIQUEIDENTIFIER NULL,
    [ItemID] DECIMAL(18, 0) NULL,
    [lnkTaskItemsQuantity] DECIMAL(18, 2) NULL,
    [lnkTaskItemsIsActive] BIT NULL,
    [lnkTaskItemsDate] DATETIME NULL,
    [lnkTaskItemsPicked] INT NULL
)
GO

CREATE TABLE [iLocation] (
    [LocationID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SiteID] BIGINT NULL,
    [LocationName] NVARCHAR(255) NULL,
    [LocationIsActive] BIT NULL DEFAULT 1
)
GO

CREATE TABLE [iLot] (
    [LotID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [LotDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iMobileDevice] (
    [MobileDeviceID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [MobileDeviceName] NVARCHAR(255) NULL,
    [MobileDeviceDate] DATETIME NULL,
    [ContactID] DECIMAL(18, 0) NULL,
    [MobileDeviceAction] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iMYOBLogging] (
    [iMYOBLoggingID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [MYOBLoggingDate] DATETIME NULL,
    [MYOBLoggingType] NVARCHAR(255) NULL,
    [MYOBLoggingCode] NVARCHAR(255) NULL,
    [MYOBLoggingDescription] NVARCHAR(255) NULL,
    [MYOBLoggingAmount] DECIMAL(18, 2) NULL,
    [MYOBLoggingUser] NVARCHAR(255) NULL,
    [MYOBLoggingError] NVARCHAR(255) NULL,
    [MYOBLoggingReceivedItemID] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iPallet] (
    [PalletID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PalletDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iPickingList] (
    [PickingListID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PickingSlipID] BIGINT NULL,
    [PickingListQty] INT NULL,
    [PickingListNote] NVARCHAR(MAX) NULL,
    [ItemID] BIGINT NULL
)
GO

CREATE TABLE [iPickingSlip] (
    [PickingSlipID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PickingSlipDateTime] DATETIME NULL,
    [PickingSlipTitle] NVARCHAR(255) NULL,
    [PickingSlipNote] NVARCHAR(MAX) NULL,
    [PickingSlipNo] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iPickingSlipItem] (
    [PickingSlipItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PickingSlipID] BIGINT NULL,
    [ItemID] BIGINT NULL,
    [PickingSlipItemNote] NVARCHAR(MAX) NULL,
    [PickingSlipItemQty] INT NULL
)
GO

CREATE TABLE [iPreBuiltTransfer] (
    [PreBuiltTransferID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ItemID] BIGINT NULL,
    [PreBuiltQuantity] INT NULL
)
GO

CREATE TABLE [iPurchaseOrder] (
    [PurchaseOrderID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PurchaseOrderNo] NVARCHAR(255) NULL,
    [PurchaseOrderDateRequired] DATETIME NULL,
    [PurchaseOrderIsClosed] BIT NULL,
    [PurchaseOrderNote] NVARCHAR(MAX) NULL,
    [PurchaseOrderDatePlaced] DATE NULL,
    [PurchaseOrderStatus] NVARCHAR(255) NULL,
    [iSupplierCompanyID] BIGINT NULL,
    [PurchaseOrderRequisitioner] NVARCHAR(255) NULL,
    [PurchaseOrderConfirmingTo] NVARCHAR(255) NULL,
    [PurchaseOrderShipTo] NVARCHAR(255) NULL,
    [PurchaseOrderShipvia] NVARCHAR(255) NULL,
    [PurchaseOrderSupplierName] NVARCHAR(255) NULL,
    [PurchaseOrderSupplierEmail] NVARCHAR(255) NULL,
    [PurchaseOrderModified] DATETIME NULL
)
GO

CREATE TABLE [iPurchaseOrderItem] (
    [PurchaseOrderItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PurchaseOrderID] BIGINT NULL,
    [PurchaseOrderItemQty] INT NULL,
    [ItemID] BIGINT NULL,
    [PurchaseOrderItemReceivedQty] INT NULL,
    [PurchaseOrderItemModified] DATETIME NULL,
    [PurchaseOrderCost] DECIMAL(18, 2) NULL,
    [InventoryID] DECIMAL(18, 0) NULL,
    [PurchaseOrderItemComment] NVARCHAR(MAX) NULL
)
GO

CREATE TABLE [iReceivedItem] (
    [iReceivedItemID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [PurchaseOrderItemID] DECIMAL(18, 0) NULL,
    [ReceivedQuantity] INT NULL,
    [ReceivedDate] DATETIME NULL,
    [ReceivedSentToMYOB] BIT NULL,
    [InventoryID] DECIMAL(18, 0) NULL,
    [ReceivedItemIsItem] BIT NULL
)
GO

CREATE TABLE [iRecertification] (
    [RecertificationID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [RecertificationDate] DATETIME NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [RecertificationSerialNumber] NVARCHAR(255) NULL,
    [ContactID] DECIMAL(18, 0) NULL,
    [RecertificationBuildingName] NVARCHAR(255) NULL,
    [RecertificationConnectionToStructureID] UNIQUEIDENTIFIER NULL,
    [RecertificationConditionID] UNIQUEIDENTIFIER NULL,
    [RecertificationLayoutQualityID] UNIQUEIDENTIFIER NULL,
    [RecertificationSignageID] UNIQUEIDENTIFIER NULL,
    [RecertificationLatitude] DECIMAL(18, 8) NULL,
    [RecertificationLongitutde] DECIMAL(18, 8) NULL,
    [RecertificationNote] NVARCHAR(MAX) NULL
)
GO

CREATE TABLE [iRecertificationCondition] (
    [RecertificationConditionID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [RecertificationCondition] NVARCHAR(255) NULL,
    [RecertificationConditionOrder] INT NULL,
    [RecertificationConditionIsActive] BIT NULL
)
GO

CREATE TABLE [iRecertificationConnectionToStructure] (
    [RecertificationConnectionToStructureID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [RecertificationConnectionToStructure] NVARCHAR(255) NULL,
    [RecertificationConnectionToStructureOrder] INT NULL,
    [RecertificationConnectionToStructureIsActive] BIT NULL
)
GO

CREATE TABLE [iRecertificationLayoutQuality] (
    [RecertificationLayoutQualityID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [RecertificationLayoutQuality] NVARCHAR(255) NULL,
    [RecertificationLayoutQualityOrder] INT NULL,
    [RecertificationLayoutQualityIsActive] BIT NULL
)
GO

CREATE TABLE [iRecertificationSignage] (
    [RecertificationSignageID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [RecertificationSignage] NVARCHAR(255) NULL,
    [RecertificationSignageOrder] INT NULL,
    [RecertificationSignageIsActive] BIT NULL
)
GO

CREATE TABLE [iRecertificationStatus] (
    [RecertificationStatusID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [RecertificationStatus] NVARCHAR(255) NULL,
    [RecertificationStatusOrder] INT NULL,
    [RecertificationStatusIsActive] BIT NULL
)
GO

CREATE TABLE [iRemoveItem] (
    [RemoveItemID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [RemoveItemDate] DATETIME NULL,
    [InventoryID] DECIMAL(18, 0) NULL,
    [RemoveItemQuantity] INT NULL,
    [RemoveItemPallet] NVARCHAR(255) NULL,
    [RemoveItemLot] NVARCHAR(255) NULL,
    [RemoveItemSerial] NVARCHAR(255) NULL,
    [RemoveItemMachine] NVARCHAR(255) NULL,
    [RemoveItemIsActive] BIT NULL,
    [RemoveItemGrouping] NVARCHAR(255) NULL,
    [RemoveItemCustomer] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iRequestPicking] (
    [RequestPickingID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [JobID] DECIMAL(18, 0) NULL,
    [TaskID] UNIQUEIDENTIFIER NULL,
    [ItemID] DECIMAL(18, 0) NULL,
    [RequestPickingDate] DATETIME NULL,
    [RequestPickingNote] NVARCHAR(MAX) NULL,
    [RequestPickingRequiredDate] DATETIME NULL,
    [RequestPickingQuantity] INT NULL,
    [RequestPickingRequestedBy] DECIMAL(18, 0) NULL,
    [RequestPickingPickedBy] DECIMAL(18, 0) NULL,
    [RequestPickingQtyPicked] NVARCHAR(255) NULL,
    [RequestPickingCompleteDate] DATETIME NULL,
    [RequestPickingCourier] NVARCHAR(255) NULL,
    [RequestPickingKey] UNIQUEIDENTIFIER NULL,
    [RequestPickingIsComplete] BIT NULL
)
GO

CREATE TABLE [iReturnItem] (
    [ReturnItemID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [ReturnDate] DATETIME NULL,
    [ContactID] DECIMAL(18, 0) NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [InventoryID] DECIMAL(18, 0) NULL,
    [SerialNumber] NVARCHAR(255) NULL,
    [ReturnQty] INT NULL
)
GO

CREATE TABLE [iSaleOrder] (
    [SaleOrderID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SaleOrderNo] NVARCHAR(255) NULL,
    [iCustomerCompanyID] BIGINT NULL,
    [SaleOrderDate] DATETIME NULL,
    [SaleOrderDeliveryNote] NVARCHAR(MAX) NULL,
    [SaleOrderGeneralNote] NVARCHAR(MAX) NULL,
    [SaleOrderIsClosed] BIT NULL,
    [SaleOrderIsInactive] BIT NULL
)
GO

CREATE TABLE [iSaleOrderItem] (
    [SaleOrderItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SaleOrderID] BIGINT NULL,
    [ItemID] BIGINT NULL,
    [SaleOrderItemQty] INT NULL,
    [SaleOrderItemPrice] MONEY NULL,
    [SaleOrderItemPickedQty] INT NULL
)
GO

CREATE TABLE [iSerialStocktake] (
    [SerialStocktakeID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [SerialStocktakeCode] NVARCHAR(255) NULL,
    [SerialStocktakeDate] DATETIME NULL,
    [InventoryID] BIGINT NULL,
    [SerialStocktakeSerialNo] NVARCHAR(255) NULL,
    [SerialStocktakeLength] DECIMAL(18, 2) NULL,
    [SerialStocktakeMobile] NVARCHAR(255) NULL,
    [SerialStocktakeIsComplete] BIT NULL
)
GO

CREATE TABLE [iSite] (
    [SiteID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SiteName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iStockTakeLevel] (
    [StockTakeLevelID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryID] BIGINT NULL,
    [StockTakeLevelPrevious] INT NULL,
    [StockTakeLevelCurrent] INT NULL,
    [StockTakeLevelDateStamp] DATETIME NULL
)
GO

CREATE TABLE [iTask] (
    [iTaskID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [TaskNumber] NVARCHAR(255) NULL,
    [TaskDate] DATETIME NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [TaskDescription] NVARCHAR(255) NULL,
    [TaskPriorityID] UNIQUEIDENTIFIER NULL,
    [TaskOrder] INT NULL,
    [TaskDuration] DECIMAL(18, 2) NULL,
    [TaskStatusID] UNIQUEIDENTIFIER NULL,
    [TaskStartDate] DATETIME NULL,
    [TaskCompleteDate] DATETIME NULL,
    [TaskAssignToID] DECIMAL(18, 0) NULL,
    [TaskPercentageComplete] INT NULL,
    [TaskComment] NVARCHAR(MAX) NULL,
    [TaskIsInvoiced] BIT NULL,
    [TaskDurationHours] INT NULL,
    [TaskDurationMins] INT NULL,
    [TaskIsFabrication] BIT NULL,
    [TaskIsEmailNotification] BIT NULL,
    [TaskNote] NVARCHAR(MAX) NULL,
    [TaskFixCost] DECIMAL(18, 2) NULL
)
GO

CREATE TABLE [iTaskPriority] (
    [iTaskPriorityID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [TaskPriorityOrder] INT NULL,
    [TaskPriorityDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iTaskStatus] (
    [iTaskStatusID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [TaskStatusOrder] INT NULL,
    [TaskStatusDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iTax] (
    [TaxID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TaxAmount] FLOAT NULL
)
GO

CREATE TABLE [iTempInventory] (
    [TempInventoryID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryID] BIGINT NULL,
    [TempInventorySelected] BIT NULL
)
GO

CREATE TABLE [iTempInventoryItemTracking] (
    [TempInventoryItemTrackingID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryItemTrackingID] BIGINT NULL,
    [TempInventoryItemTrackingSelected] BIT NULL
)
GO

CREATE TABLE [iTempItem] (
    [TempItemID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [QuantitySelected] INT NULL,
    [InventoryItemTrackingID] BIGINT NULL
)
GO

CREATE TABLE [iTempPick] (
    [TempPickID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryItemTrackingID] BIGINT NULL,
    [TempPickQty] INT NULL,
    [TempBackOrderQty] INT NULL
)
GO

CREATE TABLE [iTempSynch] (
    [TempSynchID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [TaskItemID] UNIQUEIDENTIFIER NULL,
    [InventoryRemoveID] DECIMAL(18, 0) NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [InventoryRemoveQuantity] INT NULL,
    [InventoryRemoveJobNo] NVARCHAR(255) NULL,
    [SerialNumber] NVARCHAR(255) NULL,
    [ItemID] DECIMAL(18, 0) NULL,
    [InventoryID] DECIMAL(18, 0) NULL,
    [TempSynchMachine] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iTimeSheet] (
    [TimeSheetID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [TimeSheetDate] DATETIME NULL,
    [ContactID] DECIMAL(18, 0) NULL,
    [JobID] DECIMAL(18, 0) NULL,
    [TaskID] UNIQUEIDENTIFIER NULL,
    [TimeSheetStartDate] DATETIME NULL,
    [ItemID] DECIMAL(18, 0) NULL,
    [TimeSheetSerial] NVARCHAR(255) NULL,
    [TimeSheetActionID] UNIQUEIDENTIFIER NULL
)
GO

CREATE TABLE [iTimeSheetAction] (
    [TimeSheetActionID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [TimeSheetActionCode] NVARCHAR(255) NULL,
    [TimeSheetActionDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iTransaction] (
    [iTransactionID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [iTransactionTypeID] BIGINT NULL,
    [iTransactionDate] DATETIME NULL,
    [iTransactionNote] NVARCHAR(MAX) NULL,
    [iTransactionQuantity] INT NULL,
    [ContactID] BIGINT NULL,
    [InventoryItemTrackingID] BIGINT NULL
)
GO

CREATE TABLE [iTransactionType] (
    [iTransactionTypeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [iTransactionTypeNo] NVARCHAR(255) NULL,
    [iTransactionTypeDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [iTransfer] (
    [TransferID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InventoryItemTrackingID] BIGINT NULL,
    [TransferQty] INT NULL
)
GO

CREATE TABLE [xAddresses] (
    [AddressID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AddressLine1] NVARCHAR(255) NULL,
    [AddressLine2] NVARCHAR(255) NULL,
    [AddressTypeID] BIGINT NULL,
    [SuburbID] BIGINT NULL,
    [StateID] BIGINT NULL,
    [PostcodeID] BIGINT NULL,
    [CountryID] BIGINT NULL,
    [CompanyID] BIGINT NULL
)
GO

CREATE TABLE [xAddressTypes] (
    [AddressTypeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AddressTypeName] NVARCHAR(255) NULL,
    [AddressTypeShow] BIT NULL
)
GO

CREATE TABLE [xAttachment] (
    [AttachmentID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ContactID] BIGINT NULL,
    [AttachmentFileName] NVARCHAR(255) NULL,
    [AttachmentTypeID] BIGINT NULL
)
GO

CREATE TABLE [xAttachmentType] (
    [AttachmentTypeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AttachmentTypeDescription] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xCompanies] (
    [CompanyID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CompanyCode] NVARCHAR(255) NULL,
    [CompanyName] NVARCHAR(255) NULL,
    [CompanyABN] NVARCHAR(255) NULL,
    [CompanyDate] DATETIME NULL,
    [CompanyIsActive] BIT NULL,
    [CompanyNote] NVARCHAR(MAX) NULL,
    [CompanyTypeID] BIGINT NULL,
    [CompanyWebsite] NVARCHAR(255) NULL,
    [CompanyPricingLevel] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xCompanyTypes] (
    [CompanyTypeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CompanyTypeName] NVARCHAR(255) NULL,
    [CompanyTypeShow] BIT NULL
)
GO

CREATE TABLE [xConfigurations] (
    [ConfigurationKey] NVARCHAR(255) NOT NULL PRIMARY KEY,
    [ConfigurationValue] NVARCHAR(255) NULL,
    [ConfigurationPC] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xContacts] (
    [ContactID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ContactCode] NVARCHAR(255) NULL,
    [ContactPosition] NVARCHAR(255) NULL,
    [ContactFirstName] NVARCHAR(255) NULL,
    [ContactLastName] NVARCHAR(255) NULL,
    [ContactInitials] NVARCHAR(255) NULL,
    [ContactPhone1] NVARCHAR(255) NULL,
    [ContactPhone2] NVARCHAR(255) NULL,
    [ContactMobile] NVARCHAR(255) NULL,
    [ContactFax] NVARCHAR(255) NULL,
    [ContactEmail] NVARCHAR(255) NULL,
    [ContactNote] NVARCHAR(MAX) NULL,
    [ContactIsActive] BIT NULL,
    [SalutationID] BIGINT NULL,
    [CompanyID] BIGINT NULL,
    [DepartmentID] BIGINT NULL,
    [ContactPicture] IMAGE NULL
)
GO

CREATE TABLE [xCountries] (
    [CountryID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CountryCode] NVARCHAR(255) NULL,
    [CountryName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xDefaults] (
    [DefaultID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DefaultKey] NVARCHAR(255) NULL,
    [DefaultValue] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xDepartment] (
    [DepartmentID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DepartmentCode] NVARCHAR(255) NULL,
    [DepartmentName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xErrorLogging] (
    [LogId] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [LogDescription] INT NULL,
    [LogDate] DATETIME NULL,
    [UserID] BIGINT NULL
)
GO

CREATE TABLE [xFormMenu] (
    [FormMenuID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [FormMenuName] NVARCHAR(255) NULL,
    [FormMenuParent] NVARCHAR(255) NULL,
    [FormMenuParentEnable] BIT NULL,
    [FormMenuParentVisible] BIT NULL,
    [FormMenuChild] NVARCHAR(255) NULL,
    [FormMenuChildEnable] BIT NULL,
    [FormMenuChildVisible] BIT NULL,
    [PrivilegeID] DECIMAL(18, 0) NULL,
    [FormMenuIsActive] BIT NULL,
    [FormMenuOrder] INT NULL,
    [FormMenuChildOrder] INT NULL
)
GO

CREATE TABLE [xLicenses] (
    [LicenseKey] NVARCHAR(255) NOT NULL PRIMARY KEY,
    [LicenseValue] NVARCHAR(255) NULL,
    [LicenseDate] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xLicenseServer] (
    [LicenseServerKey] NVARCHAR(255) NOT NULL PRIMARY KEY,
    [LicenseServerValue] NVARCHAR(255) NULL,
    [LicenseServerDate] DATETIME NULL
)
GO

CREATE TABLE [xLoggingError] (
    [LoggingErrorID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [LoggingErrorDate] DATETIME NULL,
    [LoggingErrorMessage] NVARCHAR(MAX) NULL,
    [LoggingErrorFunction] NVARCHAR(255) NULL,
    [LoggingErrorMachine] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xLogo] (
    [LogoID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [LogoImage] IMAGE NULL
)
GO

CREATE TABLE [xMobileMenu] (
    [MobileMenuID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [PrivilegeID] DECIMAL(18, 0) NULL,
    [MobileMenuViewJob] BIT NULL,
    [MobileMenuNewJob] BIT NULL,
    [MobileMenuReceive] BIT NULL,
    [MobileMenuRemove] BIT NULL,
    [MobileMenuCheckIn] BIT NULL,
    [MobileMenuCheckOut] BIT NULL,
    [MobileMenuMove] BIT NULL,
    [MobileMenuStocktake] BIT NULL,
    [MobileMenuAdmin] BIT NULL
)
GO

CREATE TABLE [xPostcodes] (
    [PostcodeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PostcodeNumber] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xPriceView] (
    [PriceViewID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [PrivilegeID] DECIMAL(18, 0) NULL,
    [PriceViewCost] BIT NULL,
    [PriceViewAverage] BIT NULL,
    [PriceViewSale] BIT NULL,
    [PriceViewSale1] BIT NULL,
    [PriceViewSale2] BIT NULL,
    [PriceViewSale3] BIT NULL,
    [PriceViewSale4] BIT NULL,
    [PriceViewSale5] BIT NULL
)
GO

CREATE TABLE [xPriviledgeAdmin] (
    [PriviledgeAdminID] UNIQUEIDENTIFIER NOT NULL PRIMARY KEY,
    [PriviledgeAdminForm] NVARCHAR(255) NULL,
    [PriviledgeAdminMenu] NVARCHAR(255) NULL,
    [PriviledgeAdminObjects] NVARCHAR(255) NULL,
    [PrivilegeID] DECIMAL(18, 0) NULL,
    [PriviledgeAdminEnable] BIT NULL,
    [PriviledgeAdminVisible] BIT NULL
)
GO

CREATE TABLE [xPrivileges] (
    [PrivilegeID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PrivilegeLevel] INT NULL,
    [PrivilegeDescription] NVARCHAR(255) NULL,
    [PrivilegeIsActive] BIT NULL DEFAULT 1
)
GO

CREATE TABLE [xSalutation] (
    [SalutationID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SalutationName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xStates] (
    [StateID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [StateName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xStatus] (
    [StatusID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [StatusName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xSuburbs] (
    [SuburbID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SuburbName] NVARCHAR(255) NULL
)
GO

CREATE TABLE [xUsers] (
    [UserID] BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UserName] NVARCHAR(255) NULL,
    [UserPassword] NVARCHAR(255) NULL,
    [UserIsActive] BIT NULL,
    [PrivilegeID] BIGINT NULL,
    [ContactID] BIGINT NULL
)
GO
