-- Stand-in for a MYOB company file: the cards (customers, suppliers, employees) and addresses that the program reads,
-- and the sales (invoice lines) and purchases (purchase order lines) written to MYOB, which are kept here.
CREATE TABLE Customers (CardRecordID INTEGER PRIMARY KEY, CardIdentification TEXT, Name TEXT);
CREATE TABLE Suppliers (CardRecordID INTEGER PRIMARY KEY, CardIdentification TEXT, Name TEXT);
CREATE TABLE Employees (CardRecordID INTEGER PRIMARY KEY, CardIdentification TEXT, Name TEXT);
CREATE TABLE Address (CardRecordID INTEGER, Location INTEGER, Street TEXT, StreetLine1 TEXT, StreetLine2 TEXT, StreetLine3 TEXT,
    StreetLine4 TEXT, City TEXT, State TEXT, Postcode TEXT, Country TEXT, Phone1 TEXT, Phone2 TEXT, Phone3 TEXT,
    PRIMARY KEY (CardRecordID, Location));
CREATE TABLE Sales (SaleLineID INTEGER PRIMARY KEY, InvoiceDate TEXT, CardRecordID INTEGER, CustomerName TEXT, ContactName TEXT,
    JobNumber TEXT, CustomerPONumber TEXT, ItemNumber TEXT, Description TEXT, Quantity REAL, UnitPrice REAL, TaxInclusive INTEGER,
    AccountNumber TEXT);
CREATE TABLE Purchases (PurchaseLineID INTEGER PRIMARY KEY, PurchaseDate TEXT, CardRecordID INTEGER, SupplierName TEXT,
    PurchaseOrderNumber TEXT, ItemNumber TEXT, Description TEXT, Quantity REAL, UnitPrice REAL, AccountNumber TEXT);

-- The company's cards. Each has a postal address (Location 1) and a delivery address (Location 2).
INSERT INTO Customers VALUES (1, 'CUS001', 'Harbour Constructions');
INSERT INTO Customers VALUES (2, 'CUS002', 'Westfield Plumbing');
INSERT INTO Customers VALUES (3, 'CUS003', 'Northside Electrical');
INSERT INTO Suppliers VALUES (101, 'SUP001', 'Allied Hardware Supplies');
INSERT INTO Suppliers VALUES (102, 'SUP002', 'Coastal Fasteners');
INSERT INTO Employees VALUES (201, 'EMP001', 'Sam Carter');
INSERT INTO Address VALUES (1, 1, 'PO Box 12', 'PO Box 12', '', '', '', 'Sydney', 'NSW', '2000', 'Australia', '02 9555 0101', '', '');
INSERT INTO Address VALUES (1, 2, '14 Wharf Road', '14 Wharf Road', '', '', '', 'Balmain', 'NSW', '2041', 'Australia', '02 9555 0101', '', '');
INSERT INTO Address VALUES (2, 1, '3 Mill Street', '3 Mill Street', '', '', '', 'Parramatta', 'NSW', '2150', 'Australia', '02 9555 0202', '', '');
INSERT INTO Address VALUES (2, 2, 'Unit 5, 20 Station Road', 'Unit 5', '20 Station Road', '', '', 'Auburn', 'NSW', '2144', 'Australia', '02 9555 0202', '', '');
INSERT INTO Address VALUES (3, 1, '88 Pacific Highway', '88 Pacific Highway', '', '', '', 'Chatswood', 'NSW', '2067', 'Australia', '02 9555 0303', '', '');
INSERT INTO Address VALUES (3, 2, '88 Pacific Highway', '88 Pacific Highway', '', '', '', 'Chatswood', 'NSW', '2067', 'Australia', '02 9555 0303', '', '');
INSERT INTO Address VALUES (101, 1, '1 Trade Street', '1 Trade Street', '', '', '', 'Botany', 'NSW', '2019', 'Australia', '02 9555 1001', '', '');
INSERT INTO Address VALUES (102, 1, '9 Dock Lane', '9 Dock Lane', '', '', '', 'Newcastle', 'NSW', '2300', 'Australia', '02 4955 1002', '', '');
INSERT INTO Address VALUES (201, 1, '5 Elm Avenue', '5 Elm Avenue', '', '', '', 'Ryde', 'NSW', '2112', 'Australia', '0400 555 201', '', '');
