-- The handheld's SQL CE database (My Documents\CyrofenInventory.sdf on the device), as the synch reads and fills it:
-- Item and Inventory come from the desktop, RemoveItem and ReceivedItem are the scans made on the handheld.
CREATE TABLE Item (ItemID int PRIMARY KEY, ItemNo nvarchar(50), ItemDescription nvarchar(255), ItemBarcodeNo nvarchar(50),
    ItemTrackedBySerialNumber bit, ItemTrackedByPallet bit, ItemTrackedByLot bit, ItemTrackedByDateCode bit);
CREATE TABLE Inventory (InventoryItemTrackingID int PRIMARY KEY, InventoryID int, ItemID int, ItemNo nvarchar(50),
    ItemDescription nvarchar(255), SerialNumber nvarchar(50), PalletDescription nvarchar(50), LotDescription nvarchar(50),
    DateCode nvarchar(50), Quantity int, LocationID int, LocationName nvarchar(50));
CREATE TABLE RemoveItem (DeviceRowID uniqueidentifier COLLATE NOCASE PRIMARY KEY, InventoryItemTrackingID int NOT NULL,
    RemoveItemQuantity int NOT NULL, RemoveItemDate datetime, RemoveItemCustomer nvarchar(100));
CREATE TABLE ReceivedItem (DeviceRowID uniqueidentifier COLLATE NOCASE PRIMARY KEY, PurchaseOrderItemID int, ItemID int NOT NULL,
    ReceivedQuantity int NOT NULL, ReceivedDate datetime, SerialNumber nvarchar(50), DateCode nvarchar(50))
