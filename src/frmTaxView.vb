Imports Infragistics.Win.UltraWinGrid
Public Class frmTaxView

    Dim frmParent As Form = Nothing

    Public Sub New(ByRef frm As Form)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm

    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub ResizeSplitContainer()
        ' A String compared with Nothing in Visual Basic is also True for an empty string, so a
        ' blank setting counts as missing.
        If clsAppconfigSettings.ReadSetting("frmTaxView1") = Nothing Then
            If g_intTaxViewSplitterSize1 <> Nothing Then
                SplitContainer1.SplitterDistance = g_intTaxViewSplitterSize1
            End If
        Else
            ' A stored value replaces the in-memory one only when the latter is zero, so a
            ' distance set earlier in this session wins over the saved setting.
            If g_intTaxViewSplitterSize1 = Nothing Then
                g_intTaxViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmTaxView1"))
            Else
                Dim intHolder As Integer = g_intTaxViewSplitterSize1
                g_intTaxViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmTaxView1"))
                If g_intTaxViewSplitterSize1 <> intHolder Then
                    g_intTaxViewSplitterSize1 = intHolder
                End If
            End If
            SplitContainer1.SplitterDistance = g_intTaxViewSplitterSize1
        End If
    End Sub
    Private Sub frmTaxView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This is saved on closing so the next opening restores the divider.
        g_intTaxViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmTaxView1", CStr(g_intTaxViewSplitterSize1))
    End Sub

    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ResizeSplitContainer()

    End Sub

    Private Sub MenuPrivilege()
        Try

            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim prmArray(2) As SqlClient.SqlParameter
            prmArray(0) = New SqlClient.SqlParameter("@FormMenuName", Me.Name)
            prmArray(1) = New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            prmArray(2) = New SqlClient.SqlParameter("@FormMenuIsActive", True)
            Dim dsAccess As DataSet = clsDbxFormMenu.GetDataSet(prmArray)
            Dim MenuChild As String = ""
            ' Groups and items are looked up by key. A row with an empty child only sets the
            ' group's state.
            For i As Integer = 0 To dsAccess.Tables(0).Rows.Count - 1 Step 1
                Dim MenuParent As String = CStr(dsAccess.Tables(0).Rows(i).Item("FormMenuParent"))
                MenuChild = CStr(dsAccess.Tables(0).Rows(i).Item("FormMenuChild"))
                UltraExplorerBar1.Groups(MenuParent).Enabled = CBool(dsAccess.Tables(0).Rows(i).Item("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(MenuParent).Visible = CBool(dsAccess.Tables(0).Rows(i).Item("FormMenuParentVisible"))
                If String.IsNullOrEmpty(MenuChild) = False Then
                    UltraExplorerBar1.Groups(MenuParent).Items(MenuChild).Visible = CBool(dsAccess.Tables(0).Rows(i).Item("FormMenuChildVisible"))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmTaxView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MenuPrivilege()

        ' frmParent must be set, so this form needs the constructor taking the parent. For
        ' example, a parent height of 900 gives a grid height of 770 and puts gridNav at y = 3 +
        ' 770 + 5 = 778.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            Me.dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            Me.gridNav.Location = New System.Drawing.Point(dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
        Else

            Me.WindowState = FormWindowState.Normal
            Me.dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            Me.gridNav.Location = New System.Drawing.Point(dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
        End If
        PopulateDG()

    End Sub

    Private Sub PopulateDG()

        Dim dsResult As DataSet = clsDatabaseFunctions.iTaxGetDataset()
        dg.DataSource = dsResult
        dg.DataBind()
        ' gridNav is hidden when there are no rows to page.
        If dsResult.Tables(0).Rows.Count > 0 Then
            gridNav.Visible = True
        Else
            gridNav.Visible = False
        End If
        gridNav.MyGrid = dg
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Tax Amount (%)"
        dg.DisplayLayout.Bands(0).Columns(1).Format = "#0.0"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Activation.NoEdit

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try

            Dim strItem As String = e.Item.Text
            ' Items are matched on their Text, not their Key, so renaming a caption disables its
            ' action.
            Select Case strItem
                Case "Insert"
                    gTaxID = Nothing
                    Dim frmform As New frmTaxAddEdit
                    frmform.ShowDialog()
                Case "Update"
                    ' Column 0 holds the ID. With no active row this throws, the Catch swallows
                    ' it, and the grid is not refreshed.
                    gTaxID = CLng(dg.ActiveRow.Cells(0).Value)
                    Dim frmform As New frmTaxAddEdit
                    frmform.ShowDialog()

                Case "Remove"
                    gTaxID = CLng(dg.ActiveRow.Cells(0).Value)
                    ' The row is deleted at once, with no confirmation prompt.
                    Call clsDatabaseFunctions.iTaxDelete(gTaxID)

            End Select
            PopulateDG()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateDG()
    End Sub
End Class
