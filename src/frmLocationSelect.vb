Imports System.Windows.Forms

Public Class frmLocationSelect

    Private m_strItemNumber As String

    ''' <summary>
    ''' An empty or Nothing item number lists every location of the current site instead of only
    ''' those holding the item.
    ''' </summary>
    Public Sub New(strItemNumber As String)
        InitializeComponent()
        m_strItemNumber = strItemNumber
    End Sub

    Private Sub Populate_dg(strItemNo As String)
        Try
            Dim ds As DataSet
            If (String.IsNullOrEmpty(strItemNo)) Then
                ds = clsDbiInventory.GetLocations(gSiteID)
            Else
                ds = clsDbiInventory.GetLocations(strItemNo)
            End If

            dg.DataSource = ds
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' The site query has no InventoryID column, so only the per-item branch may touch it.
        If (String.IsNullOrEmpty(m_strItemNumber)) Then
            dg.DisplayLayout.Bands(0).Columns("LocationID").Hidden = True
            dg.DisplayLayout.Bands(0).Columns("LocationName").Header.Caption = "Location"
            dg.DisplayLayout.Bands(0).Columns("LocationName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        Else
            dg.DisplayLayout.Bands(0).Columns("InventoryID").Hidden = True
            dg.DisplayLayout.Bands(0).Columns("LocationID").Hidden = True
            dg.DisplayLayout.Bands(0).Columns("LocationName").Header.Caption = "Location"
            dg.DisplayLayout.Bands(0).Columns("LocationName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        End If

    End Sub

    Private Sub frmLocationSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Populate_dg(m_strItemNumber)
    End Sub


    Private Sub UltraExplorerBar1_ItemClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        ' Dispatch matches the captions set in the designer, so renaming the group or its items
        ' there silently stops these branches from running.
        Select Case e.Item.Group.Text
            Case "Inventory"
                Select Case e.Item.Text
                    Case "Select"
                        If (String.IsNullOrEmpty(m_strItemNumber)) Then
                            ' Zero marks that no stock record was chosen, only a location.
                            gInventoryID = 0
                            gLocationID = CLng(dg.ActiveRow.Cells("LocationID").Value)
                        Else
                            gInventoryID = CLng(dg.ActiveRow.Cells("InventoryID").Value)
                            gLocationID = CLng(dg.ActiveRow.Cells("LocationID").Value)
                        End If
                        Me.Close()

                    Case "Exit"
                        Me.Close()
                End Select
        End Select

    End Sub
End Class
