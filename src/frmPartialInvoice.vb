''' <summary>
''' A form for invoicing part of a job. It shows the job's quoted amount, the total invoiced so far,
''' and the earlier invoice lines, and lets the user raise another invoice from a typed description
''' and amount. The constructor keeps the customer, quote, invoice number and ship-to address. Load,
''' and each invoice creation, reads the total and the grid for ApplicationVariables.gJobID, so that
''' global must hold the job before the form opens. Creating an invoice hands everything to
''' frmMYOBSynch, then refreshes the total and the grid.
''' </summary>
Public Class frmPartialInvoice
    'on Open the amount of the selected job is returned to see if it exceeds the given amount
    Private m_strCustomer As String
    Private m_dblQuoted As Double
    Private m_strInvoiceNumber As String
    Private m_strShipToAddress As String
    Public Sub New(ByVal strCustomer As String, ByVal dblQuoted As Double, ByVal strInvoiceNumber As String, ByVal strShipToAddress As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_strCustomer = strCustomer
        m_dblQuoted = dblQuoted
        m_strInvoiceNumber = strInvoiceNumber
        ' Single quotes are doubled as in a SQL string literal, so "O'Neil Rd" is kept as "O''Neil
        ' Rd"; passing the stored value through Replace again would double them again.
        m_strShipToAddress = Replace(strShipToAddress, "'", "''")
    End Sub
    Private Sub Populate_dg(ByVal lngJobID As Long)
        Dim ds As DataSet
        Dim prmArray(0) As SqlClient.SqlParameter
        Dim strFieldList As String

        strFieldList = "InvoiceDate, InvoiceNumber, InvoiceLine"

        prmArray(0) = New SqlClient.SqlParameter("@JobID", lngJobID)

        ' Each call binds a new DataSet, so the rows shown before are replaced rather than added
        ' to.
        ds = clsDbiInvoice.GetDataSetLikeSort(strFieldList, prmArray)

        dg.DataSource = ds
        dg.DataBind()
    End Sub

    ''' <summary>
    ''' The layout looks up these columns by name, so the bound data must supply every one of them.
    ''' Each visible column is Disabled, which keeps the grid display-only.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("InvoiceID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("InvoiceDate").Header.Caption = "Date"
        dg.DisplayLayout.Bands(0).Columns("InvoiceDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("InvoiceDate").Format = "dd/MM/yyyy"
        dg.DisplayLayout.Bands(0).Columns("InvoiceDate").Width = 50

        dg.DisplayLayout.Bands(0).Columns("InvoiceNumber").Header.Caption = "Invoice No."
        dg.DisplayLayout.Bands(0).Columns("InvoiceNumber").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("InvoiceNumber").Width = 50

        dg.DisplayLayout.Bands(0).Columns("InvoiceLine").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("InvoiceDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("InvoiceDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("InvoiceQuantity").Header.Caption = "Qty"
        dg.DisplayLayout.Bands(0).Columns("InvoiceQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("InvoiceQuantity").Width = 30
        dg.DisplayLayout.Bands(0).Columns("InvoiceQuantity").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

        dg.DisplayLayout.Bands(0).Columns("InvoiceAmount").Header.Caption = "Amount ($)"
        dg.DisplayLayout.Bands(0).Columns("InvoiceAmount").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("InvoiceAmount").Width = 50
        ' "c" formats the amount as currency in the current culture.
        dg.DisplayLayout.Bands(0).Columns("InvoiceAmount").Format = "c"
        dg.DisplayLayout.Bands(0).Columns("InvoiceAmount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

        dg.DisplayLayout.Bands(0).Columns("JobID").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmPartialInvoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'populate text box
        txtQuoted.Value = m_dblQuoted
        ' The invoiced total is read from the database for the global job id, not passed in like
        ' the quote.
        txtInvoiced.Value = clsDbiInvoice.GetInvoicedAmount(ApplicationVariables.gJobID)

        Populate_dg(ApplicationVariables.gJobID)
    End Sub

    Private Sub btnCreateInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateInvoice.Click
        Dim strLine As String
        Dim xfrmMYOBSynch As frmMYOBSynch

        strLine = Trim(txtDescription.Text)

        ' The quantity is fixed at 1, so txtAmount is the line's full value.
        xfrmMYOBSynch = New frmMYOBSynch("Invoice Job", m_strCustomer, strLine, 1, txtAmount.Value, m_strInvoiceNumber, m_strShipToAddress)
        xfrmMYOBSynch.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        xfrmMYOBSynch.Dispose()

        ' The total and the grid are re-read so they show anything the dialog recorded.
        txtInvoiced.Value = clsDbiInvoice.GetInvoicedAmount(ApplicationVariables.gJobID)

        Populate_dg(ApplicationVariables.gJobID)
    End Sub
End Class
