Public Class frmUsersView


    'define form
    Dim frmParent As Form = Nothing

    'constructor
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'constructor
    Sub New(ByRef frm As Form)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm

    End Sub

    Private Sub ResizeSplitContainer()

        Dim intSavedSize As Integer

        'container 1
        If clsAppconfigSettings.ReadSetting("frmUsersView1") = Nothing Then
            If g_intUsersViewSplitterSize1 <> 0 Then
                SplitContainer1.SplitterDistance = g_intUsersViewSplitterSize1
            End If
        Else
            If g_intUsersViewSplitterSize1 = 0 Then

                ' A non-numeric stored value makes CInt throw.
                g_intUsersViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmUsersView1"))

            Else
                ' Once the global holds a size, it always wins: the stored value is read only to
                ' compare it, then discarded.
                intSavedSize = g_intUsersViewSplitterSize1
                g_intUsersViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmUsersView1"))
                If g_intUsersViewSplitterSize1 <> intSavedSize Then
                    g_intUsersViewSplitterSize1 = intSavedSize
                End If
            End If
            SplitContainer1.SplitterDistance = g_intUsersViewSplitterSize1
        End If

        'container 2
        If clsAppconfigSettings.ReadSetting("frmUsersView2") = Nothing Then
            If g_intUsersViewSplitterSize2 <> 0 Then
                SplitContainer2.SplitterDistance = g_intUsersViewSplitterSize2
            End If
        Else
            If g_intUsersViewSplitterSize2 = 0 Then

                g_intUsersViewSplitterSize2 = CInt(clsAppconfigSettings.ReadSetting("frmUsersView2"))

            Else
                intSavedSize = g_intUsersViewSplitterSize2
                g_intUsersViewSplitterSize2 = CInt(clsAppconfigSettings.ReadSetting("frmUsersView2"))
                If g_intUsersViewSplitterSize2 <> intSavedSize Then
                    g_intUsersViewSplitterSize2 = intSavedSize
                End If
            End If
            SplitContainer2.SplitterDistance = g_intUsersViewSplitterSize2
        End If
    End Sub

    Private Sub frmUsersView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'container 1
        g_intUsersViewSplitterSize1 = SplitContainer1.SplitterDistance
        ' Kept both in the global, for later opens in this session, and in the settings store, for
        ' the next session.
        clsAppconfigSettings.WriteSetting("frmUsersView1", CStr(g_intUsersViewSplitterSize1))

        'container 2
        g_intUsersViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmUsersView2", CStr(g_intUsersViewSplitterSize2))
    End Sub

    ''' <summary>
    ''' Runs on every resize, so both splitters snap back to the remembered sizes; a splitter moved
    ''' by hand is kept only once the form closes.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub

    Private Sub MenuPrivilege()
        Try
            ' Reads the privilege of the signed-in user (gUserID); the edit actions below lend this
            ' global to frmUserEdit for the selected row's key and give it back afterwards.
            ApplicationVariables.g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(ApplicationVariables.gUserID)

            Dim parameters(2) As SqlClient.SqlParameter
            parameters(0) = New SqlClient.SqlParameter("@FormMenuName", Me.Name)
            parameters(1) = New SqlClient.SqlParameter("@PrivilegeID", ApplicationVariables.g_lngPrivilegeID)
            parameters(2) = New SqlClient.SqlParameter("@FormMenuIsActive", True)

            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(parameters)

            Dim strGroup, strChild As String

            ' Each row sets one group's state and, when FormMenuChild is filled, one item's
            ' visibility. Keys must match the designer keys "User", "Insert", "Update" and
            ' "Remove". An unknown key or a null column throws, the empty Catch ends the loop, and
            ' the remaining rows are not applied.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strGroup = CStr(ds.Tables(0).Rows(i)("FormMenuParent"))
                strChild = CStr(ds.Tables(0).Rows(i)("FormMenuChild"))
                UltraExplorerBar1.Groups(strGroup).Enabled = CBool(ds.Tables(0).Rows(i)("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strGroup).Visible = CBool(ds.Tables(0).Rows(i)("FormMenuParentVisible"))
                If Not String.IsNullOrEmpty(strChild) Then
                    UltraExplorerBar1.Groups(strGroup).Items(strChild).Visible = CBool(ds.Tables(0).Rows(i)("FormMenuChildVisible"))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmUsersView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            MenuPrivilege()

            ' Needs the constructor that takes the parent form; otherwise frmParent is Nothing and
            ' the Catch skips filling the combo and grid.
            If Me.frmParent.WindowState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
                ' Grid height is the parent height less the filter box and 130 px, e.g. 900 - 57 -
                ' 130 = 713; the navigator sits 5 px below it.
                dg.Size = New System.Drawing.Size(dg.Size.Width, Me.frmParent.Size.Height - GroupBox2.Height - 130)
                gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
            Else
                Me.WindowState = FormWindowState.Normal
                dg.Size = New System.Drawing.Size(dg.Size.Width, Me.frmParent.Size.Height - GroupBox2.Height - 130)
                gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
            End If

            PopulateCombo()
            chkIsActive.Checked = True
            PopulateDG("", "", chkIsActive.Checked)

        Catch ex As Exception
            MessageBox.Show("Error On Load " & ex.Message)
        End Try
    End Sub

    Private Sub PopulateDG(ByVal strUserName As String, ByVal strPrivilege As String, ByVal blnIsActive As Boolean)
        Try
            Dim ds As DataSet = clsDatabaseFunctions.UsersGetDataset(strUserName, strPrivilege, blnIsActive)

            dg.DataSource = ds
            dg.DataBind()

            ' The navigator is shown only when the search returned rows.
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If

            gridNav.MyGrid = dg

        Catch ex As Exception
            MessageBox.Show("Error Populate DG " & ex.Message)
        End Try
    End Sub

    Private Sub dg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dg.MouseDoubleClick
        Dim frm As frmUserEdit

        If dg.ActiveRow Is Nothing Then
            Exit Sub
        End If

        Dim lngSignedInUserID As Long = ApplicationVariables.gUserID
        Dim obj As Object = dg.ActiveRow.Cells(0).Value
        Try
            ApplicationVariables.gUserID = CLng(obj)
        Catch ex As Exception
            ' 0 is the same value the Insert action sets.
            ApplicationVariables.gUserID = 0
        End Try

        frm = New frmUserEdit
        frm.ShowDialog()
        ApplicationVariables.gUserID = lngSignedInUserID
        PopulateDG(txtUserName.Text, cmbPrivileges.Text, chkIsActive.Checked)
    End Sub

    ''' <summary>
    ''' Column indexes follow the column order returned by UsersGetDataset; column 0 is the key read
    ''' on double-click and Update, so it must stay first.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Width = 100
        dg.DisplayLayout.Bands(0).Columns(2).Width = 100
        dg.DisplayLayout.Bands(0).Columns(3).Width = 100
        dg.DisplayLayout.Bands(0).Columns(4).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(5).Width = 100

    End Sub

    Private Sub PopulateCombo()

        Try
            Dim ds As New CyrofenInventory.xPrivilegesDataSet
            Dim da As New CyrofenInventory.xPrivilegesDataAdapter

            da.Fill(ds)

            cmbPrivileges.DataSource = ds
            cmbPrivileges.DisplayMember = "PrivilegeDescription"
            cmbPrivileges.DataBind()

        Catch ex As Exception
            MessageBox.Show("Error Populating combo " & ex.Message)
        End Try
    End Sub
    Private Sub cmbPrivileges_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPrivileges.InitializeLayout
        cmbPrivileges.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbPrivileges.DisplayLayout.Bands(0).Columns(1).Hidden = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' The privilege filter is the combo's text, i.e. its PrivilegeDescription, not an ID.
        PopulateDG(txtUserName.Text, cmbPrivileges.Text, chkIsActive.Checked)
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Dim action As String
        Dim frm As frmUserEdit

        Dim obj As Object
        Dim lngSignedInUserID As Long = ApplicationVariables.gUserID
        Try
            action = e.Item.Text

            Select Case action

                Case "Insert"

                    ApplicationVariables.gUserID = 0

                    frm = New frmUserEdit
                    frm.ShowDialog()

                Case "Update"

                    If dg.Rows.Count > 0 Then
                        obj = dg.ActiveRow.Cells(0).Value
                        Try
                            ApplicationVariables.gUserID = CLng(obj)
                        Catch ex As Exception
                            ApplicationVariables.gUserID = 0
                        End Try

                        frm = New frmUserEdit
                        frm.ShowDialog()
                    Else
                        MsgBox("There is no record.", MsgBoxStyle.Exclamation, "No Record Selected")
                    End If
            End Select
            ApplicationVariables.gUserID = lngSignedInUserID

            ' Refreshes with the current filter fields after any action, even if they were edited
            ' without pressing Search.
            PopulateDG(txtUserName.Text, cmbPrivileges.Text, chkIsActive.Checked)

        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub

End Class
