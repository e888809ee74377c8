' Shows the movement history of one serial-numbered inventory item, looked up either from a
' barcode scan or from a typed serial and the search button. Both paths call the same lookup
' routine. It checks that the serial exists, reads the receive, remove and return records, merges
' them into one four-column table and binds it to the grid, newest first. The scanner is loaded
' with the form, unloaded on close, and disabled during each lookup. The grid's layout handler
' makes every column read-only and formats the date.
Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid

Public Class frmInventoryAdvanceSearch

    ''' <summary>
    ''' WithEvents lets scScanner_BarcodeScanned handle the scanner's event for as long as the form
    ''' exists.
    ''' </summary>
    Private WithEvents scScanner As New clsPosHardware

#Region " Methods "

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    ''' <summary>
    ''' Disabling the scanner first stops another scan from starting a lookup while this one runs,
    ''' and the Finally block re-enables it on every path, including errors.
    ''' </summary>
    Private Sub ReceivedData(ByVal strReceivedData As String)

        Dim ds As New DataSet
        Dim dc1 As DataColumn
        Dim dc2 As DataColumn
        Dim dc3 As DataColumn
        Dim dc4 As DataColumn
        Dim dr As DataRow
        Dim i As Integer

        Try
            scScanner.Disable()

            If Not String.IsNullOrEmpty(strReceivedData) Then
                Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
                    sqlConn.Open()

                    ' An unknown serial binds nothing, so the grid keeps whatever results it
                    ' showed before.
                    If clsDbiInventoryItemTracking.CheckSerialNumber(sqlConn, strReceivedData) Then

                        Dim dsReceive As DataSet
                        Dim dsRemove As DataSet
                        Dim dsReturn As DataSet

                        dsReceive = clsDbiInventoryReceive.GetDataSetBySerialNumber(sqlConn, strReceivedData)
                        dsRemove = clsDbiInventoryRemove.GetDataSetBySerialNumber(sqlConn, strReceivedData)
                        dsReturn = clsDbiReturnItem.GetDataSetBySerialNumber(sqlConn, strReceivedData)


                        ' Date is typed DateTime so the later sort is chronological rather than by
                        ' text.
                        Dim DatatableHistory As New DataTable

                        dc1 = New DataColumn("Action", Type.GetType("System.String"))
                        dc2 = New DataColumn("Date", Type.GetType("System.DateTime"))
                        dc3 = New DataColumn("Name", Type.GetType("System.String"))
                        dc4 = New DataColumn("Job No", Type.GetType("System.String"))

                        DatatableHistory.Columns.Add(dc1)
                        DatatableHistory.Columns.Add(dc2)
                        DatatableHistory.Columns.Add(dc3)
                        DatatableHistory.Columns.Add(dc4)

                        ' Receive and return rows get an empty Job No, because only removal
                        ' records supply a JobNo value.
                        For i = 0 To dsReceive.Tables(0).Rows.Count - 1

                            dr = DatatableHistory.NewRow
                            dr("Action") = "Receive"
                            dr("Date") = dsReceive.Tables(0).Rows(i)("Date")
                            dr("Name") = dsReceive.Tables(0).Rows(i)("Name")
                            dr("Job No") = ""
                            DatatableHistory.Rows.Add(dr)

                        Next

                        For i = 0 To dsRemove.Tables(0).Rows.Count - 1

                            dr = DatatableHistory.NewRow
                            dr("Action") = "Remove"
                            dr("Date") = dsRemove.Tables(0).Rows(i)("Date")
                            dr("Name") = dsRemove.Tables(0).Rows(i)("Name")
                            dr("Job No") = dsRemove.Tables(0).Rows(i)("JobNo")
                            DatatableHistory.Rows.Add(dr)

                        Next


                        For i = 0 To dsReturn.Tables(0).Rows.Count - 1

                            dr = DatatableHistory.NewRow
                            dr("Action") = "Return"
                            dr("Date") = dsReturn.Tables(0).Rows(i)("Date")
                            dr("Name") = dsReturn.Tables(0).Rows(i)("Name")
                            dr("Job No") = ""
                            DatatableHistory.Rows.Add(dr)

                        Next

                        ' The table is added to a fresh DataSet, so ds.Tables(0) below is always
                        ' this history table.
                        ds.Tables.Add(DatatableHistory)

                        Dim DataViewHistory As New DataView(ds.Tables(0))
                        ' For example, a receive, then a remove, then a return are shown in the
                        ' order Return, Remove, Receive.
                        DataViewHistory.Sort = "Date DESC"

                        dg.DataSource = DataViewHistory
                        dg.DataBind()
                    Else

                    End If

                    sqlConn.Close()
                End Using
            Else

                ' An empty scan pauses one second with the scanner still disabled before Finally
                ' re-enables it.
                Threading.Thread.Sleep(1000)
            End If

        Catch ex As Exception

            ' Only the message is logged, and then the scanner is unloaded and reloaded with the
            ' same argument used at form load. DoEvents lets pending messages run between the two
            ' calls.
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
            scScanner.Unload()
            Application.DoEvents()
            scScanner.Load(2000)
        Finally
            scScanner.Enable()
        End Try


    End Sub


#End Region

    ''' <summary>
    ''' These column names must match the ones created in ReceivedData, or the lookups by name here
    ''' fail.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        e.Layout.Bands(0).Columns("Action").CellActivation = Activation.NoEdit
        e.Layout.Bands(0).Columns("Date").CellActivation = Activation.NoEdit
        ' Shows the date day-first with 24-hour time.
        e.Layout.Bands(0).Columns("Date").Format = "dd/MM/yyyy HH:mm"
        e.Layout.Bands(0).Columns("Name").CellActivation = Activation.NoEdit
        e.Layout.Bands(0).Columns("Job No").CellActivation = Activation.NoEdit

    End Sub

    ''' <summary>
    ''' Releases the scanner that was loaded in the form's Load handler.
    ''' </summary>
    Private Sub frmInventoryAdvanceSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        scScanner.Unload()
    End Sub

    Private Sub frmInventoryAdvanceSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        scScanner.Load(2000)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' A blank text box skips the lookup entirely, so the one-second pause only follows an
        ' empty scan.
        If Not String.IsNullOrEmpty(txtSerial.Text) Then
            ReceivedData(txtSerial.Text)
        End If
    End Sub
End Class
