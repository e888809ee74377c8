Public Class frmConfigurationView
    Dim frmParent As Form = Nothing

    Public Sub New(ByRef frm As Form)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ResizeSplitContainer()
        Dim tempS As Integer

        ' Nothing compares here as the default value, so an empty saved setting or a zero distance
        ' counts as unset.
        If clsAppconfigSettings.ReadSetting("frmConfigurationView1") = Nothing Then
            If g_intConfigurationViewSplitterSize1 <> Nothing Then
                SplitContainer1.SplitterDistance = g_intConfigurationViewSplitterSize1
            End If
        Else
            If g_intConfigurationViewSplitterSize1 = Nothing Then
                g_intConfigurationViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmConfigurationView1"))
            Else
                ' When both a session value and a saved value exist, the session value is kept and
                ' the saved one is ignored, so it only seeds the first opening.
                tempS = g_intConfigurationViewSplitterSize1
                g_intConfigurationViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmConfigurationView1"))
                If g_intConfigurationViewSplitterSize1 <> tempS Then
                    g_intConfigurationViewSplitterSize1 = tempS
                End If
            End If
            ' This runs on every Resize, so any resize snaps the splitter back to the remembered
            ' distance.
            SplitContainer1.SplitterDistance = g_intConfigurationViewSplitterSize1
        End If

        ' Same rules as above, for the horizontal splitter between the filter box and the grid.
        If clsAppconfigSettings.ReadSetting("frmConfigurationView2") = Nothing Then
            If g_intConfigurationViewSplitterSize2 <> Nothing Then
                SplitContainer2.SplitterDistance = g_intConfigurationViewSplitterSize2
            End If
        Else
            If g_intConfigurationViewSplitterSize2 = Nothing Then
                g_intConfigurationViewSplitterSize2 = CInt(clsAppconfigSettings.ReadSetting("frmConfigurationView2"))
            Else
                tempS = g_intConfigurationViewSplitterSize2
                g_intConfigurationViewSplitterSize2 = CInt(clsAppconfigSettings.ReadSetting("frmConfigurationView2"))
                If g_intConfigurationViewSplitterSize2 <> tempS Then
                    g_intConfigurationViewSplitterSize2 = tempS
                End If
            End If
            SplitContainer2.SplitterDistance = g_intConfigurationViewSplitterSize2
        End If
    End Sub

    Private Sub frmConfigurationView_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Both distances are saved to the session and to the settings file, and
        ' ResizeSplitContainer reads them back on the next opening.
        g_intConfigurationViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmConfigurationView1", CStr(g_intConfigurationViewSplitterSize1))
        g_intConfigurationViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmConfigurationView2", CStr(g_intConfigurationViewSplitterSize2))
    End Sub

    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub
    ''' <summary>
    ''' Each row sets one group and, optionally, one of its items. The FormMenuParent and
    ''' FormMenuChild values must match the bar keys ("Configurations", "Insert", "Update",
    ''' "Delete"). Any error stops the loop and leaves the menu as set so far.
    ''' </summary>
    Private Sub MenuPrivilege()
        Try
            Dim m_PrivilegeMenus As DataSet
            Dim FormMenuChild As String
            Dim FormMenuParent As String

            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            m_PrivilegeMenus = clsDbxFormMenu.GetDataSet(New SqlClient.SqlParameter("@FormMenuName", Me.Name),  _
                           New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID), New SqlClient.SqlParameter("@FormMenuIsActive", True))
            For i = 0 To m_PrivilegeMenus.Tables(0).Rows.Count - 1
                FormMenuParent = m_PrivilegeMenus.Tables(0).Rows(i).Item("FormMenuParent")
                FormMenuChild = m_PrivilegeMenus.Tables(0).Rows(i).Item("FormMenuChild")

                UltraExplorerBar1.Groups(FormMenuParent).Enabled = m_PrivilegeMenus.Tables(0).Rows(i).Item("FormMenuParentEnable")
                UltraExplorerBar1.Groups(FormMenuParent).Visible = m_PrivilegeMenus.Tables(0).Rows(i).Item("FormMenuParentVisible")

                ' An empty child means the row only sets the group's state.
                If FormMenuChild <> "" Then
                    UltraExplorerBar1.Groups(FormMenuParent).Items(FormMenuChild).Visible = m_PrivilegeMenus.Tables(0).Rows(i).Item("FormMenuChildVisible")
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmConfigurations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()

        ' This needs the form passed to the first constructor; with the parameterless one
        ' frmParent is Nothing.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            ' The grid height follows the parent, with 130 pixels taken off. For example, a parent
            ' 900 high gives a grid 770 high, with the navigator 5 pixels below it.
            Me.dg.Size = New System.Drawing.Size(Me.dg.Size.Width, frmParent.Size.Height - 130)
            Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
        Else
            Me.WindowState = FormWindowState.Normal
            Me.dg.Size = New System.Drawing.Size(Me.dg.Size.Width, frmParent.Size.Height - 130)
            Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
        End If

        ' txtValue and txtPC are hidden, so in practice only the key filters the list.
        PopulateDG(txtKey.Text, txtValue.Text, txtPC.Text)
    End Sub

    Private Sub PopulateDG(ByVal strKey As String, ByVal strValue As String, ByVal strPC As String)
        Try
            Dim ds As DataSet
            ds = clsDatabaseFunctions.ConfigurationGetDataset(strKey, strValue, strPC)

            dg.DataSource = ds
            dg.DataBind()
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            ' The navigator is attached only after binding, so it works on the new data source.
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("Error Populate Dg " & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched
        ' These column names must match the dataset columns, or the lookup fails.
        dg.DisplayLayout.Bands(0).Columns("ConfigurationKey").Width = 100
        dg.DisplayLayout.Bands(0).Columns("ConfigurationValue").Width = 100
        dg.DisplayLayout.Bands(0).Columns("ConfigurationPC").Hidden = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(txtKey.Text, txtValue.Text, txtPC.Text)
    End Sub

    Private Sub dg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dg.MouseDoubleClick
        Dim frmConfigEdit As frmConfigurationEdit

        If dg.ActiveRow Is Nothing Then
            Exit Sub
        End If

        ' The first cell is taken as the configuration key. The edit dialog reads it from
        ' gConfigurationKey, not from a parameter.
        Dim objConfigurationKey As Object = dg.ActiveRow.Cells(0).Value
        Try
            gConfigurationKey = CType(objConfigurationKey, String)
        Catch ex As Exception
            ' A value that cannot be converted leaves an empty key, the same value Insert sets.
            gConfigurationKey = ""
        End Try

        frmConfigEdit = New frmConfigurationEdit
        frmConfigEdit.ShowDialog()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            ' Items are matched by their text, so renaming an item's text in the designer stops it
            ' from working here.
            Select Case e.Item.Text
                Case "Insert"
                    gConfigurationKey = ""
                    Dim frmConfigEdit As New frmConfigurationEdit()
                    frmConfigEdit.ShowDialog()
                Case "Update"
                    Dim objConfigurationKey As Object = dg.ActiveRow.Cells(0).Value
                    Try
                        gConfigurationKey = CType(objConfigurationKey, String)
                    Catch ex As Exception
                        gConfigurationKey = ""
                    End Try

                    Dim frmConfigEdit As New frmConfigurationEdit()
                    frmConfigEdit.ShowDialog()
                Case "Delete"
                    MsgBox("Configuration settings can not be deleted!", MsgBoxStyle.Critical, "Deleting Configuration")
                Case Else

            End Select
            ' ShowDialog is modal, so the grid is reloaded only after the dialog closes.
            PopulateDG(txtKey.Text, txtValue.Text, txtPC.Text)
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub


End Class
