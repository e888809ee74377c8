''' <summary>
''' Auto PO numbers, the data file a label is printed with, and the search of the purchase order item picker.
''' </summary>
<TestFixture>
Public Class StockLabelsPurchasingTests

    ' Auto PO numbers each supplier's order by the day and the orders already placed that day, so the
    ' order saved just now moves the next number on.
    <Test>
    Public Sub AutoPONumberFollowsTheOrderPlacedToday()
        Using frm As New frmAutoPO
            Dim miGenerate As Reflection.MethodInfo = GetType(frmAutoPO).GetMethod("GeneratePONumber", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim strFirst As String = CStr(miGenerate.Invoke(frm, Nothing))
            Assert.IsTrue(clsDatabaseFunctions.PurchaseOrderInsert(strFirst, Now, Now, "Auto Created", 0, "Supplier", "", "", "", "", "", "", False))

            Dim strSecond As String = CStr(miGenerate.Invoke(frm, Nothing))
            Assert.AreEqual(Now.ToString("yyMMdd"), strSecond.Substring(0, 6))
            Assert.AreEqual(CInt(strFirst.Substring(6)) + 1, CInt(strSecond.Substring(6)))
        End Using
    End Sub

    ' Print Label on an item before its label file is set passes no label: that is printed with the
    ' product data, and only the job label itself takes the job data.
    <Test>
    Public Sub OnlyTheJobLabelIsPrintedWithTheJobData()
        Dim strBartender As String = g_strBartenderExecutable, strJobLabel As String = g_strJobLabel
        Dim strLog As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "bartend.log")
        g_strBartenderExecutable = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "bartend.exe")
        g_strJobLabel = Nothing
        Try
            For Each astrCase As String() In {New String() {"", "csvLabel.csv"}, New String() {"job.btw", "csvJobLabel.csv"}}
                If astrCase(0) <> "" Then g_strJobLabel = astrCase(0)
                Dim lngLogLength As Long = If(IO.File.Exists(strLog), New IO.FileInfo(strLog).Length, 0)
                Dim objLabel As New mdlGeneralBartender
                objLabel.OpenLabelAndPrint(astrCase(0))
                objLabel.CloseBartender()

                Dim strJob As String = IO.File.ReadAllText(strLog).Substring(CInt(lngLogLength))
                StringAssert.EndsWith("\" & astrCase(1), strJob.Split({vbLf}, StringSplitOptions.None)(2).TrimEnd())
            Next
        Finally
            g_strBartenderExecutable = strBartender
            g_strJobLabel = strJobLabel
        End Try
    End Sub

    ' The purchase order item picker looks for the number in the column it searches by: supplier
    ' part number (its default), alt number or item number.
    <Test>
    Public Sub ItemPickerSearchesTheNumberItIsSetTo()
        Dim strItemNo As String = Database.NewName("PK")
        clsDbiItem.Insert(strItemNo, strItemNo & "ALT", "Test item " & strItemNo, Nothing, False, False, False, False, False, False, "Each", Nothing, _
                          Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, strItemNo & "SUP", 0, 0, False, False, "Standard", 0, 0, Nothing, Nothing, Nothing, Nothing)
        Dim strSelect As String = g_strPurchaseOrderItemSelect
        Try
            For Each astrCase As String() In {New String() {"rdSupplierNo", "SUP"}, New String() {"rdAltNo", "ALT"}, New String() {"rdItemNo", ""}}
                g_strPurchaseOrderItemSelect = astrCase(0)
                Dim dtItems As DataTable = clsDbiItem.GetDataSet(strItemNo & astrCase(1), "").Tables(0)
                Assert.AreEqual(1, dtItems.Rows.Count, astrCase(0))
                Assert.AreEqual(strItemNo, dtItems.Rows(0)("ItemNo"))
            Next
            g_strPurchaseOrderItemSelect = "rdSupplierNo"
            Assert.AreEqual(0, clsDbiItem.GetDataSet(strItemNo & "ALT", "").Tables(0).Rows.Count)
        Finally
            g_strPurchaseOrderItemSelect = strSelect
        End Try
    End Sub

End Class
