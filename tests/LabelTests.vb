''' <summary>
''' Labels: the data file a BarTender label reads, and serial labels printed once after receiving.
''' </summary>
<TestFixture>
Public Class LabelTests

    ' Print Label on the job: one line per task, in task order, every field quoted.
    <Test>
    Public Sub JobLabelFileHasAQuotedLinePerTaskInOrder()
        Dim strJobNo As String = Database.NewName("J")
        Dim lngJobID As Long = Database.InsertJob(strJobNo)
        For Each astrTask As String() In {New String() {"2", "Fit off"}, New String() {"1", "Rough in ""A"""}}
            clsDbiTask.Insert(lngJobID & "_" & astrTask(0), Now, lngJobID, astrTask(1), Nothing, CInt(astrTask(0)), 0D, Nothing, Nothing, Nothing, Nothing, 0, "", Nothing, 0, 0, False, Nothing, "", Nothing)
        Next
        Dim strFile As String = IO.Path.GetTempFileName()

        Call New clsCSVFormat(clsDbiJob.GetDatasetPrintLabel(lngJobID), strFile).writeData()

        Dim astrLines() As String = IO.File.ReadAllLines(strFile)
        IO.File.Delete(strFile)
        Assert.AreEqual(3, astrLines.Length)
        Assert.AreEqual("""JobNo"",""JobDescription"",""TaskNumber"",""TaskDescription"",""TaskOrder""", astrLines(0))
        Assert.AreEqual("""" & strJobNo & """,""Job " & strJobNo & """,""" & lngJobID & "_1"",""Rough in """"A"""""",""1""", astrLines(1))
        StringAssert.Contains("""Fit off""", astrLines(2))
    End Sub

    ' Receiving serials queues their labels; printing them marks the receipts printed, while one
    ' serial can still be printed again on its own.
    <Test>
    Public Sub SerialLabelsAreQueuedUntilPrinted()
        Dim strSerial As String = Database.NewName("SN")
        Dim lngTrackingID As Long
        Database.InsertStock(Database.InsertItem(Database.NewName("LB")), Database.InsertLocation(), 1, lngTrackingID, strSerial)
        clsDbiInventoryReceive.Insert(Now, "admin", lngTrackingID, 1, "", "", "", "")
        Assert.AreEqual(1, clsDbiItem.GetDatasetItemSerialPrintLabel().Tables(0).Select("SerialNumber = '" & strSerial & "'").Length)

        clsDbiInventoryReceive.UpdatePrintStatus()

        Assert.AreEqual(0, clsDbiItem.GetDatasetItemSerialPrintLabel().Tables(0).Select("SerialNumber = '" & strSerial & "'").Length)
        Assert.AreEqual(1, clsDbiItem.GetDatasetItemSerialPrintLabel(strSerial).Tables(0).Rows.Count)
    End Sub

End Class
