''' <summary>
''' The list of company types, opened in the main window; Insert and Update ask for the type's name.
''' gCompanyTypeID is left alone: it holds the default type.
''' </summary>
Public Class frmCompanyTypeView
    ''' <summary>
    ''' Load reads this form's WindowState and height, so Load expects the form to have been built
    ''' with the constructor that takes the parent.
    ''' </summary>
    Dim frmParent As Form = Nothing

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
        ' A missing or empty setting leaves the distance at 0. A setting that is not a number
        ' makes CInt throw.
        If g_intCompanyTypeViewSplitterSize1 = 0 AndAlso clsAppconfigSettings.ReadSetting("frmCompanyTypeView1") <> "" Then
            g_intCompanyTypeViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmCompanyTypeView1"))
        End If
        ' A distance of 0 means none is known, and the designer's splitter position stays.
        If g_intCompanyTypeViewSplitterSize1 <> 0 Then SplitContainer1.SplitterDistance = g_intCompanyTypeViewSplitterSize1
    End Sub

    Private Sub frmCompanyTypeView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The distance at closing is kept for the rest of the session and written to the settings
        ' for the next run.
        g_intCompanyTypeViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmCompanyTypeView1", CStr(g_intCompanyTypeViewSplitterSize1))
    End Sub

    ''' <summary>
    ''' Each resize of this form reapplies the distance held in g_intCompanyTypeViewSplitterSize1,
    ''' which changes only at closing.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub

    ''' <summary>
    ''' xFormMenu rows for this form's Name and the user's privilege show or hide the side bar's
    ''' group "Company Type" and its items "Insert", "Update" and "Remove".
    ''' </summary>
    Private Sub MenuPrivilege()
        ' Any failure, such as a group or item key that is not on the bar or a DBNull flag,
        ' silently stops the remaining rows and leaves the bar as far as it got.
        Try
            ' The privilege is read again from gUserID on every load and is also stored in
            ' g_lngPrivilegeID.
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(New SqlClient.SqlParameter("@FormMenuName", Me.Name), _
                                                          New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID), _
                                                          New SqlClient.SqlParameter("@FormMenuIsActive", True))
            ' Several rows can name the same group; each one sets that group's Enabled and
            ' Visible, so the last row wins.
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim strParent As String = CStr(dr("FormMenuParent"))
                Dim strChild As String = CStr(dr("FormMenuChild"))
                UltraExplorerBar1.Groups(strParent).Enabled = CBool(dr("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strParent).Visible = CBool(dr("FormMenuParentVisible"))
                ' An empty child means the row governs only the group.
                If Not String.IsNullOrEmpty(strChild) Then
                    UltraExplorerBar1.Groups(strParent).Items(strChild).Visible = CBool(dr("FormMenuChildVisible"))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmCompanyTypeView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()
        ' Sized as frmMainParent's Resize does: the parent's height less 130.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
        dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
        ' The navigator is placed 5 pixels below the grid's new bottom edge.
        gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        PopulateDG()
    End Sub

    Private Sub PopulateDG()
        Try
            Dim ds As DataSet = clsDatabaseFunctions.CompanyTypeGetDataset()
            dg.DataSource = ds
            dg.DataBind()
            ' The navigator is hidden when there are no types, and it is pointed at the grid again
            ' after every refill.
            gridNav.Visible = ds.Tables(0).Rows.Count > 0
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("Error Populating DG" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Column 0 holds the CompanyTypeID that Update and Remove read.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Company Type"
        dg.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Sub dg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dg.MouseDoubleClick
        ' With no active row nothing happens. Otherwise the grid is refilled after the edit,
        ' whether or not the name changed.
        If dg.ActiveRow Is Nothing Then Exit Sub
        EditCompanyType()
        PopulateDG()
    End Sub

    ''' <summary>
    ''' Renames the active row's type; an empty answer (also Cancel) changes nothing.
    ''' </summary>
    Private Sub EditCompanyType()
        ' Cells(1) is the visible name, offered as the default answer.
        Dim strName As String = InputBox("Company Type:", "Company Type Edit", CStr(dg.ActiveRow.Cells(1).Value))
        If strName <> "" Then clsDatabaseFunctions.CompanyTypeUpdate(CLng(dg.ActiveRow.Cells(0).Value), strName)
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            ' Items are matched by their Text, whereas MenuPrivilege finds items by key.
            Select Case e.Item.Text
                Case "Insert"
                    Dim strName As String = InputBox("Company Type:", "Company Type Edit")
                    If strName <> "" Then clsDatabaseFunctions.CompanyTypeInsert(strName, True)
                Case "Update"
                    EditCompanyType()
                Case "Remove"
                    ' Remove reads the active row; with none, the exception goes to the Catch
                    ' below. When CompanyTypeCheck returns False, the type is deleted without
                    ' asking for confirmation.
                    If clsDatabaseFunctions.CompanyTypeCheck(CLng(dg.ActiveRow.Cells(0).Value)) Then
                        MsgBox("Companies still have this type, so it cannot be removed.", MsgBoxStyle.OkOnly, "Company Type In Use")
                    Else
                        clsDatabaseFunctions.CompanyTypeDelete(CLng(dg.ActiveRow.Cells(0).Value))
                    End If
            End Select

            ' The grid is refilled after every item, including a cancelled input.
            PopulateDG()
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub
End Class
