Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient

Public Class frmPalletView
    Private frmParent As Form = Nothing
    Sub New(ByRef frm As Form)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm
    End Sub


    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Runs on every Resize, so the splitter snaps back to the remembered distance whenever the
    ''' form is resized.
    ''' </summary>
    Private Sub ResizeSplitContainer()
        If clsAppconfigSettings.ReadSetting("frmPalletView1") = Nothing Then
            If g_intPalletViewSplitterSize1 <> 0 Then
                SplitContainer1.SplitterDistance = g_intPalletViewSplitterSize1
            End If
        Else
            If g_intPalletViewSplitterSize1 = 0 Then
                g_intPalletViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmPalletView1")
            Else
                Dim intcurrentvalue As Integer
                intcurrentvalue = g_intPalletViewSplitterSize1

                ' The value kept from this session wins over the stored one, so a saved setting
                ' only seeds the splitter when nothing is held in memory yet.
                g_intPalletViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmPalletView1")
                If g_intPalletViewSplitterSize1 <> intcurrentvalue Then
                    g_intPalletViewSplitterSize1 = intcurrentvalue
                End If

            End If
            SplitContainer1.SplitterDistance = g_intPalletViewSplitterSize1
        End If
    End Sub

    Private Sub frmPalletView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Keeps the session value and the config setting in step, so the next open restores the
        ' last splitter position.
        g_intPalletViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmPalletView1", g_intPalletViewSplitterSize1)
    End Sub
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub
    Private Sub MenuPrivilege()
        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim Param(2) As SqlParameter
            ' The form's Name selects its menu rows, so renaming the form changes which privileges
            ' apply.
            Param(0) = New SqlParameter("@FormMenuName", Me.Name)
            Param(1) = New SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            Param(2) = New SqlParameter("@FormMenuIsActive", True)

            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(Param)
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Group and item keys from the database must match the designer keys ("Pallet",
                ' "Insert", "Update", "Remove").
                Dim __GroupKey As String = CType(ds.Tables(0).Rows(I).Item("FormMenuParent"), String)
                Dim __ItemKey As String = CType(ds.Tables(0).Rows(I).Item("FormMenuChild"), String)
                UltraExplorerBar1.Groups(__GroupKey).Enabled = CType(ds.Tables(0).Rows(I).Item("FormMenuParentEnable"), Boolean)
                UltraExplorerBar1.Groups(__GroupKey).Visible = CType(ds.Tables(0).Rows(I).Item("FormMenuParentVisible"), Boolean)
                ' Rows with no child key only set the group's state.
                If Not String.IsNullOrEmpty(__ItemKey) Then
                    UltraExplorerBar1.Groups(__GroupKey).Items(__ItemKey).Visible = CType(ds.Tables(0).Rows(I).Item("FormMenuChildVisible"), Boolean)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmPalletView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()
        ' Needs the constructor that takes a parent, because frmParent is read here. Example: a
        ' parent 900 pixels high gives a grid 770 high, with the navigator 5 pixels below it.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            Me.dg.Size = New System.Drawing.Size(Me.dg.Size.Width, frmParent.Size.Height - 130)
            Me.gridNav.Location = New System.Drawing.Point(Me.dg.Location.X, Me.dg.Location.Y + (Me.dg.Height + 5))
        Else
            Me.WindowState = FormWindowState.Normal
            Me.dg.Size = New System.Drawing.Size(Me.dg.Size.Width, frmParent.Size.Height - 130)
            Me.gridNav.Location = New System.Drawing.Point(Me.dg.Location.X, Me.dg.Location.Y + (Me.dg.Height + 5))
        End If
        PopulateDG()
    End Sub

    Private Sub PopulateDG()
        Dim dsPallets As DataSet = clsDatabaseFunctions.PalletGetDataset()
        Me.dg.DataSource = dsPallets
        Me.dg.DataBind()

        If dsPallets.Tables(0).Rows.Count > 0 Then
            gridNav.Visible = True
        Else
            gridNav.Visible = False
        End If
        gridNav.MyGrid = dg
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Column 0 holds the pallet ID that Update and Remove read, so it stays hidden.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Pallet"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Activation.NoEdit
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            ' Matches on the item Text rather than its Key, so renaming a menu caption stops its
            ' action.
            Select Case e.Item.Text
                Case "Insert"
                    gPalletID = Nothing
                    Dim Pallet As New frmPalletAddEdit
                    Pallet.ShowDialog()
                Case "Update"
                    gPalletID = dg.ActiveRow.Cells(0).Value
                    Dim Pallet As New frmPalletAddEdit
                    Pallet.ShowDialog()
                Case "Remove"
                    gPalletID = dg.ActiveRow.Cells(0).Value
                    clsDatabaseFunctions.PalletDelete(gPalletID)
            End Select

            ' An exception, such as having no active row, skips this refresh.
            Call PopulateDG()
        Catch ex As Exception

        End Try
    End Sub
End Class
