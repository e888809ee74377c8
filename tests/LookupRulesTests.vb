''' <summary>
''' The lookups and rules the screens rest on: sign-in, finding an item by a typed or scanned code,
''' and a category that items still use.
''' </summary>
<TestFixture>
Public Class LookupRulesTests

    ''' <summary>
    ''' Only the matching pair passes. The right name with a wrong password fails, and so does an
    ''' unknown name with admin's password.
    ''' </summary>
    <Test>
    Public Sub SignInNeedsTheUsersOwnPassword()
        Assert.IsTrue(clsDbxUsers.CheckUserNameAndPassword("admin", "admin"))
        Assert.IsFalse(clsDbxUsers.CheckUserNameAndPassword("admin", "wrong"))
        Assert.IsFalse(clsDbxUsers.CheckUserNameAndPassword("nobody", "admin"))
    End Sub

    <Test>
    Public Sub ItemIsFoundByItsNumberAndAnUnknownCodeGivesZero()
        Dim strItemNo As String = Database.NewName("LK")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Assert.AreEqual(lngItemID, clsDbiItem.GetID(strItemNo))
        Assert.AreEqual(strItemNo, clsDbiItem.GetItemNumber(lngItemID))
        ' An unknown item number returns 0 rather than throwing, so callers test for 0.
        Assert.AreEqual(0, clsDbiItem.GetID(Database.NewName("NONE")))
    End Sub

    <Test>
    Public Sub CategoryInUseIsReportedSoItIsNotDeleted()
        Dim lngCategoryID As Long = clsDbiCategory.Insert(Database.NewName("Cat "))
        Assert.IsFalse(clsDbiCategory.Check(lngCategoryID))
        Dim strItemNo As String = Database.NewName("CT")
        clsDbiItem.Insert(strItemNo, Nothing, "Item in category", Nothing, False, False, False, False, False, False, _
            "Each", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, 0, False, False, "Standard", 0, _
            lngCategoryID, Nothing, Nothing, Nothing, Nothing)
        ' Check turns True only once an item is inserted with this category's ID, which is what
        ' stops the delete.
        Assert.IsTrue(clsDbiCategory.Check(lngCategoryID))
    End Sub

End Class
