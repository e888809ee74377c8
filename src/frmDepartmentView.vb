Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid

Public Class frmDepartmentView
    Dim frmParent As Form = Nothing

    Public Sub New(ByRef frm As Form)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.frmParent = frm
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ResizeSplitContainer()
        ' When no splitter size is stored in the config, reuse the one remembered this session; 0
        ' means nothing remembered yet, so the designer distance stays.
        If clsAppconfigSettings.ReadSetting("frmDepartmentView1") = Nothing Then
            If Not g_intDepartmentViewSplitterSize1 = 0 Then
                Me.SplitContainer1.SplitterDistance = g_intDepartmentViewSplitterSize1
            End If
        Else
            Dim intDepartmentViewSplitterSize1 As Integer
            If g_intDepartmentViewSplitterSize1 = 0 Then
                g_intDepartmentViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmDepartmentView1")
            Else
                intDepartmentViewSplitterSize1 = g_intDepartmentViewSplitterSize1
                g_intDepartmentViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmDepartmentView1")
                If Not (g_intDepartmentViewSplitterSize1 = intDepartmentViewSplitterSize1) Then
                    g_intDepartmentViewSplitterSize1 = intDepartmentViewSplitterSize1
                End If
            End If
            Me.SplitContainer1.SplitterDistance = g_intDepartmentViewSplitterSize1
        End If
    End Sub

    Private Sub frmDepartmentView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saved both in memory and in the config, so later opens in this session and in later
        ' sessions restore it.
        g_intDepartmentViewSplitterSize1 = Me.SplitContainer1.SplitterDistance

        clsAppconfigSettings.WriteSetting("frmDepartmentView1", CStr(g_intDepartmentViewSplitterSize1))
    End Sub

    ''' <summary>
    ''' Runs on this form's own Resize, so the remembered distance is reapplied every time the form
    ''' changes size.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call ResizeSplitContainer()
    End Sub

    Private Sub MenuPrivilege()

        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim paramArr(2) As SqlParameter
            ' The form name is the key that selects this screen's menu rows.
            paramArr(0) = New SqlParameter("@FormMenuName", Me.Name)

            paramArr(1) = New SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            paramArr(2) = New SqlParameter("@FormMenuIsActive", True)

            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(paramArr)

            ' Group and item keys in each row must match the designer keys ("Department",
            ' "Insert", "Update", "Remove"). Any error stops the loop silently, and the later rows
            ' are never applied.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim strParentKey As String = ds.Tables(0).Rows(i)("FormMenuParent")
                Dim strChildKey As String = ds.Tables(0).Rows(i)("FormMenuChild")

                Me.UltraExplorerBar1.Groups(strParentKey).Enabled = ds.Tables(0).Rows(i)("FormMenuParentEnable")
                Me.UltraExplorerBar1.Groups(strParentKey).Visible = ds.Tables(0).Rows(i)("FormMenuParentVisible")
                If Not String.IsNullOrEmpty(strChildKey) Then

                    Me.UltraExplorerBar1.Groups(strParentKey).Items(strChildKey).Visible = ds.Tables(0).Rows(i)("FormMenuChildVisible")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmDepartmentView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Call MenuPrivilege()
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            ' For example, a parent 900 high gives a grid 770 high, and the navigator goes 5
            ' pixels below it.
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New System.Drawing.Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        Else
            Me.WindowState = FormWindowState.Normal
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New System.Drawing.Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        End If
        Call PopulateDG()
    End Sub

    Private Sub PopulateDG()
        Try
            ' Get Data
            Dim ds As DataSet = clsDatabaseFunctions.DepartmentGetDataset()

            dg.DataSource = ds
            ' Bind to data source
            dg.DataBind()
            If ds.Tables(0).Rows.Count > 0 Then
                Me.gridNav.Visible = True
            Else
                Me.gridNav.Visible = False
            End If
            Me.gridNav.MyGrid = Me.dg
        Catch ex As Exception
            MessageBox.Show("Error Populate DG " & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Columns are found by position, so the dataset's column order matters. Hidden column 0
        ' holds the ID that Update and Remove read.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True

        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Department Code"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Department Name"
        dg.DisplayLayout.Bands(0).Columns(2).CellActivation = Activation.Disabled

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try

            Dim Text As String
            Text = e.Item.Text
            ' Actions are matched by item Text, not Key.
            If Text = "Insert" Then
                gDepartmentID = 0
                Dim f As New frmDepartmentEdit()
                f.ShowDialog()
            ElseIf Text = "Update" Then
                ' set id of the current selected record
                gDepartmentID = dg.ActiveRow.Cells(0).Value
                Dim f As New frmDepartmentEdit()
                f.ShowDialog()
            ElseIf Text = "Remove" Then
                ' set id of the current selected record
                gDepartmentID = dg.ActiveRow.Cells(0).Value
                clsDatabaseFunctions.DepartmentDelete(gDepartmentID)
            End If
            ' ShowDialog blocks, so the grid reloads only after the edit form closes.
            PopulateDG()
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub
End Class
