Public Class frmLocationView
    Private frmParent As System.Windows.Forms.Form
    Public Sub New(ByRef frm As Form)
        ' This call is required by the Windows Form Designer.
        frmParent = Nothing
        InitializeComponent()
        frmParent = frm
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        frmParent = Nothing
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub ResizeSplitContainer()
        Dim intSplitterSize As Integer
        ' Splitter positions are kept in two places: the globals for this session and the app
        ' settings across sessions. Once a global is nonzero it wins over the stored setting, so
        ' the stored value is used only while the global is still 0. This runs on every Resize.
        If clsAppconfigSettings.ReadSetting("frmLocationView1") = Nothing Then
            If g_intLocationViewSplitterSize1 <> 0 Then SplitContainer1.SplitterDistance = g_intLocationViewSplitterSize1
        Else
            If g_intLocationViewSplitterSize1 = 0 Then
                g_intLocationViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmLocationView1")
            Else
                intSplitterSize = g_intLocationViewSplitterSize1
                g_intLocationViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmLocationView1")
                ' The value just read from settings is thrown away here, so a change made this
                ' session is kept.
                If g_intLocationViewSplitterSize1 <> intSplitterSize Then
                    g_intLocationViewSplitterSize1 = intSplitterSize
                End If
            End If
            SplitContainer1.SplitterDistance = g_intLocationViewSplitterSize1
        End If
        If clsAppconfigSettings.ReadSetting("frmLocationView2") = Nothing Then
            If g_intLocationViewSplitterSize2 <> 0 Then SplitContainer2.SplitterDistance = g_intLocationViewSplitterSize2
        Else
            If g_intLocationViewSplitterSize2 = 0 Then
                g_intLocationViewSplitterSize2 = clsAppconfigSettings.ReadSetting("frmLocationView2")
            Else
                intSplitterSize = g_intLocationViewSplitterSize2
                g_intLocationViewSplitterSize2 = clsAppconfigSettings.ReadSetting("frmLocationView2")
                If g_intLocationViewSplitterSize2 <> intSplitterSize Then
                    g_intLocationViewSplitterSize2 = intSplitterSize
                End If
            End If
            SplitContainer2.SplitterDistance = g_intLocationViewSplitterSize2
        End If
    End Sub
    ''' <summary>
    ''' Saves both divider positions so the next open, in this session or a later one, restores
    ''' them.
    ''' </summary>
    Private Sub frmLocationView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        g_intLocationViewSplitterSize1 = Me.SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmLocationView1", g_intLocationViewSplitterSize1)
        g_intLocationViewSplitterSize2 = Me.SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmLocationView2", g_intLocationViewSplitterSize2)
    End Sub
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub
    ''' <summary>
    ''' Rows must name the group key "Location" and the item keys "Insert", "Update" or "Remove".
    ''' Any error is swallowed, so rows applied before a failure stay and the rest of the menu keeps
    ''' its designer state.
    ''' </summary>
    Private Sub MenuPrivilege()
        Dim ds As DataSet
        Dim strMenuText As String
        Dim strGroupText As String
        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim param(2) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@FormMenuName", Me.Name)
            param(1) = New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            param(2) = New SqlClient.SqlParameter("@FormMenuIsActive", True)
            ds = clsDbxFormMenu.GetDataSet(param)
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strGroupText = ds.Tables(0).Rows(i).Item("FormMenuParent")
                strMenuText = ds.Tables(0).Rows(i).Item("FormMenuChild")
                UltraExplorerBar1.Groups(strGroupText).Enabled = ds.Tables(0).Rows(i).Item("FormMenuParentEnable")
                UltraExplorerBar1.Groups(strGroupText).Visible = ds.Tables(0).Rows(i).Item("FormMenuParentVisible")
                ' Rows with an empty child change only the group.
                If Not String.IsNullOrEmpty(strMenuText) Then UltraExplorerBar1.Groups(strGroupText).Items(strMenuText).Visible = ds.Tables(0).Rows(i).Item("FormMenuChildVisible")
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This needs a parent form. With the parameterless constructor frmParent is Nothing, the error
    ''' is shown, and the site list and grid are not loaded.
    ''' </summary>
    Private Sub frmLocationView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            MenuPrivilege()
            If frmParent.WindowState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
                ' The grid height follows the parent, not this form. For example, a parent 900
                ' high gives a grid 770 high, with the navigator 5 below it.
                dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - 130)
                Me.gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
            Else
                Me.WindowState = FormWindowState.Normal
                dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - 130)
                Me.gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
            End If
            ' Starting at 0 makes Insert and Update refuse to run until a site is picked.
            gSiteID = 0
            PopulateSite()
            PopulateDG(gSiteID)
        Catch ex As Exception
            MessageBox.Show("Error On Load " & ex.Message)
        End Try
    End Sub
    Private Sub PopulateDG(ByVal intSiteID As Long)
        Dim ds As DataSet
        Try
            ds = clsDatabaseFunctions.LocationGetDatasetBySiteID(intSiteID, True)
            dg.DataSource = ds
            dg.DataBind()
            ' The navigator is hidden when the site has no locations.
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
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Column 0 holds the location ID that Update and Remove read from the active row, so the
        ' dataset's column order matters.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Location Name"
        dg.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub
    Private Sub PopulateSite()
        Dim ds As DataSet
        Try
            ds = clsDatabaseFunctions.SiteGetDataset("")
            cbSite.DataSource = ds
            cbSite.ValueMember = "SiteID"
            cbSite.DisplayMember = "SiteName"
            cbSite.DataBind()
        Catch ex As Exception
            MessageBox.Show("Error Populate Site " & ex.Message)
        End Try
    End Sub
    Private Sub cbSite_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cbSite.InitializeLayout
        cbSite.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cbSite.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Site"
    End Sub
    Private Sub cbSite_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSite.ValueChanged
        gSiteID = cbSite.Value
        PopulateDG(gSiteID)
    End Sub
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Dim intRecid As Integer
        Try
            Dim strText As String = e.Item.Text
            ' This matches on the item Text, so renaming a menu item also changes which branch
            ' runs.
            Select Case strText
                Case "Insert"
                    If gSiteID = 0 Then
                        MessageBox.Show("Please Select a Site")
                    Else
                        gLocationID = 0
                        Dim frm As New frmLocationEdit
                        frm.ShowDialog()
                    End If
                Case "Update"
                    If gSiteID = 0 Then
                        MessageBox.Show("Please Select a Site")
                    Else
                        ' With no active row this throws, and the outer handler shows the error.
                        intRecid = dg.ActiveRow.Cells(0).Value
                        Try
                            gLocationID = intRecid
                        Catch ex As Exception
                            gLocationID = 0
                        End Try
                        Dim frm As New frmLocationEdit
                        frm.ShowDialog()
                    End If
                Case "Remove"
                    ' The Remove branch does not check for a site. Errors here, including having
                    ' no active row, are swallowed without a message.
                    Try
                        intRecid = dg.ActiveRow.Cells(0).Value
                        If intRecid = 0 Then
                            MessageBox.Show("Must Select a Location to Delete")
                        Else
                            Dim intMsgBox As Integer
                            intMsgBox = MsgBox("Are you sure you want to delete this Location?", MsgBoxStyle.OkCancel, "Deleting Location")
                            Select Case intMsgBox
                                Case MsgBoxResult.Ok
                                    ' Removal is a soft delete: the location is marked inactive,
                                    ' its inventory is deactivated, and the stored default
                                    ' location is reset to 0.
                                    clsDbiLocation.Update(intRecid, New SqlClient.SqlParameter("@LocationIsActive", False))
                                    clsDbiInventory.DeactivateLocation(intRecid)
                                    gLocationID = 0
                                    clsAppconfigSettings.WriteSetting("DefaultLocation", 0)
                            End Select
                        End If
                    Catch ex As Exception
                    End Try
            End Select
            ' The grid reloads after every action, including a cancelled one.
            PopulateDG(gSiteID)
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub
End Class
