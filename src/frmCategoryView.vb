Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient

Public Class frmCategoryView
    Dim frmParent As Form = Nothing
    Public Sub New(ByRef frm As System.Windows.Forms.Form)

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
        Dim intFormSizeTemp As Integer
        ' ReadSetting is compared with Nothing, which in VB also matches an empty string. Both
        ' mean no saved position.
        If clsAppconfigSettings.ReadSetting("frmCategoryView1") = Nothing Then
            ' On an Integer, Nothing means 0, so a splitter distance of 0 counts as unset and is
            ' never applied.
            If Not g_intCategoryViewSplitterSize1 = Nothing Then
                SplitContainer1.SplitterDistance = g_intCategoryViewSplitterSize1
            End If

        Else
            If g_intCategoryViewSplitterSize1 = Nothing Then
                g_intCategoryViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmCategoryView1"))
            Else
                ' The value already in memory always wins. The saved setting only seeds it when it
                ' is 0, so a moved splitter survives later resizes.
                intFormSizeTemp = g_intCategoryViewSplitterSize1
                g_intCategoryViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmCategoryView1"))
                If Not g_intCategoryViewSplitterSize1 = intFormSizeTemp Then
                    g_intCategoryViewSplitterSize1 = intFormSizeTemp
                End If

            End If
            SplitContainer1.SplitterDistance = g_intCategoryViewSplitterSize1
        End If
    End Sub
    Private Sub frmCategoryView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the position when the form closes, so the next open of this form starts from it.
        g_intCategoryViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmCategoryView1", CStr(g_intCategoryViewSplitterSize1))
    End Sub
    ''' <summary>
    ''' Runs on every resize, so the splitter is put back to the stored distance each time.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub
    Private Sub MenuPrivilege()
        Try
            Dim strFormMenuChild As String
            Dim strFormMenuParent As String
            Dim dtsTemplate As DataSet
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            ' Fill the dataset to set privilege based from tblPrivilege and tblFormMenu
            dtsTemplate = clsDbxFormMenu.GetDataSet(New SqlParameter("@FormMenuName", CStr(Me.Name)), _
                                                    New SqlParameter("@PrivilegeID", g_lngPrivilegeID), _
                                                    New SqlParameter("@FormMenuIsActive", True))
            For intX As Integer = 0 To dtsTemplate.Tables(0).Rows.Count - 1
                strFormMenuParent = CStr(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuParent"))
                strFormMenuChild = CStr(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuChild"))
                ' Group and item lookups are keyed by FormMenuParent and FormMenuChild. These must
                ' match the designer keys "Category", "Insert", "Update" and "Remove". An
                ' exception on any row ends the loop, and rows already applied stay applied.
                UltraExplorerBar1.Groups(strFormMenuParent).Enabled = CBool(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strFormMenuParent).Visible = CBool(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuParentVisible"))
                If Not String.IsNullOrEmpty(strFormMenuChild) Then
                    UltraExplorerBar1.Groups(strFormMenuParent).Items(strFormMenuChild).Visible = CBool(dtsTemplate.Tables(0).Rows(intX).Item("FormMenuChildVisible"))
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmCategoryView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()
        ' frmParent must be set, so this form needs the constructor that takes the parent.
        ' Example: parent height 900 gives a grid height of 770 and gridNav at y = 3 + 770 + 5 =
        ' 778.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        Else
            Me.WindowState = FormWindowState.Normal
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        End If
        Call PopulateDG()
    End Sub
    Private Sub PopulateDG()
        Try
            Dim dtsCategoryView As DataSet

            dtsCategoryView = clsDatabaseFunctions.iCategoryGetDataset

            dg.DataSource = dtsCategoryView
            dg.DataBind()
            If dtsCategoryView.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("Error Populating DG" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = CType(11, Infragistics.Win.UIElementBorderStyle)
        ' Column 0 holds the ID that the double-click and the action bar read.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"
    End Sub


    Private Sub dg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dg.MouseDoubleClick
        Dim vCategoryID As Object
        vCategoryID = dg.ActiveRow.Cells(0).Value
        Try
            gCategoryID = CLng(vCategoryID)
        Catch ex As Exception
            ' A value that cannot be read as an ID becomes 0, the same value Insert sets.
            gCategoryID = 0
        End Try

        Dim ShowfrmCategoryEdit As New frmCategoryEdit
        ShowfrmCategoryEdit.ShowDialog()
        Call PopulateDG()
    End Sub


    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try

            ' Matches on item Text, not Key, so renaming an item's text stops its action.
            Select Case e.Item.Text
                Case "Insert"
                    gCategoryID = 0
                    Dim ShowfrmCategoryEdit As New frmCategoryEdit
                    ShowfrmCategoryEdit.ShowDialog()
                Case "Update"
                    gCategoryID = CLng(dg.ActiveRow.Cells(0).Value)
                    Dim ShowfrmCategoryEdit As New frmCategoryEdit
                    ShowfrmCategoryEdit.ShowDialog()
                Case "Remove"
                    Try
                        gCategoryID = CLng(dg.ActiveRow.Cells(0).Value)
                        If gCategoryID > 0 Then
                            ' The category row is removed only when Check returns False.
                            ' Errors here are swallowed, so the grid still reloads.
                            If clsDbiCategory.Check(gCategoryID) = False Then
                                clsDbiCategory.Delete(gCategoryID)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select

            Call PopulateDG()
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub
End Class
