Imports CyrofenInventoryBusinessFramework
Imports Infragistics.Win.UltraWinGrid

Imports System.Runtime.InteropServices


Partial Public Class frmMYOBPurchaseOrder

    Private WithEvents SaveFileDialog1 As SaveFileDialog


    Sub New(ByRef frm As Form)

        frmParent = Nothing
        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        Me.frmParent = frm

    End Sub


    Sub New()

        frmParent = Nothing
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim frmParent As System.Windows.Forms.Form


    ''' <summary>
    ''' Flattens each logged order's description into item rows keyed by iMYOBLoggingID, so they can
    ''' hang under their order as a child band.
    ''' </summary>
    Private Function FormatDataset(ByVal dsOrder As DataSet) As DataSet

        Dim dsT As New DataSet
        Dim dtItems As New DataTable
        Dim dcLoggingID As DataColumn = New DataColumn("iMYOBLoggingID", Type.GetType("System.Guid"))
        Dim dcItem As DataColumn = New DataColumn("Item", Type.GetType("System.String"))
        Dim dcQuantity As DataColumn = New DataColumn("Quantity", Type.GetType("System.Int32"))
        Dim strOrder As String()
        Dim strItems As String()
        Dim drNewRow As DataRow
        dtItems.Columns.Add(dcLoggingID)
        dtItems.Columns.Add(dcItem)
        dtItems.Columns.Add(dcQuantity)


        For i As Integer = 0 To dsOrder.Tables(0).Rows.Count - 1
            ' The description holds entries joined by ";;", each written as "quantity X item". For
            ' example, "3 X Widget;;2 X Bolt" gives the rows (3, Widget) and (2, Bolt).
            strOrder = Split(dsOrder.Tables(0).Rows(i)("MYOBLoggingDescription"), ";;")

            For j As Integer = 0 To strOrder.Length - 1
                strItems = Split(strOrder(j), " X ")

                ' Entries that do not split into exactly two parts are dropped, including items
                ' whose own name contains " X ".
                If strItems.Length = 2 Then
                    drNewRow = dtItems.NewRow
                    drNewRow("iMYOBLoggingID") = dsOrder.Tables(0).Rows(i)("iMYOBLoggingID")
                    drNewRow("Item") = strItems(1)
                    ' The quantity text is converted to Int32 on assignment. Non-numeric text
                    ' throws here, and the caller's message box reports it.
                    drNewRow("Quantity") = strItems(0)
                    dtItems.Rows.Add(drNewRow)
                End If

            Next
        Next
        dsT.Tables.Add(dtItems)
        FormatDataset = dsT

    End Function

    Private Sub PopulateDg()
        Dim dsFinal As New DataSet
        Dim dsInitial As DataSet
        Dim dsItems As DataSet
        Dim strPO As String
        Try
            ' An ID of zero lists every purchase order in the range. Any other ID narrows the list
            ' to that order's number and expands its item lines.
            If ApplicationVariables.gPurchaseOrderID = 0 Then
                dsInitial = clsDbiMYOBLogging.GetDataSet("", dtFrom.Value, dtTo.Value, "Purchase Order")
                dsItems = FormatDataset(dsInitial)

                ' Copies are needed because a DataTable can belong to only one DataSet.
                dsFinal.Tables.Add(dsInitial.Tables(0).Copy)
                dsFinal.Tables.Add(dsItems.Tables(0).Copy)

                ' All child IDs come from the parent rows, so the relation always finds its
                ' parents. The grid shows the child table as band 1 through this relation.
                Dim drMyob As DataRelation = New DataRelation("MYOB", dsFinal.Tables(0).Columns("iMYOBLoggingID"), dsFinal.Tables(1).Columns("iMYOBLoggingID"))

                dsFinal.Relations.Add(drMyob)

                dg.DataSource = dsFinal
                If dsFinal.Tables(0).Rows.Count > 0 Then
                    gridNav.MyGrid = dg
                    gridNav.Visible = True
                Else
                    gridNav.Visible = False
                End If
            Else
                strPO = clsDbiPurchaseOrder.GetPurchaseOrderNumberByID(ApplicationVariables.gPurchaseOrderID)
                dsInitial = clsDbiMYOBLogging.GetDataSet(strPO, dtFrom.Value, dtTo.Value, "Purchase Order")
                dsItems = FormatDataset(dsInitial)

                dsFinal.Tables.Add(dsInitial.Tables(0).Copy)
                dsFinal.Tables.Add(dsItems.Tables(0).Copy)

                Dim drMyob As DataRelation = New DataRelation("MYOB", dsFinal.Tables(0).Columns("iMYOBLoggingID"), dsFinal.Tables(1).Columns("iMYOBLoggingID"))

                dsFinal.Relations.Add(drMyob)

                dg.DataSource = dsFinal
                If dsFinal.Tables(0).Rows.Count > 0 Then
                    gridNav.MyGrid = dg
                    gridNav.Visible = True
                    dg.Rows.ExpandAll(True)
                Else
                    gridNav.Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error Populate DG " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' These column names must match what the logging query returns, or this handler throws.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, _
        ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
        Handles dg.InitializeLayout
        With dg

            'parent row
            .DisplayLayout.Bands(0).Columns("iMYOBLoggingID").Hidden = True

            .DisplayLayout.Bands(0).Columns("MYOBLoggingDate").Header.Caption = "Date"
            .DisplayLayout.Bands(0).Columns("MYOBLoggingDate").CellActivation = Activation.Disabled
            .DisplayLayout.Bands(0).Columns("MYOBLoggingDate").CellActivation = Activation.NoEdit
            .DisplayLayout.Bands(0).Columns("MYOBLoggingDate").Format = "dd/MM/yyyy   HH:mm"

            .DisplayLayout.Bands(0).Columns("MYOBLoggingType").Hidden = True
            .DisplayLayout.Bands(0).Columns("MYOBLoggingCode").Header.Caption = "MYOB PO"
            .DisplayLayout.Bands(0).Columns("MYOBLoggingCode").CellActivation = Activation.Disabled
            .DisplayLayout.Bands(0).Columns("MYOBLoggingCode").CellActivation = Activation.NoEdit
            .DisplayLayout.Bands(0).Columns("MYOBLoggingDescription").Hidden = True
            .DisplayLayout.Bands(0).Columns("MYOBLoggingAmount").Header.Caption = "Total Amount ($)"
            .DisplayLayout.Bands(0).Columns("MYOBLoggingAmount").CellActivation = Activation.Disabled
            .DisplayLayout.Bands(0).Columns("MYOBLoggingAmount").CellActivation = Activation.NoEdit
            .DisplayLayout.Bands(0).Columns("MYOBLoggingAmount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

            .DisplayLayout.Bands(0).Columns("MYOBLoggingAmount").Format = "c"
            .DisplayLayout.Bands(0).Columns("MYOBLoggingUser").Header.Caption = "User"
            .DisplayLayout.Bands(0).Columns("MYOBLoggingUser").CellActivation = Activation.Disabled
            .DisplayLayout.Bands(0).Columns("MYOBLoggingUser").CellActivation = Activation.NoEdit

            .DisplayLayout.Bands(0).Columns("MYOBLoggingError").Hidden = True

            'child row
            .DisplayLayout.Bands(1).Columns("iMYOBLoggingID").Hidden = True
            .DisplayLayout.Bands(1).Columns("Quantity").Width = 80
            .DisplayLayout.Bands(1).Columns("Quantity").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

        End With
    End Sub

    Private Sub frmMYOBPurchaseOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If ApplicationVariables.gPurchaseOrderID = 0 Then
            Me.Text = "Purchase Orders Sent To MYOB"
            ' Resending needs a specific purchase order, so the item is hidden when none is set.
            Me.UltraExplorerBar1.Groups("Purchase Order").Items("Sent To MYOB").Visible = False
        Else
            Me.Text = "MYOB"
            Me.UltraExplorerBar1.Groups("Purchase Order").Items("Sent To MYOB").Visible = True
        End If

        ' Gives the first day of the current month as text, e.g. "01/03/yyyy" in March. The text
        ' is converted back to a date under the current culture.
        Me.dtFrom.Value = Format(Now(), "01/MM/yyyy")
        Me.dtTo.Value = Now()
        PopulateDg()
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDg()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click

        Me.SaveFileDialog1 = New SaveFileDialog()
        Me.SaveFileDialog1.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"
        Me.SaveFileDialog1.FilterIndex = 1
        Me.SaveFileDialog1.RestoreDirectory = True
        Dim ssfilename As String
        If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

            ssfilename = Me.SaveFileDialog1.FileName
            ExportToExcel(ssfilename)

        End If
    End Sub
    Private Sub ExportToExcel(ByVal strFileName As String)
        Dim ssfilename As String = strFileName
        Try
            'Export with Formatting and save
            UltraGridExcelExporter1.Export(dg, ssfilename)
        Catch ex As System.IO.IOException
            ' A file locked by another process is caught here without any message, and nothing is
            ' exported.
            If ex.Message.Contains("it is being used by another process.") = True Then

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Clears ReceivedSentToMYOB on every received item logged under g_strMYOBCode, so the synch
    ''' form sends those items again. It must run before the synch form opens.
    ''' </summary>
    Private Sub ResetSendToMYOB()

        Dim dsReceived As New DataSet
        Dim selectString As String = "SELECT MYOBLoggingReceivedItemID FROM iMYOBLogging WHERE (NOT (MYOBLoggingReceivedItemID IS NULL)) AND (MYOBLoggingCode = @MYOBLoggingCode) AND (MYOBLoggingType = @MYOBLoggingType)"

        Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Dim sqlCmd As New SqlClient.SqlCommand(selectString, connection)
            connection.Open()
            With sqlCmd
                .Parameters.AddWithValue("@MYOBLoggingType", "Purchase Order").Value = "Purchase Order"
                .Parameters.AddWithValue("@MYOBLoggingCode", ApplicationVariables.g_strMYOBCode).Value = ApplicationVariables.g_strMYOBCode
            End With
            Dim adapter As New SqlClient.SqlDataAdapter(sqlCmd)
            adapter.Fill(dsReceived, "iMYOBLogging")
            connection.Close()

        End Using

        Dim strID As String
        Dim guidID As System.Guid
        For i As Integer = 0 To dsReceived.Tables(0).Rows.Count - 1

            ' The query already excludes NULL IDs. Text that is not a GUID makes New Guid throw,
            ' and the error reaches the caller's handler.
            strID = dsReceived.Tables(0).Rows(i)("MYOBLoggingReceivedItemID")
            If Not String.IsNullOrEmpty(strID) Then
                guidID = New Guid(strID)
                clsDbiReceivedItem.Update(guidID, New SqlClient.SqlParameter("@ReceivedSentToMYOB", False))
            End If
        Next

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Dim strPO As String
        Dim dteDate As Date
        Try
            Select Case e.Item.Group.Text
                Case "Purchase Order"
                    Select Case e.Item.Text
                        Case "Sent To MYOB"
                            strPO = clsDbiPurchaseOrder.GetPurchaseOrderNumberByID(ApplicationVariables.gPurchaseOrderID)
                            ' Must be set before ResetSendToMYOB, which reads it. If the active
                            ' row is an item line, it has no such cell and the click ends in the
                            ' error box.
                            ApplicationVariables.g_strMYOBCode = dg.ActiveRow.Cells("MYOBLoggingCode").Value
                            ' Round-tripping through the text drops the time, so only the day is
                            ' passed on.
                            dteDate = Format(dg.ActiveRow.Cells("MYOBLoggingDate").Value, "dd/MM/yyyy")
                            ResetSendToMYOB()
                            Dim frm As New frmMYOBSynch("Purchase Order Resend", dteDate, strPO, ApplicationVariables.g_strMYOBCode, False)
                            frm.ShowDialog()
                            MessageBox.Show("Purchase order " & ApplicationVariables.g_strMYOBCode & " was resent to MYOB.")

                        Case "Exit"
                            Me.Close()
                    End Select
            End Select
        Catch ex As Exception
            MessageBox.Show("Error Saving " & ex.Message)
        End Try
    End Sub

End Class
