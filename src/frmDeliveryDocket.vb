''' <summary>
''' Shows a delivery docket for one job without letting the user change it. The constructor stores
''' the item DataSet and the customer, address and job strings, and the Load handler copies them
''' into the labels, a read-only address box and the grid. Binding the grid raises its layout event,
''' which renames four columns and disables their cells. Print sets the shared report path, then
''' opens a modal report viewer with the same items, customer and address.
''' </summary>
Public Class frmDeliveryDocket

    Private m_dsItems As DataSet
    Private m_strCustomer As String
    Private m_strAddress As String
    Private m_strJobNumber As String
    Private m_strJobDescription As String

    Public Sub New(ByVal dsItems As DataSet, ByVal strCustomer As String, ByVal strAddress As String, ByVal strJobNumber As String, ByVal strJobDescription As String)
        InitializeComponent()
        m_dsItems = dsItems
        m_strCustomer = strCustomer
        m_strAddress = strAddress
        m_strJobNumber = strJobNumber
        m_strJobDescription = strJobDescription
    End Sub

    Private Sub frmDeliveryDocket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblCustomer.Text = m_strCustomer
        txtDeliverTo.Text = m_strAddress
        txtDeliverTo.ReadOnly = True
        lblJobNumber.Text = "Job Number : " & m_strJobNumber
        lblJobDescription.Text = "Description : " & m_strJobDescription
        lblCustomer.Focus()
        ' The layout handler looks up ItemNo, ItemDescription, RemoveItemQuantity and
        ' RemoveItemSerial by key in band 0, so the bound data's first table must have columns
        ' with those names.
        dg.DataSource = m_dsItems
        dg.DataBind()
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("RemoveItemQuantity").Header.Caption = "Quantity"
        dg.DisplayLayout.Bands(0).Columns("RemoveItemQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("RemoveItemSerial").Header.Caption = "Serial"
        dg.DisplayLayout.Bands(0).Columns("RemoveItemSerial").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        gRptFileName = "\Reports\rptDeliveryDocket.rpt"
        ' The viewer gets the stored DataSet and strings, not the grid's rows.
        Dim frm As New frmReportsViewer(m_dsItems, m_strCustomer, m_strAddress)
        frm.ShowDialog()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
