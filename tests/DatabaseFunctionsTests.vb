''' <summary>
''' clsDatabaseFunctions, which most screens call, on its adapter layer: rows added, read back and
''' changed, a failed write answering False, views filled by their parameter, and work undone when
''' its transaction is not committed.
''' </summary>
<TestFixture>
Public Class DatabaseFunctionsTests

    <Test>
    Public Sub ConfigurationIsAddedReadBackAndChanged()
        Dim strKey As String = Database.NewName("Key")
        ' The value written by the insert is read back, then replaced by the update and read back
        ' again.
        Assert.IsTrue(clsDatabaseFunctions.ConfigurationInsert(strKey, "first", "PC1"))
        Assert.AreEqual("first", clsDatabaseFunctions.ConfigurationGetValue(strKey))
        Assert.IsTrue(clsDatabaseFunctions.ConfigurationUpdate(strKey, "second", "PC1"))
        Assert.AreEqual("second", clsDatabaseFunctions.ConfigurationGetValue(strKey))
    End Sub

    <Test>
    Public Sub WritesThatTheDatabaseRefusesAnswerFalse()
        Dim strKey As String = Database.NewName("Key")
        Assert.IsTrue(clsDatabaseFunctions.ConfigurationInsert(strKey, "v", ""))
        ' A second insert of the same key answers False, and so does an update of a key never
        ' inserted. These methods report a refused write through their return value, not through
        ' an exception.
        Assert.IsFalse(clsDatabaseFunctions.ConfigurationInsert(strKey, "again", ""))
        Assert.IsFalse(clsDatabaseFunctions.ConfigurationUpdate(Database.NewName("Missing"), "v", ""))
    End Sub

    <Test>
    Public Sub NewSiteAndLocationAreListedByTheirViews()
        Dim strSite As String = Database.NewName("Site ")
        ' SiteInsert answers only True or False, so the site's ID is read back by its unique name,
        ' which yields exactly one row.
        Assert.IsTrue(clsDatabaseFunctions.SiteInsert(strSite))
        Dim dsSite As DataSet = clsDatabaseFunctions.SiteGetDataset(strSite)
        Assert.AreEqual(1, dsSite.Tables(0).Rows.Count)
        Dim lngSiteID As Long = CLng(dsSite.Tables(0).Rows(0).Item("SiteID"))

        Assert.IsTrue(clsDatabaseFunctions.LocationInsert(lngSiteID, "Bay 1"))
        ' The new site lists exactly its one location, under the name it was given.
        Dim dsLocation As DataSet = clsDatabaseFunctions.LocationGetDatasetBySiteID(lngSiteID, True)
        Assert.AreEqual(1, dsLocation.Tables(0).Rows.Count)
        Assert.AreEqual("Bay 1", dsLocation.Tables(0).Rows(0).Item("LocationName"))
    End Sub

    <Test>
    Public Sub DefaultsAreReadByTheirKey()
        ' The test adds nothing, so it relies on the database already holding exactly one default
        ' under the key "Location".
        Dim ds As DataSet = clsDatabaseFunctions.DefaultGetDatasetByDefaultKey("Location")
        Assert.AreEqual(1, ds.Tables(0).Rows.Count)
        Assert.AreEqual("Location", ds.Tables(0).Rows(0).Item("DefaultKey"))
    End Sub

    <Test>
    Public Sub WorkOfAnUncommittedTransactionIsUndone()
        Dim strKey As String = Database.NewName("Key")
        ' The adapter update runs inside the DeklaritTransaction, and the block ends without a
        ' commit. Reading the key afterwards answers an empty string, which shows the row was not
        ' kept.
        Using tx As New CyrofenInventory.DeklaritTransaction
            Dim ds As New CyrofenInventory.xConfigurationsDataSet
            ds.xConfigurations.AddxConfigurationsRow(strKey, "v", "")
            Call New CyrofenInventory.xConfigurationsDataAdapter().Update(ds)
        End Using
        Assert.AreEqual("", clsDatabaseFunctions.ConfigurationGetValue(strKey))
    End Sub

    ' A month's first day stays where it is, and its last day is the 31st, 30th or 29th where the month has one.
    <Test>
    Public Sub MonthStartAndEndFallOnTheMonthsOwnDays()
        ' A date already on the 1st comes back unchanged, including its 10:00 time, while 17 May
        ' moves to 1 May.
        Assert.AreEqual(#5/1/2026 10:00:00 AM#, clsDatabaseFunctions.SetDayToStartOfMonth(#5/1/2026 10:00:00 AM#))
        Assert.AreEqual(#5/1/2026#, clsDatabaseFunctions.SetDayToStartOfMonth(#5/17/2026#))
        ' The month end is 31 for January, 30 for April and 29 for February 2024, a leap year.
        Assert.AreEqual(#1/31/2026#, clsDatabaseFunctions.SetDayToEndOfMonth(#1/10/2026#))
        Assert.AreEqual(#4/30/2026#, clsDatabaseFunctions.SetDayToEndOfMonth(#4/10/2026#))
        Assert.AreEqual(#2/29/2024#, clsDatabaseFunctions.SetDayToEndOfMonth(#2/10/2024#))
    End Sub

End Class
