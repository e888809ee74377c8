Public Class frmSalutationView
    Private frmParent As Form = Nothing
    Public Sub New(ByRef frm As Form)

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.


        frmParent = frm

    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub ResizeSplitContainer()

        ' Runs on every Resize, so the splitter snaps back to the remembered distance. With no
        ' saved setting and a zero global, the designer distance of 692 stays.
        If clsAppconfigSettings.ReadSetting("frmSalutationView1") = Nothing Then
            If (g_intSalutationViewSplitterSize1) Then
                SplitContainer1.SplitterDistance = g_intSalutationViewSplitterSize1
            End If
        Else
            If (g_intSalutationViewSplitterSize1 = 0) Then
                g_intSalutationViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmSalutationView1")
            Else
                ' The stored setting is read, but the in-session value is always kept, so a
                ' splitter moved during this session wins over the saved one.
                Dim tmp As Integer
                tmp = g_intSalutationViewSplitterSize1
                g_intSalutationViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmSalutationView1")
                If (Not g_intSalutationViewSplitterSize1 = tmp) Then
                    g_intSalutationViewSplitterSize1 = tmp
                End If
            End If
            SplitContainer1.SplitterDistance = g_intSalutationViewSplitterSize1
        End If


    End Sub
    Private Sub frmSalutationView_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saved under the same key that ResizeSplitContainer reads back.
        g_intSalutationViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmSalutationView1", g_intSalutationViewSplitterSize1)
    End Sub
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub
    Private Sub MenuPrivilege()
        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim sqlPrm(2) As SqlClient.SqlParameter
            sqlPrm(0) = New SqlClient.SqlParameter("@FormMenuName", Me.Name)
            sqlPrm(1) = New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            sqlPrm(2) = New SqlClient.SqlParameter("@FormMenuIsActive", True)
            Dim dsformem = clsDbxFormMenu.GetDataSet(sqlPrm)
            ' Each row names a group key and, optionally, an item key, matching the designer keys
            ' "Salutation", "Insert", "Update" and "Remove". An empty child changes only the
            ' group. Any error ends the loop silently, so later rows are not applied.
            For i = 0 To dsformem.Tables(0).Rows.Count - 1
                Dim parent, child As String
                parent = dsformem.Tables(0).Rows(i)("FormMenuParent")
                child = dsformem.Tables(0).Rows(i)("FormMenuChild")
                UltraExplorerBar1.Groups(parent).Enabled = dsformem.Tables(0).Rows(i)("FormMenuParentEnable")
                UltraExplorerBar1.Groups(parent).Visible = dsformem.Tables(0).Rows(i)("FormMenuParentVisible")
                If Not String.IsNullOrEmpty(child) Then
                    UltraExplorerBar1.Groups(parent).Items(child).Visible = dsformem.Tables(0).Rows(i)("FormMenuChildVisible")
                End If

            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmSalutationView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()
        If frmParent.WindowState = Windows.Forms.FormWindowState.Maximized Then

            Me.WindowState = Windows.Forms.FormWindowState.Maximized
            ' For example, a parent 900 high gives a grid 770 high, with the navigator at y 3 +
            ' 770 + 5 = 778.
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)

        Else

            Me.WindowState = Windows.Forms.FormWindowState.Normal
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)

        End If
        PopulateDG()
    End Sub
    Private Sub PopulateDG()
        Try
            Dim ds = clsDatabaseFunctions.SalutationGetDataset()
            dg.DataSource = ds
            dg.DataBind()
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else : gridNav.Visible = False
            End If
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("Error Populate DG " & ex.Message)
        End Try

    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Column 0 holds the id that ItemClick reads from Cells(0), so it stays bound but hidden.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Salutation"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            Dim strAction As String = e.Item.Text
            ' Matches on Text, which equals each item's Key in the designer, so renaming an item's
            ' text breaks its case.
            Select Case strAction
                Case "Insert"
                    gSalutationID = 0
                    Dim frm As New frmSalutationEdit
                    frm.ShowDialog()
                Case "Update"
                    gSalutationID = dg.ActiveRow.Cells(0).Value
                    Dim frm As New frmSalutationEdit
                    frm.ShowDialog()

                Case "Remove"
                    gSalutationID = dg.ActiveRow.Cells(0).Value
                    clsDatabaseFunctions.SalutationDelete(gSalutationID)
            End Select
            ' Reloads after every action, including a cancelled dialog.
            PopulateDG()
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub
End Class
