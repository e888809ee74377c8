''' <summary>
''' The data classes on the database: rows written through them come back as typed rows, a
''' transaction rolled back leaves nothing, and a wrong statement reaches the caller as SqlException.
''' </summary>
<TestFixture>
Public Class DataLayerTests

    <Test>
    Public Sub InsertedItemReadsBackAsTypedRow()
        Dim strItemNo As String = Database.NewName("IT")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)

        ' InsertItem stores "Test item " plus the item number as the description and "Each" as the
        ' unit, and the typed row must return them through its properties.
        Dim dr As clsDbiItem.clsDriItem = clsDbiItem.GetDataRow(lngItemID)
        Assert.AreEqual(strItemNo, dr.ItemNo)
        Assert.AreEqual("Test item " & strItemNo, dr.ItemDescription)
        Assert.AreEqual("Each", dr.ItemUnitOfMeasure)
    End Sub

    <Test>
    Public Sub ErrorLogKeepsMessageFunctionAndMachine()
        Dim strMessage As String = Database.NewName("Disk full ")
        ' The Guid that Insert returns is the key that GetDataRow reads the row back by.
        Dim guidID As Guid = clsDbxLoggingError.Insert(Now, strMessage, "frmTest.Save", "PC-7")

        Dim dr As clsDbxLoggingError.clsDrxLoggingError = clsDbxLoggingError.GetDataRow(guidID)
        Assert.AreEqual(strMessage, dr.LoggingErrorMessage)
        Assert.AreEqual("frmTest.Save", dr.LoggingErrorFunction)
        Assert.AreEqual("PC-7", dr.LoggingErrorMachine)
    End Sub

    <Test>
    Public Sub InsertInRolledBackTransactionLeavesNothing()
        Dim strItemNo As String = Database.NewName("RB")
        Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
            scConnection.Open()
            Dim stTransaction As SqlTransaction = scConnection.BeginTransaction()
            ' The item is written on this connection inside the transaction and rolled back before
            ' the Using block closes the connection.
            Assert.Greater(Database.InsertItem(strItemNo, scConnection, stTransaction), 0)
            stTransaction.Rollback()
        End Using

        ' A fresh connection finds no row with the item number, so the rollback removed the
        ' insert.
        Dim ds As DataSet = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, _
            "SELECT ItemID FROM iItem WHERE ItemNo = @ItemNo", New SqlParameter("@ItemNo", strItemNo))
        Assert.AreEqual(0, ds.Tables(0).Rows.Count)
    End Sub

    <Test>
    Public Sub WrongStatementThrowsSqlException()
        ' The unknown column fails on the server, and the error reaches the caller as
        ' SqlException, not wrapped in another type.
        Assert.Throws(Of SqlException)(Sub() SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, "SELECT NoSuchColumn FROM iItem"))
    End Sub

End Class
