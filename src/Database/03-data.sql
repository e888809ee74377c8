-- The rows the program needs before its first screen: the internal company, the staff (an Employee
-- company) with the first user
-- (admin / admin) and privilege, the lookups the code finds by name, the records the xDefaults keys
-- point at (read by frmMainParent.SetDefaultValues), and the privilege's menus. A fresh database
-- numbers each identity from 1, so the IDs below are those of the rows inserted here.

INSERT INTO [xCompanyTypes] ([CompanyTypeName], [CompanyTypeShow]) VALUES (N'Internal', 1);
INSERT INTO [xCompanyTypes] ([CompanyTypeName], [CompanyTypeShow]) VALUES (N'Customer', 1);
INSERT INTO [xCompanyTypes] ([CompanyTypeName], [CompanyTypeShow]) VALUES (N'Supplier', 1);
INSERT INTO [xCompanyTypes] ([CompanyTypeName], [CompanyTypeShow]) VALUES (N'Manufacturer', 1);
INSERT INTO [xCompanyTypes] ([CompanyTypeName], [CompanyTypeShow]) VALUES (N'Employee', 1);
GO

INSERT INTO [xCompanies] ([CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite])
VALUES (N'INTERNAL', N'Internal Company', N'', GETDATE(), 1, N'', 1, N'');
INSERT INTO [xCompanies] ([CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite])
VALUES (N'STAFF', N'Staff', N'', GETDATE(), 1, N'', 5, N'');
GO

INSERT INTO [xSalutation] ([SalutationName]) VALUES (N'Mr');
INSERT INTO [xDepartment] ([DepartmentCode], [DepartmentName]) VALUES (N'GEN', N'General');
INSERT INTO [xPrivileges] ([PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive]) VALUES (1, N'Administrator', 1);
GO

INSERT INTO [xContacts] ([ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID])
VALUES (N'ADMIN', N'Administrator', N'Admin', N'User', N'AU', 1, 1, 2, 1);
GO

INSERT INTO [xUsers] ([UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID]) VALUES (N'admin', N'admin', 1, 1, 1);
GO

INSERT INTO [iCategory] ([CategoryDescription]) VALUES (N'Misc');
INSERT INTO [iTax] ([TaxAmount]) VALUES (10);
INSERT INTO [iSite] ([SiteName]) VALUES (N'Warehouse');
INSERT INTO [iLocation] ([SiteID], [LocationName], [LocationIsActive]) VALUES (1, N'Rack', 1);
INSERT INTO [iLot] ([LotDescription]) VALUES (N'');
INSERT INTO [iPallet] ([PalletDescription]) VALUES (N'');
GO

INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Privilege', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Salutation', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Department', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'CompanyType', N'2');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Category', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Tax', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Site', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Location', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Pallet', N'1');
INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (N'Lot', N'1');
GO

-- Task statuses and priorities (clsDbiTaskStatus.Status.Active, clsDbiTaskPriority.Priority.Medium,
-- "Complete" by name) and the job contact types frmJobAddEdit finds by name.
INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES ('EC09BBED-D265-5766-BD98-7D419E781334', 1, N'Active');
INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES ('6AB4D2E3-3795-5A04-9F7C-58ACA201F679', 2, N'Complete');
INSERT INTO [iTaskPriority] ([iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription]) VALUES ('EBEDB910-8776-56FB-8D7F-662BC9FAF5AD', 1, N'High');
INSERT INTO [iTaskPriority] ([iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription]) VALUES ('EC276E6F-09E4-5D80-AE04-B2A1F9AAEB2E', 2, N'Medium');
INSERT INTO [iTaskPriority] ([iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription]) VALUES ('F7442877-5B85-5A4C-BC14-4586D0F0673B', 3, N'Low');
INSERT INTO [iJobContactType] ([JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive]) VALUES ('26D72BD3-47FB-5490-9CB2-91EFC5112A58', N'Builder', 1);
INSERT INTO [iJobContactType] ([JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive]) VALUES ('C30CB033-00C0-5CB6-B1DC-4EAB8E9A1EF8', N'Foreman', 1);
INSERT INTO [iJobContactType] ([JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive]) VALUES ('BC894BE3-69D6-515F-B97D-C57B740E71D5', N'Architect', 1);
GO

