Public Class frmMYOBContactSelect
    Public Sub New(ByVal enType As enType)
        MyBase.New()

        InitializeComponent()

        m_enType = enType

    End Sub

    Private m_enType As enType

    Public Enum enType
        Customers = 0
        Suppliers = 1
        Employees = 2
    End Enum

    Private m_ds As New DataSet

    Private Sub frmItemSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case m_enType
            Case enType.Customers
                Me.Text = "Select Customer"
            Case enType.Employees
                Me.Text = "Select Employee"
            Case enType.Suppliers
                Me.Text = "Select Supplier"
            Case Else

        End Select

        PopulateDG()
    End Sub

    Private Sub PopulateDG()
        Select Case m_enType
            Case enType.Customers
                Customers()
            Case enType.Employees

            Case enType.Suppliers
                Suppliers()
            Case Else

        End Select

    End Sub

    Private Sub Customers()
        Dim obj As New clsMYOBInterface(True, gConnectionString)


        Dim strError As String
        Dim strSQL As String = "Select CardRecordID, Name From Customers"
        m_ds = obj.GetMYOBDataset(strSQL, strError)

        ' On error nothing is bound, so the grid stays empty.
        If Not String.IsNullOrEmpty(strError) Then
            MessageBox.Show("Test Failed - " & strError)
        Else
            Me.lblMessage.Text = "Connected Successfully..."

            'success

            Dim dv As New DataView(m_ds.Tables(0))
            dv.Sort = "Name"

            dg.DataSource = dv
            dg.DataBind()

        End If
    End Sub

    Private Sub Employees()
        Dim obj As New clsMYOBInterface(True, gConnectionString)


        Dim strError As String
        Dim strSQL As String = "Select CardRecordID, Name From Employees"
        m_ds = obj.GetMYOBDataset(strSQL, strError)

        If Not String.IsNullOrEmpty(strError) Then
            MessageBox.Show("Test Failed - " & strError)
        Else
            Me.lblMessage.Text = "Connected Successfully..."

            'success

            Dim dv As New DataView(m_ds.Tables(0))
            dv.Sort = "Name"

            dg.DataSource = dv
            dg.DataBind()

        End If
    End Sub

    Private Sub Suppliers()
        Dim obj As New clsMYOBInterface(True, gConnectionString)


        Dim strError As String
        Dim strSQL As String = "Select CardRecordID, Name From Suppliers"
        m_ds = obj.GetMYOBDataset(strSQL, strError)

        If Not String.IsNullOrEmpty(strError) Then
            MessageBox.Show("Test Failed - " & strError)
        Else
            Me.lblMessage.Text = "Connected Successfully..."

            'success

            Dim dv As New DataView(m_ds.Tables(0))
            dv.Sort = "Name"

            dg.DataSource = dv
            dg.DataBind()


        End If
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("Name").Header.Caption = "Name"
        ' The ID stays hidden but is still read when Select is clicked.
        dg.DisplayLayout.Bands(0).Columns("CardRecordID").Hidden = True

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Each search starts a fresh view over the whole loaded table, so filters replace each
        ' other rather than stacking.
        Dim dv As New DataView(m_ds.Tables(0))

        Dim sbName As New System.Text.StringBuilder
        ' Quotes are doubled because the pattern sits inside a single-quoted literal, and *, %, [
        ' and ] are bracketed so they match literally rather than as wildcards.
        For Each ch As Char In txtName.Text
            Select Case ch
                Case "'"c
                    sbName.Append("''")
                Case "*"c, "%"c, "["c, "]"c
                    sbName.Append("[").Append(ch).Append("]")
                Case Else
                    sbName.Append(ch)
            End Select
        Next

        ' The asterisks on both sides make this a "contains" match, so an empty box shows every
        ' row again.
        dv.RowFilter = "Name Like '*" & sbName.ToString() & "*'"

        dg.DataSource = dv
        dg.DataBind()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        ' These cases must match the item captions set in the designer, so renaming a caption
        ' breaks this.
        Select Case e.Item.Text

            Case "Select"

                ' With no active row nothing is stored and the dialog stays open.
                If dg.ActiveRow Is Nothing Then Exit Sub

                ' The caller reads the choice from these globals, and Exit leaves them unchanged.
                g_strMYOBName = dg.ActiveRow.Cells("Name").Value
                g_lngCardRecordID = dg.ActiveRow.Cells("CardRecordID").Value
                Me.Close()

            Case "Exit"
                Me.Close()

        End Select

    End Sub
End Class
