''' <summary>
''' Edits one company's details and, once the company has been saved, its addresses. The caller sets
''' gCompanyID and gCompanyTypeID before opening the form, and these choose between a new company
''' and an existing one. Load fills the type list and the five address lists, then loads the company
''' row and its address grid. Double-clicking an address row copies it into the address fields and
''' sets lngAddressID, so Save Address updates that address; New Address, which also runs after
''' every address save, clears lngAddressID back to 0 so the next save inserts. Each list's button
''' opens that list's own edit dialog, which reports the saved id through gID, and the list is then
''' rebound with that id picked.
''' </summary>
Public Class frmCompanyEdit

    ' The address shown in the address fields; 0 while they hold a new one.
    Private lngAddressID As Long = 0

    ''' <summary>
    ''' gCompanyID picks the mode: 0 starts a new active company of the default type
    ''' (gCompanyTypeID), otherwise that company and its addresses are loaded. An address belongs
    ''' to a saved company, so a new company gets its addresses once it is saved and opened again.
    ''' </summary>
    Private Sub frmCompanyEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The type list is bound here rather than through BindList, because its layout is set
            ' by column position in cmbType_InitializeLayout and not by the display-member rule
            ' the address lists use.
            cmbType.DataSource = clsDatabaseFunctions.CompanyTypeGetDataset()
            cmbType.ValueMember = "CompanyTypeID"
            cmbType.DisplayMember = "CompanyTypeName"
            cmbType.DataBind()

            ' Each address list gets Nothing as its value, so nothing is picked until a row is
            ' double-clicked or a list dialog saves an entry.
            BindList(cmbAddressType, clsDatabaseFunctions.AddressTypeGetDataset(""), "AddressTypeID", "AddressTypeName", Nothing)
            BindList(cmbSuburb, clsDatabaseFunctions.SuburbGetDataset(""), "SuburbID", "SuburbName", Nothing)
            BindList(cmbState, clsDatabaseFunctions.StateGetDataset(""), "StateID", "StateName", Nothing)
            BindList(cmbPostcode, clsDatabaseFunctions.PostcodeGetDataset(""), "PostcodeID", "PostcodeNumber", Nothing)
            BindList(cmbCountry, clsDatabaseFunctions.CountryGetDataset("", ""), "CountryID", "CountryName", Nothing)

            ' These are the defaults for a new company: active, with the default type when
            ' gCompanyTypeID is positive. For an existing company, both are overwritten from its
            ' row below.
            chkIsActive.Checked = True
            If gCompanyTypeID > 0 Then cmbType.Value = gCompanyTypeID
            ' AddressInsert takes gCompanyID, so the address group stays disabled while it is 0.
            ' Exiting here skips loading the company and its addresses.
            grpAddresses.Enabled = gCompanyID > 0
            If gCompanyID = 0 Then Exit Sub

            Dim ds As DataSet = clsDatabaseFunctions.CompanyByCompanyIDGetDataset(gCompanyID)
            ' If no row is found, the fields stay blank, but PopulateAddresses still runs.
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                txtCode.Text = dr("CompanyCode").ToString
                txtName.Text = dr("CompanyName").ToString
                txtABN.Text = dr("CompanyABN").ToString
                txtWebsite.Text = dr("CompanyWebsite").ToString
                txtNote.Text = dr("CompanyNote").ToString
                cmbType.Value = dr("CompanyTypeID")
                ' A DBNull in CompanyIsActive reads as inactive; the IsDBNull test stops CBool
                ' from meeting DBNull.
                chkIsActive.Checked = Not IsDBNull(dr("CompanyIsActive")) AndAlso CBool(dr("CompanyIsActive"))
            End If
            PopulateAddresses()
        Catch ex As Exception
            ' Any failure during loading shows this message and leaves the form filled only as far
            ' as it got.
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    Private Sub cmbType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbType.InitializeLayout
        ' Column positions follow the dataset from CompanyTypeGetDataset: column 1 is the visible
        ' name, and columns 0 and 2 are hidden.
        cmbType.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbType.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Company Type"
        cmbType.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Sub PopulateAddresses()
        ' Rereads every address of gCompanyID. It runs on load and after each address save, so the
        ' grid matches what was written.
        dgAddresses.DataSource = clsDatabaseFunctions.AddressGetDataset(gCompanyID)
        dgAddresses.DataBind()
    End Sub

    Private Sub dgAddresses_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgAddresses.InitializeLayout
        ' These id columns are only hidden, not removed, because dgAddresses_DoubleClickRow reads
        ' them back into the lists.
        For Each strKey As String In New String() {"AddressID", "AddressTypeID", "SuburbID", "StateID", "PostcodeID", "CountryID", "CompanyID"}
            dgAddresses.DisplayLayout.Bands(0).Columns(strKey).Hidden = True
        Next
        dgAddresses.DisplayLayout.Bands(0).Columns("AddressLine1").Header.Caption = "Line 1"
        dgAddresses.DisplayLayout.Bands(0).Columns("AddressLine2").Header.Caption = "Line 2"
        dgAddresses.DisplayLayout.Bands(0).Columns("AddressTypeName").Header.Caption = "Type"
        dgAddresses.DisplayLayout.Bands(0).Columns("SuburbName").Header.Caption = "Suburb"
        dgAddresses.DisplayLayout.Bands(0).Columns("StateName").Header.Caption = "State"
        dgAddresses.DisplayLayout.Bands(0).Columns("PostcodeNumber").Header.Caption = "Postcode"
        dgAddresses.DisplayLayout.Bands(0).Columns("CountryName").Header.Caption = "Country"
    End Sub

    ''' <summary>
    ''' Fills one of the address lists and picks objValue in it (Nothing picks none).
    ''' </summary>
    Private Sub BindList(ByVal cmb As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal ds As DataSet, ByVal strValueMember As String, ByVal strDisplayMember As String, ByVal objValue As Object)
        cmb.DataSource = ds
        cmb.ValueMember = strValueMember
        cmb.DisplayMember = strDisplayMember
        cmb.DataBind()
        ' The value is set after DataBind, so a newly saved id is looked for among the freshly
        ' read rows.
        cmb.Value = objValue
    End Sub

    Private Sub cmbAddressList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbAddressType.InitializeLayout, cmbSuburb.InitializeLayout, cmbState.InitializeLayout, cmbPostcode.InitializeLayout, cmbCountry.InitializeLayout
        Dim cmb As Infragistics.Win.UltraWinGrid.UltraCombo = sender
        For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In cmb.DisplayLayout.Bands(0).Columns
            ' Every column whose key differs from DisplayMember is hidden, so each list's dropdown
            ' shows a single column.
            col.Hidden = (col.Key <> cmb.DisplayMember)
        Next
    End Sub

    ''' <summary>
    ''' The id picked in an address list; 0 when nothing in the list is picked.
    ''' </summary>
    Private Function ListID(ByVal cmb As Infragistics.Win.UltraWinGrid.UltraCombo) As Long
        ' Nothing, DBNull and any String value all count as no pick, even a String holding digits.
        If cmb.Value Is Nothing OrElse IsDBNull(cmb.Value) OrElse TypeOf cmb.Value Is String Then Return 0
        ' Otherwise the value is the bound id. A 0 from here is what AddressInsert and
        ' AddressUpdate receive for an empty list.
        Return CLng(cmb.Value)
    End Function

    ''' <summary>
    ''' Shows a list's dialog, which hands the id it saved back in gID; True when it did.
    ''' </summary>
    Private Function ShowListDialog(ByVal frm As Form) As Boolean
        ' gID is reset first, so a dialog closed without saving reads as 0 and not as an id left
        ' over from an earlier dialog.
        gID = 0
        frm.ShowDialog()
        Return gID > 0
    End Function

    Private Sub btnAddressType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressType.Click
        ' Rebinding rereads the list so a newly added entry appears, then picks it by gID. The
        ' other four buttons work the same way.
        If ShowListDialog(New frmAddressTypeEdit) Then BindList(cmbAddressType, clsDatabaseFunctions.AddressTypeGetDataset(""), "AddressTypeID", "AddressTypeName", gID)
    End Sub

    Private Sub btnSuburb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuburb.Click
        If ShowListDialog(New frmSuburbEdit) Then BindList(cmbSuburb, clsDatabaseFunctions.SuburbGetDataset(""), "SuburbID", "SuburbName", gID)
    End Sub

    Private Sub btnState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnState.Click
        If ShowListDialog(New frmStateEdit) Then BindList(cmbState, clsDatabaseFunctions.StateGetDataset(""), "StateID", "StateName", gID)
    End Sub

    Private Sub btnPostcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostcode.Click
        If ShowListDialog(New frmPostcodeEdit) Then BindList(cmbPostcode, clsDatabaseFunctions.PostcodeGetDataset(""), "PostcodeID", "PostcodeNumber", gID)
    End Sub

    Private Sub btnCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCountry.Click
        If ShowListDialog(New frmCountryEdit) Then BindList(cmbCountry, clsDatabaseFunctions.CountryGetDataset("", ""), "CountryID", "CountryName", gID)
    End Sub

    ''' <summary>
    ''' Shows the double-clicked address in the fields, so Save Address changes it.
    ''' </summary>
    Private Sub dgAddresses_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgAddresses.DoubleClickRow
        ' This id makes btnSaveAddress_Click update the row instead of inserting a new one.
        lngAddressID = CLng(e.Row.Cells("AddressID").Value)
        ' A DBNull line gives empty text through ToString.
        txtLine1.Text = e.Row.Cells("AddressLine1").Value.ToString
        txtLine2.Text = e.Row.Cells("AddressLine2").Value.ToString
        cmbAddressType.Value = e.Row.Cells("AddressTypeID").Value
        cmbSuburb.Value = e.Row.Cells("SuburbID").Value
        cmbState.Value = e.Row.Cells("StateID").Value
        cmbPostcode.Value = e.Row.Cells("PostcodeID").Value
        cmbCountry.Value = e.Row.Cells("CountryID").Value
        ' An id that is 0 or DBNull reads as 0 through ListID, so that list is reset to Nothing,
        ' the same empty state that BindList and New Address use.
        For Each cmb As Infragistics.Win.UltraWinGrid.UltraCombo In New Infragistics.Win.UltraWinGrid.UltraCombo() {cmbAddressType, cmbSuburb, cmbState, cmbPostcode, cmbCountry}
            If ListID(cmb) = 0 Then cmb.Value = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Empties the address fields for a new address.
    ''' </summary>
    Private Sub btnNewAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewAddress.Click
        lngAddressID = 0
        txtLine1.Text = ""
        txtLine2.Text = ""
        For Each cmb As Infragistics.Win.UltraWinGrid.UltraCombo In New Infragistics.Win.UltraWinGrid.UltraCombo() {cmbAddressType, cmbSuburb, cmbState, cmbPostcode, cmbCountry}
            cmb.Value = Nothing
        Next
    End Sub

    Private Sub btnSaveAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAddress.Click
        Try
            If String.IsNullOrEmpty(txtLine1.Text) Then
                MsgBox("Address Line 1 is empty.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
            If lngAddressID = 0 Then
                clsDatabaseFunctions.AddressInsert(txtLine1.Text, txtLine2.Text, ListID(cmbAddressType), ListID(cmbSuburb), _
                                                   ListID(cmbState), ListID(cmbPostcode), ListID(cmbCountry), gCompanyID)
            Else
                clsDatabaseFunctions.AddressUpdate(lngAddressID, txtLine1.Text, txtLine2.Text, ListID(cmbAddressType), ListID(cmbSuburb), _
                                                   ListID(cmbState), ListID(cmbPostcode), ListID(cmbCountry), gCompanyID)
            End If
            ' Clearing after a save returns the fields to insert mode, so a second save adds a new
            ' address instead of changing the one just saved.
            btnNewAddress_Click(sender, e)
            PopulateAddresses()
        Catch ex As Exception
            MessageBox.Show("Error Save Address " & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closes without writing the company fields; addresses already saved stay saved.
        Me.Close()
    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try
            ' A Nothing value means no type is picked. Code, ABN, website and note may all be
            ' empty.
            If String.IsNullOrEmpty(txtName.Text) OrElse cmbType.Value Is Nothing Then
                MsgBox("Company Name and Company Type must be given.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
            If gCompanyID = 0 Then
                ' cmbType.Value is the CompanyTypeID, because that is its ValueMember.
                clsDatabaseFunctions.CompanyInsert(txtCode.Text, txtName.Text, txtABN.Text, chkIsActive.Checked, txtNote.Text, CLng(cmbType.Value), txtWebsite.Text)
            Else
                clsDatabaseFunctions.CompanyUpdate(gCompanyID, txtCode.Text, txtName.Text, txtABN.Text, chkIsActive.Checked, txtNote.Text, CLng(cmbType.Value), txtWebsite.Text)
            End If
            ' The form closes only when the save raised no exception; otherwise the message shows
            ' and the input stays in place.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub
End Class