-- What the first privilege sees: every price on the item screen, and the explorer-bar groups and
-- items of each screen that reads xFormMenu (group rows have an empty FormMenuChild).
INSERT INTO [xPriceView] ([PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5])
VALUES ('471580CE-4937-5164-B8F9-97728AAB24BE', 1, 1, 1, 1, 1, 1, 1, 1, 1);
GO

INSERT INTO [xFormMenu] ([FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder]) VALUES
    ('8AA6E128-BCA0-5635-BA46-91FC0165D91B', N'frmCategoryView', N'Category', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('AC0CC011-930E-5E81-85A4-5357C7834D30', N'frmCategoryView', N'Category', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('E7CC30FC-059E-50F2-933E-BBC1BC253F60', N'frmCategoryView', N'Category', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('C516DD46-C2F5-5514-9D39-91C8AF354250', N'frmCategoryView', N'Category', 1, 1, N'Remove', 1, 1, 1, 1, 1, 3),
    ('B59A930C-9609-5B7D-80A0-28D751C24232', N'frmCompanyView', N'Company', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('C49078FC-8AE0-55D0-B153-FD7790072CF4', N'frmCompanyView', N'Company', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('18BD7CA8-43C4-5161-96F0-DB0CAC6E7324', N'frmCompanyView', N'Company', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('BFCF5254-B2DB-5AB0-B5D1-F54845A0A4E3', N'frmCompanyView', N'Company', 1, 1, N'Remove', 1, 1, 1, 1, 1, 3),
    ('C1A0CA6C-E6EB-55AB-B725-DB21A305982B', N'frmConfigurationView', N'Configurations', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('E800C91B-0758-5ACE-8C41-6A9428A835C1', N'frmConfigurationView', N'Configurations', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('47A2EA12-EACE-52F7-816B-A1BDA85E2126', N'frmConfigurationView', N'Configurations', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('D13A21AA-F46B-59B8-ABBF-EAB4639919DC', N'frmConfigurationView', N'Configurations', 1, 1, N'Delete', 1, 1, 1, 1, 1, 3),
    ('81636558-D945-5DE2-8138-9E8ED81BCB65', N'frmDepartmentView', N'Department', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('77CB5A02-92A8-544F-BD0B-672C260D524E', N'frmDepartmentView', N'Department', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('ADE334D7-BC4F-5BC3-9C8C-3FB82E7F78F8', N'frmDepartmentView', N'Department', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('2E46B2E2-3D48-5703-8EA8-B60C7DE0736C', N'frmDepartmentView', N'Department', 1, 1, N'Remove', 1, 1, 1, 1, 1, 3),
    ('E44F512B-965C-550C-B80C-7BD69067BEF5', N'frmItemAddEdit', N'Item', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('56D5FA90-271E-521F-843D-FE8C1D5D9767', N'frmItemAddEdit', N'Item', 1, 1, N'Save', 1, 1, 1, 1, 1, 1),
    ('F082C262-E613-5007-A6AB-F21C9C695BC8', N'frmItemAddEdit', N'Item', 1, 1, N'Exit', 1, 1, 1, 1, 1, 2),
    ('5A4DDC18-8CED-5B65-97FC-947852070C02', N'frmItemAddEdit', N'Item', 1, 1, N'Print Label', 1, 1, 1, 1, 1, 3),
    ('C481B660-EDE0-5E61-9426-55AC1D513BFC', N'frmItemAddEdit', N'Picture', 1, 1, N'', 1, 1, 1, 1, 2, 0),
    ('A6E2EF81-D7D9-55B0-83FB-65BB5E5820C8', N'frmItemAddEdit', N'Picture', 1, 1, N'Add', 1, 1, 1, 1, 2, 1),
    ('D5492149-93C4-5C6A-AEB8-643EEB099F64', N'frmItemAddEdit', N'Picture', 1, 1, N'Delete', 1, 1, 1, 1, 2, 2),
    ('C05C081A-48CA-5BC3-B579-B6E908164F56', N'frmItemAddEdit', N'Items', 1, 1, N'', 1, 1, 1, 1, 3, 0),
    ('02B18216-DDF7-55DD-97E5-8FAD2B2F05DF', N'frmItemAddEdit', N'Items', 1, 1, N'Add', 1, 1, 1, 1, 3, 1),
    ('5A0F132C-5D27-5A79-82F9-F1D1D48BBA79', N'frmItemAddEdit', N'Items', 1, 1, N'Remove', 1, 1, 1, 1, 3, 2),
    ('BD2ABA26-0E3D-5A92-9905-2FDA8C157EDE', N'frmItemAddEdit', N'Items', 1, 1, N'Exit', 1, 1, 1, 1, 3, 3),
    ('E125A9B8-E2B6-5F5B-BF90-7F2C9F4AAEF0', N'frmItemsView', N'Item', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('332FA189-F4FC-569E-B0D4-E1B50246FB39', N'frmItemsView', N'Item', 1, 1, N'New', 1, 1, 1, 1, 1, 1),
    ('92375C9A-5243-54E3-AB29-E30356623447', N'frmItemsView', N'Item', 1, 1, N'Edit', 1, 1, 1, 1, 1, 2),
    ('187A745F-8EAD-59A2-9A5C-FE4C7615310D', N'frmItemsView', N'Item', 1, 1, N'Print', 1, 1, 1, 1, 1, 3),
    ('4258F10B-1943-5DFB-9225-E6C449148B76', N'frmItemsView', N'Item', 1, 1, N'Print Label', 1, 1, 1, 1, 1, 4),
    ('8B9E159E-51BA-55DF-8F25-0BA9DDD4D36C', N'frmJobAddEdit', N'Job', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('6E310D51-A0CD-50EA-9B2A-595F2E99A89D', N'frmJobAddEdit', N'Job', 1, 1, N'Save', 1, 1, 1, 1, 1, 1),
    ('E5959995-3832-5A50-B285-DC2540E201DB', N'frmJobAddEdit', N'Job', 1, 1, N'Exit', 1, 1, 1, 1, 1, 2),
    ('F6A4112C-0D82-5F9C-9FE8-F974B6721063', N'frmJobAddEdit', N'Job', 1, 1, N'Print Label', 1, 1, 1, 1, 1, 3),
    ('285D82E3-2F90-571D-9C8F-CBC11F2BC452', N'frmJobAddEdit', N'Job', 1, 1, N'Job Report', 1, 1, 1, 1, 1, 4),
    ('B7B5F3F0-27E4-519A-846E-564918C5E973', N'frmJobAddEdit', N'Job', 1, 1, N'Job Sheet', 1, 1, 1, 1, 1, 5),
    ('E6D45870-66DE-54F4-B59B-4ADDFED0DB84', N'frmJobAddEdit', N'Job', 1, 1, N'Partial Invoice', 1, 1, 1, 1, 1, 6),
    ('04714CA4-8FF0-57F4-AC74-93DDA2F95356', N'frmJobAddEdit', N'Tasks', 1, 1, N'', 1, 1, 1, 1, 2, 0),
    ('41DDC7F8-17E1-5A54-B8D5-C30B3F44F761', N'frmJobAddEdit', N'Tasks', 1, 1, N'Copy', 1, 1, 1, 1, 2, 1),
    ('CC0E1F8E-F86A-55E0-B1E7-630C5660CAB9', N'frmJobAddEdit', N'Tasks', 1, 1, N'Request Pick', 1, 1, 1, 1, 2, 2),
    ('9B8D8A79-BDDB-5F48-81F7-3BFC9A6A70B1', N'frmJobAddEdit', N'Tasks', 1, 1, N'Pick List', 1, 1, 1, 1, 2, 3),
    ('109A4E7A-AAFA-5519-A215-15BA8F5FEA10', N'frmJobAddEdit', N'Tasks', 1, 1, N'Exit', 1, 1, 1, 1, 2, 4),
    ('8E497896-AED9-5963-B8C9-8ADA368D2DFD', N'frmJobAddEdit', N'Items', 1, 1, N'', 1, 1, 1, 1, 3, 0),
    ('24B6DC01-7D26-5649-BB3C-C40A980BD2C7', N'frmJobAddEdit', N'Items', 1, 1, N'Return', 1, 1, 1, 1, 3, 1),
    ('92528DFA-CE6C-5253-9FB1-5EC67910084E', N'frmJobAddEdit', N'Items', 1, 1, N'Exit', 1, 1, 1, 1, 3, 2),
    ('0934551D-514E-564D-ADE3-9CAE153DAE8F', N'frmJobAddEdit', N'KPI', 1, 1, N'', 1, 1, 1, 1, 4, 0),
    ('CFEA924B-7DF8-5C21-ABB0-9B8E02B23A79', N'frmJobAddEdit', N'KPI', 1, 1, N'Exit', 1, 1, 1, 1, 4, 1),
    ('6F1865F7-B3A8-5141-94FE-86C1A5855B15', N'frmJobAddEdit', N'Recertification', 1, 1, N'', 1, 1, 1, 1, 5, 0),
    ('689705BB-1B61-5C89-A262-6A0FBC97297D', N'frmJobAddEdit_V2', N'Job', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('A4AF26CA-4A9F-53E8-9285-75FDECE398C8', N'frmJobAddEdit_V2', N'Job', 1, 1, N'Save', 1, 1, 1, 1, 1, 1),
    ('FDB57ED7-0C3F-5812-A8ED-894FAB18336B', N'frmJobAddEdit_V2', N'Job', 1, 1, N'Exit', 1, 1, 1, 1, 1, 2),
    ('CDC7329F-6067-5094-9B86-5F6A8451229D', N'frmJobAddEdit_V2', N'Job', 1, 1, N'Print Label', 1, 1, 1, 1, 1, 3),
    ('4FF0DB86-15F6-5F75-BFB6-88E234E7977F', N'frmJobAddEdit_V2', N'Job', 1, 1, N'Job Report', 1, 1, 1, 1, 1, 4),
    ('6495019C-C3BC-5DAA-978D-F1544AA6ABD0', N'frmJobAddEdit_V2', N'Job', 1, 1, N'Job Sheet', 1, 1, 1, 1, 1, 5),
    ('6430CD3B-5A93-5FCE-8FDC-9942564C085F', N'frmJobAddEdit_V2', N'Job', 1, 1, N'Partial Invoice', 1, 1, 1, 1, 1, 6),
    ('F4D91C38-6C5F-55A4-BCF5-338D7181788A', N'frmJobAddEdit_V2', N'Tasks', 1, 1, N'', 1, 1, 1, 1, 2, 0),
    ('CECE16B7-CBB3-5F49-A867-3B12503DEC82', N'frmJobAddEdit_V2', N'Tasks', 1, 1, N'Copy', 1, 1, 1, 1, 2, 1),
    ('C2D6DE1F-CA35-51A9-87E7-520DADAE53E2', N'frmJobAddEdit_V2', N'Tasks', 1, 1, N'Request Pick', 1, 1, 1, 1, 2, 2),
    ('5E24E76D-2A39-5A9E-99FF-ADAB7771E214', N'frmJobAddEdit_V2', N'Tasks', 1, 1, N'Pick List', 1, 1, 1, 1, 2, 3),
    ('FEAC1EA7-B903-5EDF-9920-0791703D82D2', N'frmJobAddEdit_V2', N'Tasks', 1, 1, N'Exit', 1, 1, 1, 1, 2, 4),
    ('70A1433A-A983-5BF6-887D-4358F7A96C81', N'frmJobAddEdit_V2', N'Items', 1, 1, N'', 1, 1, 1, 1, 3, 0),
    ('DB105D4C-44A9-5462-B045-FB42DD410CAC', N'frmJobAddEdit_V2', N'Items', 1, 1, N'Return', 1, 1, 1, 1, 3, 1),
    ('616ED490-F4EE-54B0-AF5F-85EB31418B40', N'frmJobAddEdit_V2', N'Items', 1, 1, N'Exit', 1, 1, 1, 1, 3, 2),
    ('DD344B26-C7E7-5D5C-8C50-82A05E355485', N'frmJobAddEdit_V2', N'KPI', 1, 1, N'', 1, 1, 1, 1, 4, 0),
    ('71E9AC9D-6BE2-5F04-957D-659B99D503B2', N'frmJobAddEdit_V2', N'KPI', 1, 1, N'Exit', 1, 1, 1, 1, 4, 1),
    ('099B42FC-618F-54F4-AE13-165269366862', N'frmJobAddEdit_V2', N'Recertification', 1, 1, N'', 1, 1, 1, 1, 5, 0),
    ('4EFB1FEC-CB27-522F-9004-1C665110CF55', N'frmJobsView', N'Job', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('4777C4AD-DCBC-5BF4-8B55-DFC13883FF03', N'frmJobsView', N'Job', 1, 1, N'New', 1, 1, 1, 1, 1, 1),
    ('93633D54-B3B4-5169-AE53-511DCD0B9B9B', N'frmJobsView', N'Job', 1, 1, N'Edit', 1, 1, 1, 1, 1, 2),
    ('AC0426E3-C11E-5AAB-B4B7-EB4824F00EFE', N'frmJobsView', N'Job', 1, 1, N'Print', 1, 1, 1, 1, 1, 4),
    ('8080FD58-FF15-5333-8C7D-21B70DBCFF47', N'frmJobsView', N'Job', 1, 1, N'Import Customers', 1, 1, 1, 1, 1, 5),
    ('BA3C41C1-E0A4-552D-BE9A-7BAD4716C8EA', N'frmLocationView', N'Location', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('99AB07E1-CF8F-5CBF-9144-6EE36B88E85E', N'frmLocationView', N'Location', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('61707EBD-0E6E-50EE-83E0-3994828C41FF', N'frmLocationView', N'Location', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('BBD2927F-3B66-5A5B-B83B-E3CEC2C4936A', N'frmLocationView', N'Location', 1, 1, N'Remove', 1, 1, 1, 1, 1, 3),
    ('C05BCC5E-2A4A-532F-8A09-DE6A43FBACE6', N'frmLotView', N'Lot', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('0BB892E4-6551-5428-9AF8-B2959E79D1FB', N'frmMainParent', N'Inventory Manager', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('E065D57E-0C2F-5A9D-BA04-42D2BF0FF546', N'frmMainParent', N'Inventory Manager', 1, 1, N'Inventory', 1, 1, 1, 1, 1, 1),
    ('220A3057-4C03-5C0D-889F-394C8AFABAB9', N'frmMainParent', N'Inventory Manager', 1, 1, N'Item', 1, 1, 1, 1, 1, 2),
    ('EFD5DF68-C313-5480-B255-E63ACB398B66', N'frmMainParent', N'Inventory Manager', 1, 1, N'Purchase Order', 1, 1, 1, 1, 1, 3),
    ('BB3F861F-8D1D-5630-AEB0-5ADD30DB6E27', N'frmMainParent', N'Inventory Manager', 1, 1, N'Job', 1, 1, 1, 1, 1, 4),
    ('1B3E233F-AD66-552F-9927-E0A16815266D', N'frmMainParent', N'Inventory Manager', 1, 1, N'Time Sheet', 1, 1, 1, 1, 1, 5),
    ('3FB41314-001A-54DC-A94C-80CB923E86DF', N'frmMainParent', N'Reports', 1, 1, N'', 1, 1, 1, 1, 2, 0),
    ('D05C69D6-0CA5-5211-AA41-04229EE73E69', N'frmMainParent', N'Reports', 1, 1, N'Item', 1, 1, 1, 1, 2, 1),
    ('90837FDF-7A06-5FC2-91F9-9B0886F2A012', N'frmMainParent', N'Reports', 1, 1, N'Inventory', 1, 1, 1, 1, 2, 2),
    ('B94D7F64-1FE6-52C0-BC5D-9D2091337306', N'frmMainParent', N'Reports', 1, 1, N'Inventory Item', 1, 1, 1, 1, 2, 3),
    ('62501640-D331-599C-A3A6-E264028358DD', N'frmMainParent', N'Reports', 1, 1, N'Inventory Check Out', 1, 1, 1, 1, 2, 4),
    ('944936A7-7493-569A-A1B5-CDACF69B29BB', N'frmMainParent', N'Reports', 1, 1, N'Inventory Check In', 1, 1, 1, 1, 2, 5),
    ('7F898D61-1E77-53EE-BA48-201A9CD02C8D', N'frmMainParent', N'Reports', 1, 1, N'Inventory Receive', 1, 1, 1, 1, 2, 6),
    ('936A683F-4576-5B53-9D09-9A81D05E6A84', N'frmMainParent', N'Reports', 1, 1, N'Inventory Remove', 1, 1, 1, 1, 2, 7),
    ('8E0E21D2-C91D-5E83-A3C5-D31425A5CC0E', N'frmMainParent', N'Reports', 1, 1, N'Inventory Return', 1, 1, 1, 1, 2, 8),
    ('046D847C-7D02-53D8-88A2-8D15E09AE724', N'frmMainParent', N'Reports', 1, 1, N'Inventory Stocktake', 1, 1, 1, 1, 2, 9),
    ('F27427EB-102B-50CC-8679-CB6CE67034FE', N'frmMainParent', N'Reports', 1, 1, N'Request Price', 1, 1, 1, 1, 2, 10),
    ('D4419060-3585-57E9-822D-98ACCC08D442', N'frmMainParent', N'Reports', 1, 1, N'Recertification', 1, 1, 1, 1, 2, 11),
    ('25F96D1C-EDC0-5A2A-9C32-745D363BE4B5', N'frmMainParent', N'Reports', 1, 1, N'Time Sheet', 1, 1, 1, 1, 2, 12),
    ('466F4C37-7941-58BC-8E1F-A5B4DF11ECFF', N'frmMainParent', N'Reports', 1, 1, N'Item Allocation', 1, 1, 1, 1, 2, 13),
    ('B3323DBA-8B0F-55A5-99C6-3F6B794EF961', N'frmMainParent', N'Mobility', 1, 1, N'', 1, 1, 1, 1, 3, 0),
    ('8360CA00-DE77-5495-A00F-A3A1BBBDB002', N'frmMainParent', N'Mobility', 1, 1, N'Synch', 1, 1, 1, 1, 3, 1),
    ('37E1B869-D863-5EC5-92C9-FE2338998A53', N'frmMainParent', N'Administration', 1, 1, N'', 1, 1, 1, 1, 4, 0),
    ('A6C45269-CE04-5E8A-8D8B-24D46E5FFF91', N'frmMainParent', N'Administration', 1, 1, N'App Configurations', 1, 1, 1, 1, 4, 1),
    ('A886415F-3AFC-51C1-BC93-17D17CAEDBF2', N'frmMainParent', N'Administration', 1, 1, N'User', 1, 1, 1, 1, 4, 2),
    ('E80AF947-A4AA-5529-B685-BB44DD4F4DCA', N'frmMainParent', N'Maintenance', 1, 1, N'', 1, 1, 1, 1, 5, 0),
    ('7921BE19-5CCA-5224-A647-914E50FE7320', N'frmMainParent', N'Maintenance', 1, 1, N'Privilege', 1, 1, 1, 1, 5, 1),
    ('29E73D79-ACA8-588F-8F04-36E4ACA9BA2F', N'frmMainParent', N'Maintenance', 1, 1, N'Salutation', 1, 1, 1, 1, 5, 2),
    ('9642FE9A-7F2F-57D1-ABAE-184FC00A89ED', N'frmMainParent', N'Maintenance', 1, 1, N'Company Type', 1, 1, 1, 1, 5, 3),
    ('28002CEB-36C5-5E3E-80DB-678C647C3EA8', N'frmMainParent', N'Maintenance', 1, 1, N'Default', 1, 1, 1, 1, 5, 4),
    ('147BD8AE-B8A1-5D7B-92C1-B71A5BF578D2', N'frmMainParent', N'Application Setup', 1, 1, N'', 1, 1, 1, 1, 6, 0),
    ('FE9C5394-2403-579A-83CD-67FFF9E6A81D', N'frmMainParent', N'Application Setup', 1, 1, N'Category', 1, 1, 1, 1, 6, 1),
    ('D5CCD833-8565-5D61-A07B-CDE444CC3946', N'frmMainParent', N'Application Setup', 1, 1, N'Company', 1, 1, 1, 1, 6, 2),
    ('E5BD7035-A296-5B1E-AA5D-468676C88C86', N'frmMainParent', N'Application Setup', 1, 1, N'Department', 1, 1, 1, 1, 6, 3),
    ('39464DA4-2272-5606-A92E-F2E971BC6FF3', N'frmMainParent', N'Application Setup', 1, 1, N'Location', 1, 1, 1, 1, 6, 4),
    ('0F8E87F4-1AB9-5482-B4D2-4C43918E4E0F', N'frmMainParent', N'Application Setup', 1, 1, N'Lot', 1, 1, 1, 1, 6, 5),
    ('A435AEC3-E436-5B3D-9422-992142A51795', N'frmMainParent', N'Application Setup', 1, 1, N'Pallet', 1, 1, 1, 1, 6, 6),
    ('399BD885-3502-5613-8923-FFEB782740B2', N'frmMainParent', N'Application Setup', 1, 1, N'Site', 1, 1, 1, 1, 6, 7),
    ('31851B51-5A24-524A-9CBA-0EFEBAEDAA78', N'frmMainParent', N'Application Setup', 1, 1, N'Tax', 1, 1, 1, 1, 6, 8),
    ('9389EA5A-1197-52C6-A47A-AB4225E5064C', N'frmPalletView', N'Pallet', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('E601F888-3412-5F91-9F19-708678020629', N'frmPalletView', N'Pallet', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('6A1D1FB4-6F13-5B4B-8795-BB02CC30D8F8', N'frmPalletView', N'Pallet', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('4BEC9B97-46A8-573A-8B14-5CCC18FFEC76', N'frmPalletView', N'Pallet', 1, 1, N'Remove', 1, 1, 1, 1, 1, 3),
    ('D493BAE8-FDF5-5E99-95A3-0257F0D49C10', N'frmPurchaseOrderAddEdit', N'Purchase Order', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('2B9F75A7-8600-534D-8DB6-307C59E7E8CA', N'frmPurchaseOrderAddEdit', N'Purchase Order', 1, 1, N'Save', 1, 1, 1, 1, 1, 1),
    ('A76E6A89-1CB9-5001-8604-CF0242BFB575', N'frmPurchaseOrderAddEdit', N'Purchase Order', 1, 1, N'Preview', 1, 1, 1, 1, 1, 2),
    ('56E312E5-03F2-53C4-B17C-4788F804284B', N'frmPurchaseOrderAddEdit', N'Purchase Order', 1, 1, N'Email', 1, 1, 1, 1, 1, 3),
    ('FAAF975A-6647-532E-8E5D-893BCB53A7C3', N'frmPurchaseOrderAddEdit', N'Purchase Order', 1, 1, N'MYOB', 1, 1, 1, 1, 1, 4),
    ('5A7BF753-0ECD-5CE6-B9A5-F6DE99E57C26', N'frmPurchaseOrderAddEdit', N'Purchase Order', 1, 1, N'Exit', 1, 1, 1, 1, 1, 5),
    ('21F79805-AC05-56ED-B43A-05DAA5F9BF7E', N'frmPurchaseOrderAddEdit', N'Items', 1, 1, N'', 1, 1, 1, 1, 2, 0),
    ('8F85003E-018D-5CB3-A956-EFBACE2BC06A', N'frmPurchaseOrderAddEdit', N'Items', 1, 1, N'Add', 1, 1, 1, 1, 2, 1),
    ('F686F999-DDB9-5FEA-8E13-83283BD3C670', N'frmPurchaseOrderAddEdit', N'Items', 1, 1, N'Delete', 1, 1, 1, 1, 2, 2),
    ('6C186C9D-E346-548B-92DD-E4ABC424EDF4', N'frmPurchaseOrderAddEdit', N'Items', 1, 1, N'Exit', 1, 1, 1, 1, 2, 3),
    ('D5E755D5-5308-5D48-9E1A-F2DDBC9905B9', N'frmPurchaseOrdersView', N'Purchase Order', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('2809DC8C-D5C9-5C70-8936-9AE4C0F85B8F', N'frmPurchaseOrdersView', N'Purchase Order', 1, 1, N'New', 1, 1, 1, 1, 1, 1),
    ('2EADA364-42F8-5BB2-94EF-00BC86158222', N'frmPurchaseOrdersView', N'Purchase Order', 1, 1, N'Edit', 1, 1, 1, 1, 1, 2),
    ('7CEABD82-736B-512B-A4B5-11FFF5C32CA6', N'frmPurchaseOrdersView', N'Purchase Order', 1, 1, N'Preview', 1, 1, 1, 1, 1, 3),
    ('7A9F03D4-2EBB-5EB8-BCFB-F6CE34627A4C', N'frmPurchaseOrdersView', N'Purchase Order', 1, 1, N'MYOB', 1, 1, 1, 1, 1, 4),
    ('B6CBCE47-CFD3-5B29-BBD1-23FAE2A72F7E', N'frmSalutationView', N'Salutation', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('EEEC8F89-1DB5-5939-80C4-D8E3F4C249CC', N'frmSalutationView', N'Salutation', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('3530B26B-5503-5CE6-B904-9E7445A92AD3', N'frmSalutationView', N'Salutation', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('FB5B7C5F-118E-5BEA-AEF5-2B9A6EC7935F', N'frmSalutationView', N'Salutation', 1, 1, N'Remove', 1, 1, 1, 1, 1, 3),
    ('D67609AC-3255-5C2A-A844-D89FEBC366F6', N'frmTaxView', N'Tax', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('4ADD4FC1-420F-5072-885F-D4A82EAE34E4', N'frmTaxView', N'Tax', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('B543B15C-28E3-566E-B4C0-48B93359F644', N'frmTaxView', N'Tax', 1, 1, N'Update', 1, 1, 1, 1, 1, 2),
    ('A15E24F4-0429-5247-8A6E-D4AF8D7D17C7', N'frmTaxView', N'Tax', 1, 1, N'Remove', 1, 1, 1, 1, 1, 3),
    ('6CC8F8D2-7AC5-57C4-9200-5366E5ACCD22', N'frmUsersView', N'User', 1, 1, N'', 1, 1, 1, 1, 1, 0),
    ('5941F71E-65E0-5F8C-B07E-62E93E4E0917', N'frmUsersView', N'User', 1, 1, N'Insert', 1, 1, 1, 1, 1, 1),
    ('E48F29D0-05CE-5FE5-A257-4A2F08BF7F54', N'frmUsersView', N'User', 1, 1, N'Update', 1, 1, 1, 1, 1, 2);
GO

-- The settings the configuration screens change but never add (ConfigurationUpdate changes an
-- existing key only): the MYOB link (the company file of the MYOB stand-in, beside the program)
-- and the SMTP settings of the e-mail screen (the SMTP stand-in on this machine, stubs/Smtp).
INSERT INTO [xConfigurations] ([ConfigurationKey], [ConfigurationValue], [ConfigurationPC]) VALUES
    (N'MYOBDatabase', N'MYOBCompany.db', N''), (N'MYOBExecutable', N'MYOB.exe', N''), (N'MYOBUser', N'Administrator', N''),
    (N'MYOBPassword', N'', N''), (N'MYOBAccountNo', N'41000', N''),
    (N'SMTPServer', N'127.0.0.1', N''), (N'SMTPPort', N'2525', N''), (N'SMTPTLS', N'False', N''), (N'SMTPUser', N'', N''),
    (N'SMTPPassword', N'', N''), (N'SMTPEmailFrom', N'stores@localhost', N''), (N'SMTPEmailTo', N'admin@localhost', N''), (N'SMTPEmailToMYOB', N'', N''),
    (N'SMTPEmailSubject', N'Test email', N''), (N'SMTPEmailBody', N'The e-mail settings work: this mail went through the SMTP server they name.', N'');
GO

-- The items the designers hide that the code handles (a screen or an action), shown to the first
-- privilege; the items no code handles stay hidden. The password that leaves user mode for the back
-- office (frmUserParent, Change Mode).
INSERT INTO [xFormMenu] ([FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder]) VALUES
    ('258AD0DB-D510-5933-891F-E3902C77AFE9', N'frmMainParent', N'Inventory Manager', 1, 1, N'Sale Order', 1, 1, 1, 1, 1, 6),
    ('203CA7D2-AECA-557C-B06C-47F753463A6C', N'frmMainParent', N'Reports', 1, 1, N'Item Barcode', 1, 1, 1, 1, 2, 14),
    ('2D65AFB2-A9A0-548D-82EF-0D7D17EEB898', N'frmMainParent', N'Administration', 1, 1, N'SerialPort Configurations', 1, 1, 1, 1, 4, 3),
    ('6AD8CD78-B86D-51C0-B019-21E4D880D134', N'frmMainParent', N'Administration', 1, 1, N'Import Data', 1, 1, 1, 1, 4, 4),
    ('B61718B8-1AA0-5BBD-804A-B45E815AE37C', N'frmMainParent', N'Administration', 1, 1, N'MYOB File', 1, 1, 1, 1, 4, 5),
    ('4939A46B-91A3-5E53-82F4-78586C1F768A', N'frmJobsView', N'Job', 1, 1, N'Copy', 1, 1, 1, 1, 1, 3),
    ('D3FE15D9-1CB7-5030-80F3-5580D6EAF5E2', N'frmJobAddEdit', N'Items', 1, 1, N'Add', 1, 1, 1, 1, 3, 3),
    ('7B4D1003-797E-543B-BF0B-D1BF8A682473', N'frmJobAddEdit', N'Items', 1, 1, N'Delete', 1, 1, 1, 1, 3, 4);
INSERT INTO [xConfigurations] ([ConfigurationKey], [ConfigurationValue], [ConfigurationPC]) VALUES (N'ImportPassword', N'admin', N'');
GO
