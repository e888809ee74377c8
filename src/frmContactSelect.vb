''' <summary>
''' Lists one company's contacts in a grid and lets the user pick one, with optional first and last
''' name filters. The company ID given to the constructor is kept and reused for the first load and
''' for every search, and all of them go through PopulateDG. Choosing Select stores the active row's
''' ContactID in ApplicationVariables.gContactID and closes the form. Load and Resize use the same
''' sizing arithmetic to fit the grid and its navigator to the form.
''' </summary>
Public Class frmContactSelect
    ''' <summary>
    ''' Set once in the constructor and passed to every contact query.
    ''' </summary>
    Dim m_lngCompanyID As Long = 0

    Sub New(ByVal lngCompanyID As Long)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_lngCompanyID = lngCompanyID

    End Sub

    Private Sub frmContactSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grid height is the form height minus the group box height and a fixed 130-pixel margin.
        ' For example, a 600-pixel form with a 100-pixel box gives a 370-pixel grid. The navigator
        ' sits 5 pixels below the grid's bottom edge.
        Me.dg.Size = New Size(Me.dg.Size.Width, Me.Size.Height - Me.UltraGroupBox2.Height - 130)
        Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
        ' The empty name filters are used for the first, unfiltered load.
        PopulateDG(m_lngCompanyID, "", "")
    End Sub

    Private Sub PopulateDG(ByVal lngCompanyID As Long, ByVal strFirstName As String, ByVal strLastName As String)
        Dim ds As New DataSet
        Try
            ds = clsDatabaseFunctions.ContactGetDatasetByCompanyID(lngCompanyID, strFirstName, strLastName)
            Me.dg.DataSource = ds

            ' Expects the dataset to hold at least one table. The navigator is hidden when the
            ' query returns no rows.
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If

            gridNav.MyGrid = Me.dg
        Catch ex As Exception
            ' Failures are shown to the user with the method name as a prefix, not raised.
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' These column names must match the query's result columns.
        Me.dg.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ContactCode").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("CompanyID").Hidden = True

        Me.dg.DisplayLayout.Bands(0).Columns("ContactFirstName").Header.Caption = "First Name"
        Me.dg.DisplayLayout.Bands(0).Columns("ContactLastName").Header.Caption = "Last Name"
        Me.dg.DisplayLayout.Bands(0).Columns("ContactPhone1").Header.Caption = "Phone 1"
        Me.dg.DisplayLayout.Bands(0).Columns("ContactPhone2").Header.Caption = "Phone 2"
        Me.dg.DisplayLayout.Bands(0).Columns("ContactMobile").Header.Caption = "Mobile"
        Me.dg.DisplayLayout.Bands(0).Columns("ContactEmail").Header.Caption = "Email"
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(m_lngCompanyID, txtFirstName.Text, txtLastName.Text)
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Group.Text
            Case "Contact"

                Select Case e.Item.Text
                    Case "Select"
                        If Me.dg.ActiveRow Is Nothing Then
                            MessageBox.Show("Select a Contact")
                        Else
                            ' The ID is stored before it is checked, so a zero value is stored
                            ' too.
                            ApplicationVariables.gContactID = Me.dg.ActiveRow.Cells("ContactID").Value
                            ' A zero ID counts as no selection, and the form stays open.
                            If ApplicationVariables.gContactID = 0 Then
                                MessageBox.Show("Select a Contact")
                            Else
                                Me.Close()
                            End If
                        End If

                    Case "Add"


                    ' Exit leaves gContactID unchanged.
                    Case "Exit"
                        Me.Close()
                End Select
        End Select
    End Sub

    Private Sub frmContactSelect_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Uses the same arithmetic as Load, so the grid and navigator follow the form as it is
        ' resized.
        Me.dg.Size = New Size(Me.dg.Size.Width, Me.Size.Height - Me.UltraGroupBox2.Height - 130)
        Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
    End Sub
End Class
