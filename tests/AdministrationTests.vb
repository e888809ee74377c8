''' <summary>
''' Administration: users and their privileges, the e-mail settings, reference lists,
''' and importing items and supplier prices.
''' </summary>
<TestFixture>
Public Class AdministrationTests

    ' The user screens: a new user with a privilege signs in with their password, and only with the
    ' new one once it is changed.
    <Test>
    Public Sub NewUserSignsInWithTheirPasswordUntilItIsChanged()
        Dim lngPrivilegeID As Long = clsDbxPrivileges.Insert(5, Database.NewName("Storeman "), True)
        Dim strUserName As String = Database.NewName("user")
        Assert.IsTrue(clsDatabaseFunctions.UsersInsert(strUserName, "first", True, lngPrivilegeID, 1))
        ' UsersInsert answers only True or False, so the new user's ID is read back by name from
        ' the first row of the first table. The unique name makes that row the new user.
        Dim lngUserID As Long = CLng(clsDatabaseFunctions.UsersGetDataset(strUserName, "", True).Tables(0).Rows(0)("UserID"))
        Assert.AreEqual(lngPrivilegeID, clsDbxUsers.GetPrivilegeID(lngUserID))
        Assert.AreEqual(strUserName, clsDbxUsers.GetName(lngUserID))
        Assert.IsTrue(clsDbxUsers.CheckUserNameAndPassword(strUserName, "first"))

        ' After the update the old password is refused and the new one accepted, so the update
        ' replaces the stored password rather than keeping both.
        Assert.IsTrue(clsDatabaseFunctions.UsersUpdate(lngUserID, strUserName, "second", True, lngPrivilegeID))
        Assert.IsFalse(clsDbxUsers.CheckUserNameAndPassword(strUserName, "first"))
        Assert.IsTrue(clsDbxUsers.CheckUserNameAndPassword(strUserName, "second"))
        ' An ID of -1 matches no user, so the update answers False instead of throwing.
        ' GetPrivilegeID answers 0 for the same ID.
        Assert.IsFalse(clsDatabaseFunctions.UsersUpdate(-1, strUserName, "third", True, lngPrivilegeID), "an unknown user")
        Assert.AreEqual(0, clsDbxUsers.GetPrivilegeID(-1))
    End Sub

    <Test>
    Public Sub InactiveUserCannotSignIn()
        Dim strUserName As String = Database.NewName("user")
        clsDatabaseFunctions.UsersInsert(strUserName, "secret", False, 1, 1)
        Assert.IsFalse(clsDbxUsers.CheckUserNameAndPassword(strUserName, "secret"))
    End Sub

    ' The e-mail settings screen lists the SMTP keys and saves an edited value.
    <Test>
    Public Sub EmailSettingsListTheSmtpKeysAndSaveAnEdit()
        ' The key starts with SMTP so that the LIKE pattern "SMTP%" below matches it. The random
        ' remainder keeps it apart from keys left by earlier runs.
        Dim strKey As String = "SMTP" & Database.NewName("Server")
        clsDbxConfigurations.Insert(strKey, "", "")

        Dim lstKeys As New List(Of String)
        ' Every returned row is checked to start with SMTP, so the query must filter by the
        ' pattern and not return all settings.
        For Each drSetting As DataRow In clsDbxConfigurations.GetDataSetLike(New SqlParameter("@ConfigurationKey", "SMTP%")).Tables(0).Rows
            lstKeys.Add(CStr(drSetting("ConfigurationKey")))
            StringAssert.StartsWith("SMTP", CStr(drSetting("ConfigurationKey")))
        Next
        CollectionAssert.Contains(lstKeys, strKey)
        ' Update takes the key and a parameter holding the new value, and GetValue must then read
        ' that value back.
        clsDbxConfigurations.Update(strKey, New SqlParameter("@ConfigurationValue", "mail.example.com"))
        Assert.AreEqual("mail.example.com", clsDbxConfigurations.GetValue(strKey))
    End Sub

    ' Removing a location on the location screen deactivates the stock kept there.
    <Test>
    Public Sub RemovedLocationNoLongerOffersItsStock()
        Dim strItemNo As String = Database.NewName("DL")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Database.InsertStock(lngItemID, lngLocationID, 3)
        ' Before deactivation the item's one stocked location is listed.
        Assert.AreEqual(1, clsDbiInventory.GetLocations(strItemNo).Tables(0).Rows.Count)

        clsDbiInventory.DeactivateLocation(lngLocationID)

        ' After deactivation the location is no longer listed, the item has no inventory ID at the
        ' site (0), and its stock level reads 0 although 3 were stocked.
        Assert.AreEqual(0, clsDbiInventory.GetLocations(strItemNo).Tables(0).Rows.Count)
        Assert.AreEqual(0, clsDbiInventory.GetInventoryID(lngItemID, lngSiteID))
        Assert.AreEqual(0, clsDbiInventory.GetCurrentStockLevel(lngItemID))
    End Sub

    ' The items import reads a tab-delimited file by its column names.
    <Test>
    Public Sub ImportFileIsReadIntoRowsByColumnName()
        ' The temporary file is deleted straight after it is read, before any assertion can stop
        ' the test.
        Dim strFile As String = IO.Path.GetTempFileName()
        ' The rows are a header, a quoted item number with a comma inside its description and a
        ' padded tax value, a blank line, and a row that has no Tax field.
        IO.File.WriteAllLines(strFile, New String() {"Item No" & vbTab & "Description" & vbTab & "Tax", _
                                                     """A100""" & vbTab & "Bolt, 10 mm" & vbTab & " 10 ", "", "A200" & vbTab & "Nut"})
        Dim dtItems As DataTable = clsGeneralMethods.ConvertcsvToDataset(strFile, "Item", ControlChars.Tab).Tables("Item")
        IO.File.Delete(strFile)

        ' Only two rows come back, so the blank line is skipped. The quotes are stripped, the
        ' comma stays inside its field because the delimiter is a tab, " 10 " is trimmed to "10",
        ' and the missing field reads DBNull.
        Assert.AreEqual(2, dtItems.Rows.Count)
        Assert.AreEqual("A100", dtItems.Rows(0)("Item No"))
        Assert.AreEqual("Bolt, 10 mm", dtItems.Rows(0)("Description"))
        Assert.AreEqual("10", dtItems.Rows(0)("Tax"))
        Assert.AreEqual(DBNull.Value, dtItems.Rows(1)("Tax"))
        ' CleanInput drops the zero-width space (U+200B) and the trailing carriage return, so
        ' "Nut", ZWSP, " 10mm", CR becomes "Nut 10mm".
        Assert.AreEqual("Nut 10mm", clsGeneralMethods.CleanInput("Nut" & ChrW(&H200B) & " 10mm" & ControlChars.Cr))
    End Sub

    ' The import looks up a row's supplier by name and type, and adds it the first time.
    <Test>
    Public Sub ImportAddsAMissingSupplierOnce()
        Dim strSupplier As String = Database.NewName("Supplier ")
        ' A name that is not found answers 0, not an error.
        Assert.AreEqual(0, clsDatabaseFunctions.CompanyGetIDByName(strSupplier, "Supplier"))
        ' Mid(strSupplier, 1, 3) passes the first three characters, "Sup". The type ID is looked
        ' up by the name "Supplier".
        Assert.IsTrue(clsDatabaseFunctions.CompanyInsert(Mid(strSupplier, 1, 3), strSupplier, "", True, strSupplier & " - imported", _
                                                         clsDatabaseFunctions.CompanyTypeGetIDByName("Supplier"), ""))
        Dim lngSupplierID As Long = clsDatabaseFunctions.CompanyGetIDByName(strSupplier, "Supplier")
        Assert.Greater(lngSupplierID, 0)
        ' The same name under the type "Manufacturer" answers 0, so the lookup matches on both
        ' name and type.
        Assert.AreEqual(0, clsDatabaseFunctions.CompanyGetIDByName(strSupplier, "Manufacturer"))
        ' GetCompanyName takes the ID as a string.
        Assert.AreEqual(strSupplier, clsGeneralMethods.GetCompanyName(CStr(lngSupplierID)))
        Assert.AreEqual(lngSupplierID, clsGeneralMethods.getCompanyID(strSupplier, "Supplier"))
    End Sub

    ' The supplier price list import writes each item's returned price as the cost of its newest
    ' price, and its note.
    <Test>
    Public Sub SupplierPriceListSetsTheItemsCostAndNote()
        Dim strItemNo As String = Database.NewName("SP")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        ' Two prices, dated 60 and 30 days back, with amounts 4, 4, 8 and 5, 5, 9. They differ in
        ' their last flag.
        clsDbiItemPrice.Insert(lngItemID, Today.AddDays(-60), 4D, 4D, 8D, 0, 0, 0, 0, 0, False)
        clsDbiItemPrice.Insert(lngItemID, Today.AddDays(-30), 5D, 5D, 9D, 0, 0, 0, 0, 0, True)

        ' The price row found by item number has its effective date moved to now and its cost set
        ' to 7.25.
        Dim lngItemPriceID As Long = clsDbiItemPrice.GetID(strItemNo)
        clsDbiItemPrice.Update(lngItemPriceID, New SqlParameter("@ItemPriceEffectiveDate", Now), New SqlParameter("@ItemCost", 7.25))
        clsDbiItem.Update(clsDbiItem.GetID(strItemNo), New SqlParameter("@ItemNotes", "Lead time two weeks"))

        ' With -1, GetCost answers the 7.25 just written. With 0 it answers 9, the third amount
        ' given to the price dated 30 days back.
        Assert.AreEqual(7.25D, clsDbiItem.GetCost(strItemNo, -1))
        Assert.AreEqual(9D, clsDbiItem.GetCost(strItemNo, 0))
        Assert.AreEqual("Lead time two weeks", clsDbiItem.GetDataRow(lngItemID).ItemNotes)
        ' An item number that no item has answers 0.
        Assert.AreEqual(0, clsDbiItemPrice.GetID(Database.NewName("NONE")))
    End Sub

End Class
