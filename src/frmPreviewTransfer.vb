' Shows a read-only inventory preview for one item at one site and location. On load it reads the
' item number, site and location from shared globals, fetches a dataset and binds it to the grid.
' The grid navigator is shown only when the first table has rows. The layout handler then hides
' columns and sets captions by position. Clicking an explorer-bar item closes the form.
Imports System.Data.SqlClient
Imports ApplicationVariables

Public Class frmPreviewTransfer
    Private Sub frmPreviewTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Populate grid
        Dim strItemNo As String
        Dim _siteID As Long
        Dim _locationID As Long
        ' The globals are read only once, here, so the caller must set them before the form loads.
        strItemNo = gItemNo
        _siteID = gSiteID
        _locationID = gLocationID

        PopulateDG(strItemNo, _siteID, _locationID)
    End Sub

    ''' <summary>
    ''' Populate Main Datagrid
    ''' </summary>
    Private Sub PopulateDG(ByVal strItemNo As String, ByVal longSiteID As Long, ByVal longLocationID As Long)
        Try
            Dim ds As DataSet = clsDatabaseFunctions.InventoryGetDataset(strItemNo, "", longSiteID, longLocationID, True)
            dg.DataSource = ds
            ' If the dataset has no tables, Tables(0) throws, and the Catch below reports it.
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If

            ' The navigator is bound to the grid even when it is hidden.
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        'Clear all cell    updates
        Me.dg.DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False

        ' Columns are addressed by index, so the captions rely on the dataset's column order. Only
        ' columns 3, 4, 9 and 10 stay visible.
        Me.dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns(1).Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns(2).Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Item No"
        Me.dg.DisplayLayout.Bands(0).Columns(4).Header.Caption = "Total Stock Qty (inc.CheckOut Qty)"
        Me.dg.DisplayLayout.Bands(0).Columns(5).Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns(6).Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns(7).Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns(8).Hidden = True

        Me.dg.DisplayLayout.Bands(0).Columns(9).Header.Caption = "Site"
        Me.dg.DisplayLayout.Bands(0).Columns(10).Header.Caption = "Location"
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs)
        Try
            Dim sKey As String = e.Item.Text
            ' Both branches close the form, so any item closes it.
            Select Case (sKey)
                Case ("Select")
                    Me.Close()
                Case Else
                    Me.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub
End Class
