Imports System.Management
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid

Public Class frmCompanyView

    Private frmParent As Form = Nothing

#Region "Initialize Parent"
    Public Sub New(ByRef frm As Form)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        frmParent = frm

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub ResizeSplitContainer()
        ' Only applies the splitter when a value is saved or held; an empty setting with a zero
        ' global leaves the designer distance.
        If clsAppconfigSettings.ReadSetting("frmCompanyView1") = vbNullString Then
            If g_intCompanyViewSplitterSize1 <> 0 Then
                SplitContainer1.SplitterDistance = g_intCompanyViewSplitterSize1
            End If
        Else
            If g_intCompanyViewSplitterSize1 = 0 Then
                ' The setting comes back as a string and is converted implicitly; a non-numeric
                ' value throws here.
                g_intCompanyViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmCompanyView1")
            Else
                ' When both exist, the in-session global wins over the stored setting; the setting
                ' is read only to be discarded.
                Dim intSplitterdDistance = g_intCompanyViewSplitterSize1
                g_intCompanyViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmCompanyView1")
                If g_intCompanyViewSplitterSize1 <> intSplitterdDistance Then g_intCompanyViewSplitterSize1 = intSplitterdDistance
            End If
            SplitContainer1.SplitterDistance = g_intCompanyViewSplitterSize1
        End If

        If clsAppconfigSettings.ReadSetting("frmCompanyView2") = vbNullString Then
            If g_intCompanyViewSplitterSize2 <> 0 Then
                SplitContainer2.SplitterDistance = g_intCompanyViewSplitterSize2
            End If
        Else
            If g_intCompanyViewSplitterSize2 = 0 Then
                g_intCompanyViewSplitterSize2 = clsAppconfigSettings.ReadSetting("frmCompanyView2")
            Else
                Dim intSplitterdDistance = g_intCompanyViewSplitterSize2

                g_intCompanyViewSplitterSize2 = clsAppconfigSettings.ReadSetting("frmCompanyView2")
                If g_intCompanyViewSplitterSize2 <> intSplitterdDistance Then g_intCompanyViewSplitterSize2 = intSplitterdDistance
            End If
            SplitContainer2.SplitterDistance = g_intCompanyViewSplitterSize2
        End If
    End Sub

    Private Sub frmCompanyView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both distances go to the globals and to the config file so the next open, in or out of
        ' this session, restores them.
        g_intCompanyViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmCompanyView1", g_intCompanyViewSplitterSize1)

        g_intCompanyViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmCompanyView2", g_intCompanyViewSplitterSize2)
    End Sub

    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' This runs on every resize, so the splitter snaps back to the held distance; a drag is
        ' kept only when the form closes.
        ResizeSplitContainer()
    End Sub
