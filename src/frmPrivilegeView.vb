''' <summary>
''' The list of privileges, opened in the main window; Insert and Update edit through frmPrivilegeEdit,
''' which reads the privilege from gPrivilegeID (0 for a new one).
''' </summary>
Public Class frmPrivilegeView
    ''' <summary>
    ''' Read in Load to match the main window's state and height.
    ''' </summary>
    Dim frmParent As Form = Nothing

    ''' <summary>
    ''' ByRef has no effect here, because frm is only read.
    ''' </summary>
    Public Sub New(ByRef frm As System.Windows.Forms.Form)
        InitializeComponent()
        frmParent = frm
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The distance held this session wins; the saved one only seeds it while it is 0.
    ''' </summary>
    Private Sub ResizeSplitContainer()
        ' For example, a saved "240" with a session value of 0 sets 240. Once this form has closed
        ' in this session, the held value is used and the setting is not read again.
        If g_intPrivilegeViewSplitterSize1 = 0 AndAlso clsAppconfigSettings.ReadSetting("frmPrivilegeView1") <> "" Then
            g_intPrivilegeViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmPrivilegeView1"))
        End If
        ' A value of 0 means nothing has been saved yet, so the designer's distance stays.
        If g_intPrivilegeViewSplitterSize1 <> 0 Then SplitContainer1.SplitterDistance = g_intPrivilegeViewSplitterSize1
    End Sub

    Private Sub frmPrivilegeView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Kept both in the global and in the settings, so the distance comes back when the form is
        ' reopened in this session and after a restart.
        g_intPrivilegeViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmPrivilegeView1", CStr(g_intPrivilegeViewSplitterSize1))
    End Sub

    ''' <summary>
    ''' Reapplies the held distance on every resize, so a layout change does not move the splitter.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub

    ''' <summary>
    ''' xFormMenu rows for this form's Name and the user's privilege show or hide the side bar's
    ''' group "Privilege" and its items "Insert", "Update" and "Remove".
    ''' </summary>
    Private Sub MenuPrivilege()
        Try
            ' The privilege is looked up again from gUserID on each load, and the result
            ' overwrites the global g_lngPrivilegeID.
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            ' The form's Name is the key into xFormMenu, so rows match only while Name equals the
            ' stored FormMenuName.
            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(New SqlClient.SqlParameter("@FormMenuName", Me.Name), _
                                                          New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID), _
                                                          New SqlClient.SqlParameter("@FormMenuIsActive", True))
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim strParent As String = CStr(dr("FormMenuParent"))
                Dim strChild As String = CStr(dr("FormMenuChild"))
                ' A group's Enabled and Visible are set from each of its rows in turn, so the last
                ' row read for a group decides them.
                UltraExplorerBar1.Groups(strParent).Enabled = CBool(dr("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strParent).Visible = CBool(dr("FormMenuParentVisible"))
                If Not String.IsNullOrEmpty(strChild) Then
                    ' A row with an empty FormMenuChild sets only the group. Groups and items are
                    ' found by key, so a key that is not on the bar throws and ends the loop
                    ' through the Catch.
                    UltraExplorerBar1.Groups(strParent).Items(strChild).Visible = CBool(dr("FormMenuChildVisible"))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPrivilegeView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Menu rights are applied before the grid is filled.
        MenuPrivilege()
        ' Sized as frmMainParent's Resize does: the parent's height less 130.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
        ' For example, a parent 800 pixels high gives a grid 670 high, and the navigator sits 5
        ' pixels below it.
        dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
        gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        PopulateDG()
    End Sub

    Private Sub PopulateDG()
        Try
            Dim ds As DataSet = clsDatabaseFunctions.PrivilegeGetDataset()
            dg.DataSource = ds
            dg.DataBind()
            ' The navigator is hidden when there are no privileges to page through.
            gridNav.Visible = ds.Tables(0).Rows.Count > 0
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("Error Populating DG" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Column 0 holds the PrivilegeID that Update and Remove read.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Level"
        dg.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Privilege"
        dg.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Active"
    End Sub

    Private Sub dg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dg.MouseDoubleClick
        ' A double-click outside any row leaves ActiveRow Nothing, so no edit form opens.
        If dg.ActiveRow Is Nothing Then Exit Sub
        gPrivilegeID = CLng(dg.ActiveRow.Cells(0).Value)
        Dim ShowfrmPrivilegeEdit As New frmPrivilegeEdit
        ShowfrmPrivilegeEdit.ShowDialog()
        ' Reloaded after the dialog closes, so changes made there show at once.
        PopulateDG()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            ' Matches on the item's text, while frmMainParent's side bar matches on item keys.
            Select Case e.Item.Text
                Case "Insert"
                    gPrivilegeID = 0
                    Dim ShowfrmPrivilegeEdit As New frmPrivilegeEdit
                    ShowfrmPrivilegeEdit.ShowDialog()
                Case "Update"
                    gPrivilegeID = CLng(dg.ActiveRow.Cells(0).Value)
                    Dim ShowfrmPrivilegeEdit As New frmPrivilegeEdit
                    ShowfrmPrivilegeEdit.ShowDialog()
                Case "Remove"
                    gPrivilegeID = CLng(dg.ActiveRow.Cells(0).Value)
                    ' Deletes the selected privilege at once. PopulateDG below reloads the list
                    ' after every item, including Insert and Update once their dialogs close.
                    clsDatabaseFunctions.PrivilegeDelete(gPrivilegeID)
            End Select

            PopulateDG()
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub
End Class
