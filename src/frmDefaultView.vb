Public Class frmDefaultView

#Region " Form Variables "
    Private frmParent As Form = Nothing
#End Region

#Region " Constructors "
    Public Sub New(ByRef frm As Form)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        frmParent = frm
    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region " Populate Data Grids "
    Private Sub PopulateDG()

        Try

            Dim ds As DataSet = clsDatabaseFunctions.DefaultGetDataset
            dg.DataSource = ds
            dg.DataBind()

            If ds.Tables(0).Rows.Count > 0 Then

                gridNav.Visible = True

            Else

                gridNav.Visible = False

            End If

            gridNav.MyGrid = dg

        Catch ex As Exception

            MessageBox.Show("Error Populate DG" + ex.Message)

        End Try

    End Sub
#End Region

#Region " Grid Initialize Layout "
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        ' Column 0 holds the ID that Update and Remove read through Cells(0), so it must stay
        ' first.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True

        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Default Key"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled


        dg.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Default Value"
        dg.DisplayLayout.Bands(0).Columns(2).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

    End Sub
#End Region

#Region " Form Load "
    Private Sub frmDefaultView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Needs the New(frm) constructor; the parameterless one leaves frmParent Nothing and this
        ' line throws.
        If frmParent.WindowState = FormWindowState.Maximized Then

            Me.WindowState = FormWindowState.Maximized
            ' A 900-pixel parent gives a 770-pixel grid, with gridNav placed 5 pixels below it.
            dg.Size = New Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)

        Else

            Me.WindowState = FormWindowState.Normal
            dg.Size = New Drawing.Size(dg.Size.Width, frmParent.Size.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)

        End If

        PopulateDG()

    End Sub
#End Region

#Region " Action Bar "
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Try

            ' Dispatch goes by the item's Text, not its Key, so renaming a caption in the designer
            ' stops that action from running.
            Select Case e.Item.Text

                Case "Insert"
                    gDefaultID = 0

                    Dim frmDefaultEdit As New frmDefaultEdit()
                    frmDefaultEdit.ShowDialog()

                Case "Update"
                    ' With no active row this throws, the catch shows the message, and the reload
                    ' is skipped.
                    gDefaultID = dg.ActiveRow.Cells(0).Value

                    Dim frmDefaultEdit As New frmDefaultEdit()
                    frmDefaultEdit.ShowDialog()

                Case "Remove"
                    gDefaultID = dg.ActiveRow.Cells(0).Value

                    clsDatabaseFunctions.DefaultDelete(gDefaultID)

            End Select

            ' Runs after every item, including a dialog closed without saving, so the grid always
            ' reflects the database.
            PopulateDG()

        Catch ex As Exception

            MessageBox.Show("Error Action Bar " + ex.Message)

        End Try


    End Sub
#End Region

End Class