#End Region

    Private Sub MenuPrivilege()
        Dim strGroup As String
        Dim strChild As String
        Try
            ' Also updates the global privilege ID as a side effect.
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)

            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(New SqlParameter("@FormMenuName", Me.Name), New SqlParameter("@PrivilegeID", g_lngPrivilegeID), New SqlParameter("@FormMenuIsActive", True))
            For i = 0 To ds.Tables(0).Rows.Count - 1
                strGroup = ds.Tables(0).Rows(i).Item("FormMenuParent")
                strChild = ds.Tables(0).Rows(i).Item("FormMenuChild")
                ' Groups and items are looked up by key, so keys in the menu table must match the
                ' designer keys such as "Company" and "Insert".
                Me.UltraExplorerBar1.Groups(strGroup).Enabled = ds.Tables(0).Rows(i).Item("FormMenuParentEnable")
                Me.UltraExplorerBar1.Groups(strGroup).Visible = ds.Tables(0).Rows(i).Item("FormMenuParentVisible")

                ' An empty child means the row only sets group-level state.
                If Not String.IsNullOrEmpty(strChild) Then
                    Me.UltraExplorerBar1.Groups(strGroup).Items(strChild).Visible = ds.Tables(0).Rows(i).Item("FormMenuChildVisible")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmCompaniesView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            MenuPrivilege()

            ' Requires frmParent from New(frm); the parameterless constructor leaves it Nothing
            ' and this throws into the load error.
            If frmParent.WindowState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
                ' Grid height is parent height less filter box less 130, e.g. 900 - 82 - 130 =
                ' 688; the navigator sits 5 below.
                Me.dg.Size = New Size(Me.dg.Size.Width, frmParent.Size.Height - GroupBox1.Height - 130)
                Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
            Else
                Me.WindowState = FormWindowState.Normal
                Me.dg.Size = New Size(Me.dg.Size.Width, frmParent.Size.Height - GroupBox1.Height - 130)
                Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
            End If

            ' Checked before the first load so the initial list shows active companies only.
            chkIsActive.Checked = True
            PopulateCombo()
            PopulateDG(txtCode.Text, txtName.Text, cmbTypes.Text, chkIsActive.Checked)

        Catch ex As Exception
            MessageBox.Show("Error On Load " & ex.Message)
        End Try
    End Sub

    Private Sub PopulateDG(ByVal strCode As String, ByVal strName As String, ByVal strType As String, ByVal blnIsActive As Boolean)
        Try
            ' The type filter is the combo's displayed name, not its CompanyTypeID value.
            Dim ds As DataSet = clsDatabaseFunctions.CompanyGetDataset(strCode, strName, strType, blnIsActive, True)
            dg.DataSource = ds
            dg.DataBind()
            ' The navigator is hidden when the search returns no rows.
            If ds.Tables(0).Rows.Count > 0 Then gridNav.Visible = True Else gridNav.Visible = False
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("Error Populate DG " & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Etched
        ' Columns are hidden by position; column 0 is the ID that Update and Remove read through
        ' Cells(0), so the result column order must not change.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(4).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(5).Hidden = True
    End Sub

    Private Sub PopulateCombo()
        Try
            Dim ds As New CyrofenInventory.xCompanyTypesDataSet
            Dim ad As New CyrofenInventory.xCompanyTypesDataAdapter
            ad.Fill(ds)
            Me.cmbTypes.DataSource = ds
            Me.cmbTypes.DisplayMember = "CompanyTypeName"
            Me.cmbTypes.ValueMember = "CompanyTypeID"
            Me.cmbTypes.DataBind()
        Catch ex As Exception
            MessageBox.Show("Error Populate Combo " & ex.Message)
        End Try
    End Sub


    Private Sub cmbTypes_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTypes.InitializeLayout
        cmbTypes.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbTypes.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Company Type"
        cmbTypes.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(txtCode.Text, txtName.Text, cmbTypes.Text, chkIsActive.Checked)
    End Sub

    Private Sub lstbarAction_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dg.MouseDoubleClick
        Dim [value] As Object = dg.ActiveRow.Cells(0).Value
        Try
            gCompanyID = [value]
        Catch ex As Exception
            gCompanyID = 0
        End Try

        Dim f As New frmCompanyEdit
        f.ShowDialog()
        PopulateDG(txtCode.Text, txtName.Text, cmbTypes.Text, chkIsActive.Checked)
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try

            ' Matches on item text, not key, so renaming an item's text breaks its action.
            Select Case e.Item.Text
                Case "Insert"
                    ' gCompanyID is how the edit form receives its record; 0 is the insert value,
                    ' and a failed conversion below also yields 0.
                    gCompanyID = 0
                    Dim f As New frmCompanyEdit
                    f.ShowDialog()
                Case "Update"
                    If dg.ActiveRow IsNot Nothing AndAlso dg.ActiveRow.Cells(0).Value IsNot Nothing Then
                        Dim [value] As Object = dg.ActiveRow.Cells(0).Value
                        Try
                            gCompanyID = [value]
                        Catch ex As Exception
                            gCompanyID = 0
                        End Try

                        Dim f As New frmCompanyEdit
                        f.ShowDialog()
                    Else
                        MsgBox("Need to select record to update.", MsgBoxStyle.OkCancel, "No Record Selected")
                    End If
                Case "Remove"
                    Dim intResult As Object = MsgBox("Are you sure you want to remove company?", MsgBoxStyle.OkCancel, "Removing")
                    Select Case intResult
                        Case MsgBoxResult.Ok
                            Dim [value] As Object = dg.ActiveRow.Cells(0).Value
                            Try
                                ' A delete failure is swallowed without a message.
                                clsDatabaseFunctions.CompanyDelete([value])
                            Catch ex As Exception
                            End Try
                    End Select
            End Select
            ' Refreshes after every item, including a cancelled remove, using the current filter
            ' fields.
            PopulateDG(txtCode.Text, txtName.Text, cmbTypes.Text, chkIsActive.Checked)
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub

End Class
