Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class frmLotView

    Dim frmParent As Form = Nothing

    'This constructor was set up for displaying the form in a tabbed format.
    Public Sub New(ByRef frm As Form)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm

    End Sub


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ResizeSplitContainer()
        ' A stored value of "" also counts as missing here, because VB's = treats an empty string
        ' as equal to Nothing.
        If clsAppconfigSettings.ReadSetting("frmLotView1") = Nothing Then   'IF the appconfig settings are empty
            If g_intLotViewSplitterSize1 <> 0 Then    'If the user resized the containers smaller...do not revert back to the appconfig setting
                SplitContainer1.SplitterDistance = g_intLotViewSplitterSize1 'Set them to the global variables
            End If
        Else
            If g_intLotViewSplitterSize1 = 0 Then
                g_intLotViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmLotView1"))   'read config
            Else
                ' Once the global has been set, the in-memory distance always wins over the stored
                ' one, so the net effect of this branch is to keep the current value.
                Dim intRetain As Integer : intRetain = g_intLotViewSplitterSize1
                g_intLotViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmLotView1"))
                If g_intLotViewSplitterSize1 <> intRetain Then
                    g_intLotViewSplitterSize1 = intRetain
                End If
            End If
            SplitContainer1.SplitterDistance = g_intLotViewSplitterSize1
        End If
    End Sub

    Private Sub frmLotView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The global is updated only on close, so the next session reads this value back from the
        ' app config.
        g_intLotViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmLotView1", CStr(g_intLotViewSplitterSize1))
    End Sub

    ''' <summary>
    ''' The stored or global distance is re-applied on every resize.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub

    Private Sub MenuPrivilege()
        Try

            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            'Apply system files privelages
            Dim objParameters(2) As SqlClient.SqlParameter
            ' The form name is the lookup key for its menu rows, so renaming the form changes
            ' which privileges apply.
            objParameters(0) = New SqlClient.SqlParameter("@FormMenuName", Me.Name)
            objParameters(1) = New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            objParameters(2) = New SqlClient.SqlParameter("@FormMenuIsActive", True)

            Dim MenuDS As Data.DataSet = clsDbxFormMenu.GetDataSet(objParameters)

            For i = 0 To MenuDS.Tables(0).Rows.Count - 1
                Dim strParent As String = CStr(MenuDS.Tables(0).Rows(i).Item("FormMenuParent"))
                Dim strChild As String = CStr(MenuDS.Tables(0).Rows(i).Item("FormMenuChild"))
                ' Group and item keys from the database must match the designer keys ("Lot",
                ' "Insert", "Update", "Remove"). When several rows name the same group, the last
                ' row's enable and visible values win.
                UltraExplorerBar1.Groups(strParent).Enabled = CBool(MenuDS.Tables(0).Rows(i).Item("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strParent).Visible = CBool(MenuDS.Tables(0).Rows(i).Item("FormMenuParentVisible"))

                If String.IsNullOrEmpty(strChild) = False Then
                    UltraExplorerBar1.Groups(strParent).Items(strChild).Visible = CBool(MenuDS.Tables(0).Rows(i).Item("FormMenuChildVisible"))
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmLotView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()

        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            ' For example, a parent height of 900 gives a grid height of 770, and the navigator
            ' then sits at Y = 3 + 770 + 5 = 778.
            dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        Else
            Me.WindowState = FormWindowState.Normal
            dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        End If

        PopulateDG()

    End Sub

    Private Sub PopulateDG()
        Dim ds As DataSet = clsDatabaseFunctions.LotGetDataset
        dg.DataSource = ds
        dg.DataBind()

        If ds.Tables(0).Rows.Count > 0 Then
            gridNav.Visible = True
        Else
            gridNav.Visible = False
        End If
        gridNav.MyGrid = dg
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Column 0 holds the lot ID that Update and Remove read, so the dataset's column order
        ' must stay the same.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Lot"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            ' Dispatch is on the item text, not the key, so renaming an item's text breaks this.
            Select Case e.Item.Text
                Case "Insert"
                    gLotID = Nothing
                    Dim frm As New frmLotAddEdit
                    frm.ShowDialog()
                Case "Update"
                    gLotID = CLng(dg.ActiveRow.Cells(0).Value)
                    Dim frm As New frmLotAddEdit
                    frm.ShowDialog()
                Case "Remove"
                    gLotID = CLng(dg.ActiveRow.Cells(0).Value)
                    clsDatabaseFunctions.LotDelete(gLotID)
            End Select
            ' This refresh runs after every action, but an exception above skips it.
            PopulateDG()
        Catch ex As Exception

        End Try
    End Sub
End Class
