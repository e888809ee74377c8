' Partial form code that saves a job with its three contacts, loads it back into the controls,
' prints its label, issues job numbers from a database counter and fills customer details from the
' accounting interface. The global gJobID is the shared key: Save sets it when a new job is
' inserted, and PopulateForm, PrintLabel and the task, item and KPI grids all read it. The extra
' tabs and explorer groups are enabled only after a successful Save, so work on child records
' waits until the job row exists. Label printing depends on two cached global paths that
' PrintLabel resolves on first use and reuses on later calls.
Option Explicit On
Imports CyrofenInventoryBusinessFramework
Partial Public Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

#Region " Private Methods "
    Private Sub Save()
        Dim blnSaved As Boolean
        Dim lngSearchJobID As Long
        Try
            ' A positive result that differs from gJobID means another job already uses this
            ' number. For a new job (gJobID 0), a result of 42 stops the save. When editing job 42
            ' itself, 42 = 42 and the save goes ahead.
            lngSearchJobID = clsDatabaseFunctions.JobCheckCode(txtJobNumber.Text)
            ' The jump still runs the Finally block. With blnSaved False, that block repeats this
            ' same test to show the duplicate-number message.
            If (lngSearchJobID > 0 And lngSearchJobID <> gJobID) Then GoTo ExitPoint
            ' A gJobID of 0 means the form holds an unsaved job. The Insert return value becomes
            ' the job's ID for every later call on this form.
            If gJobID = 0 Then

                'Save details in the tblJob table
                gJobID = clsDbiJob.Insert( _
                txtJobDescription.Text, _
                txtJobNumber.Text, _
                CDate(cmbStartDate.Value), _
                CDate(cmbFinishDate.Value), _
                chkInactive.Checked, _
                txtPercentComplete.Value, _
                chkIsComplete.Checked, _
                cmbManager.Value, _
                txtContact1.Text, _
                txtSite.Text, _
                txtLocation.Text, _
                txtCustomer.Text, _
                Nothing, _
                Nothing, _
                txtAdditionalNote.Text, _
                chkProgress.Checked, _
                chkPending.Checked, _
                chkSignOff.Checked, _
                txtOrderNumber.Text, _
                txtQuotePrice.Value)

                'Save details in the tblJobContacts table

                clsDbiJobContacts.Insert( _
                cmbContact1.Value, _
                gJobID, _
                txtContact1.Text, _
                txtPhone1.Text, _
                "", _
                "", _
                True)
                ' The three contact rows are inserted whether or not their boxes are filled in,
                ' one row per contact combo value.
                clsDbiJobContacts.Insert( _
                cmbContact2.Value, _
                gJobID, _
                txtContact2.Text, _
                txtPhone2.Text, _
                "", _
                "", _
                True)
                clsDbiJobContacts.Insert( _
                cmbContact3.Value, _
                gJobID, _
                txtContact3.Text, _
                txtPhone3.Text, _
                "", _
                "", _
                True)

                ' Auto create Job Tasks
                Dim fm As New frmCreateDefaultTasks(gJobID)
                ' The task dialog runs before blnSaved is set. If it throws, the job and contact
                ' rows already exist and gJobID is already set, but the form reports a failure;
                ' the next Save then takes the update path.
                fm.ShowDialog()
                blnSaved = True
            Else
                clsDbiJob.Update( _
                gJobID, _
                txtJobDescription.Text, _
                txtJobNumber.Text, _
                CDate(cmbStartDate.Value), _
                CDate(cmbFinishDate.Value), _
                chkInactive.Checked, _
                txtPercentComplete.Value, _
                chkIsComplete.Checked, _
                cmbManager.Value, _
                txtContact1.Text, _
                txtSite.Text, _
                txtLocation.Text, _
                txtCustomer.Text, _
                Nothing, _
                Nothing, _
                txtAdditionalNote.Text, _
                chkProgress.Checked, _
                chkPending.Checked, _
                chkSignOff.Checked, _
                txtOrderNumber.Text, _
                txtQuotePrice.Value)

                'Save details in the tblJobContacts table
                Dim gUpdateContact1ID As Guid = clsDbiJobContacts.GetID(gJobID, cmbContact1.Value)
                ' A Guid compared with Nothing is compared with Guid.Empty. An empty ID means this
                ' job has no row for this contact combo value yet, so one is inserted; otherwise
                ' the existing row is updated in place.
                If gUpdateContact1ID = Nothing Then
                    clsDbiJobContacts.Insert( _
                    cmbContact1.Value, _
                    gJobID, _
                    txtContact1.Text, _
                    txtPhone1.Text, _
                    "", _
                    "", _
                    True)
                Else
                    clsDbiJobContacts.Update( _
                    gUpdateContact1ID, _
                    cmbContact1.Value, _
                    gJobID, _
                    txtContact1.Text, _
                    txtPhone1.Text, _
                    "", _
                    "", _
                    True)
                End If

                Dim gUpdateContact2ID As Guid = clsDbiJobContacts.GetID(gJobID, cmbContact2.Value)
                If gUpdateContact2ID = Nothing Then
                    clsDbiJobContacts.Insert( _
                    cmbContact2.Value, _
                    gJobID, _
                    txtContact2.Text, _
                    txtPhone2.Text, _
                    "", _
                    "", _
                    True)
                Else
                    clsDbiJobContacts.Update( _
                    gUpdateContact2ID, _
                    cmbContact2.Value, _
                    gJobID, _
                    txtContact2.Text, _
                    txtPhone2.Text, _
                    "", _
                    "", _
                    True)
                End If

                Dim gUpdateContact3ID As Guid = clsDbiJobContacts.GetID(gJobID, cmbContact3.Value)
                If gUpdateContact3ID = Nothing Then
                    clsDbiJobContacts.Insert( _
                    cmbContact3.Value, _
                    gJobID, _
                    txtContact3.Text, _
                    txtPhone3.Text, _
                    "", _
                    "", _
                    True)
                Else
                    clsDbiJobContacts.Update( _
                    gUpdateContact3ID, _
                    cmbContact3.Value, _
                    gJobID, _
                    txtContact3.Text, _
                    txtPhone3.Text, _
                    "", _
                    "", _
                    True)
                End If
                blnSaved = True
            End If

            ' Runs after either the insert or the update path, so finishing a job is offered for
            ' invoicing whether it was just created or edited.
            If chkIsComplete.Checked = True Then

                'Send to MYOB
                Dim MYOBInterface As clsMYOBInterface = New clsMYOBInterface(True, gConnectionString)

                ' The stored flag keeps the prompt from appearing again on later saves of a job
                ' already handled.
                Dim blnCheckSentToMYOB As Boolean = MYOBInterface.CheckSetToMYOB(gJobID)

                If blnCheckSentToMYOB = False Then
                    ' MessageBox.Show returns a DialogResult, which is held as an Integer here and
                    ' compared with the enum values below.
                    Dim intAnswer As Integer = MessageBox.Show("Job is complete do you want to send to MYOB.", "Send Invoice to MYOB", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    Select Case intAnswer
                        Case Windows.Forms.DialogResult.Yes
                            'MYOB Export form
                            Dim frmSynch = New frmMYOBSynch("Invoice Job", Now, "", txtCustomer.Text, False)
                            frmSynch.ShowDialog()

                            ' The job is flagged after the export dialog closes. Its outcome is
                            ' not inspected, so the prompt will not return for this job either
                            ' way.
                            MYOBInterface.MarkedSetToMYOB(gJobID)
                        Case Windows.Forms.DialogResult.No
                    End Select
                End If
            End If

        Catch ex As Exception
            ' Any failure, including one in the invoicing step after the rows were written, ends
            ' with the error text shown and the dependent tabs disabled.
            blnSaved = False
            MsgBox("Error inserting/updating Job: " & ex.Message)
        Finally
            ' The Finally block runs on success, on an exception and on the early duplicate-number
            ' exit. On success it refreshes the grids for the saved gJobID and unlocks tabs and
            ' groups 1 to 3.
            If blnSaved = True Then
                lblMsg.Visible = True
                lblMsg.Text = "Job has been successfully saved/updated."
                Call PopulatedgTasks()
                Call PopulateItemGrid()
                Call PopulateKPIdg(gJobID)
                Recertification.Tabs(1).Enabled = True
                UltraExplorerBar1.Groups(1).Enabled = True
                Recertification.Tabs(2).Enabled = True
                UltraExplorerBar1.Groups(2).Enabled = True
                Recertification.Tabs(3).Enabled = True
                UltraExplorerBar1.Groups(3).Enabled = True
            Else
                ' lngSearchJobID still holds the value from the start of Save. If the lookup
                ' itself threw, it is still 0, so control falls to the plain disable branch below.
                If (lngSearchJobID > 0 And lngSearchJobID <> gJobID) Then
                    lblMsg.Visible = True
                    lblMsg.Text = "Job number already exists. Enter a new number"
                    Me.txtJobNumber.SelectAll()
                    Me.txtJobNumber.Focus()
                    Recertification.Tabs(1).Enabled = False
                    UltraExplorerBar1.Groups(1).Enabled = False
                    Recertification.Tabs(2).Enabled = False
                    UltraExplorerBar1.Groups(2).Enabled = False
                    Recertification.Tabs(3).Enabled = False
                    UltraExplorerBar1.Groups(3).Enabled = False
                Else
                    Recertification.Tabs(1).Enabled = False
                    UltraExplorerBar1.Groups(1).Enabled = False
                    Recertification.Tabs(2).Enabled = False
                    UltraExplorerBar1.Groups(2).Enabled = False
                    Recertification.Tabs(3).Enabled = False
                    UltraExplorerBar1.Groups(3).Enabled = False
                End If
            End If
        End Try
ExitPoint:
    End Sub

    ''' <summary>
    ''' Resolves the cached label-program path and job label path, asking the user through
    ''' mdlGeneralBartender when a configured file is missing, then opens the quantity dialog. Any
    ''' exception is swallowed, so a failure here shows nothing.
    ''' </summary>
    Private Sub PrintLabel()
        Try
            Dim gPrintBarTender As New mdlGeneralBartender
            Dim blnBartend As Boolean = True
            ' On first use the path comes from the BartenderPath app setting. If that file exists,
            ' blnBartend stays True without any lookup.
            If String.IsNullOrEmpty(g_strBartenderExecutable) Then
                g_strBartenderExecutable = Configuration.ConfigurationManager.AppSettings.Item("BartenderPath")
                If System.IO.File.Exists(g_strBartenderExecutable) = False Then
                    g_strBartenderExecutable = gPrintBarTender.FindBartenderPath(g_strBartenderExecutable)
                    ' An empty answer from the lookup means no program was found, which blocks
                    ' printing below.
                    If String.IsNullOrEmpty(g_strBartenderExecutable) = False Then
                        blnBartend = True
                    Else
                        blnBartend = False
                    End If
                End If
            ElseIf g_strBartenderExecutable = "-" Then
                'nothing
            Else
                If System.IO.File.Exists(g_strBartenderExecutable) = False Then
                    g_strBartenderExecutable = gPrintBarTender.FindBartenderPath(g_strBartenderExecutable)
                    If String.IsNullOrEmpty(g_strBartenderExecutable) = False Then
                        blnBartend = True
                    Else
                        blnBartend = False
                    End If
                End If
            End If

            ' The label path follows the same pattern with the LabelJob setting. Printing happens
            ' only in this branch and the final Else branch, so a cached "-" label prints nothing.
            If String.IsNullOrEmpty(g_strJobLabel) Then
                g_strJobLabel = Configuration.ConfigurationManager.AppSettings.Item("LabelJob")
                If System.IO.File.Exists(g_strJobLabel) = False Then
                    g_strJobLabel = gPrintBarTender.FindLabelPath("Select Job Label", g_strJobLabel, "LabelJob")
                    If String.IsNullOrEmpty(g_strJobLabel) Then
                        blnBartend = False
                    Else
                    End If
                End If

                If blnBartend = True Then
                    ' A gJobID of 0 or less means the job has not been saved, so there is no
                    ' record to label yet.
                    If gJobID <= 0 Then
                        MessageBox.Show("Must save product first....")
                    Else
                        'Print Job Label
                        Dim fm As New frmPrintLabelQuantity("Job", g_strJobLabel)
                        fm.ShowDialog()
                    End If
                End If
            ElseIf g_strJobLabel = "-" Then
                'nothing
            Else
                If System.IO.File.Exists(g_strJobLabel) = False Then
                    g_strJobLabel = gPrintBarTender.FindLabelPath("Select Job Label", g_strJobLabel, "LabelJob")
                    If String.IsNullOrEmpty(g_strJobLabel) Then
                        blnBartend = False
                    Else
                    End If
                End If

                If blnBartend = True Then
                    If gJobID <= 0 Then
                        MessageBox.Show("Must save product first....")
                    Else
                        'Print Job Label
                        Dim fm As New frmPrintLabelQuantity("Job", g_strJobLabel)
                        fm.ShowDialog()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the row for gJobID into the controls. The first eleven columns are assigned without a
    ''' DBNull check, so a null in any of them throws. The message is shown and the fields after it,
    ''' including all contacts, are left as they were.
    ''' </summary>
    Private Sub PopulateForm()

        Try
            Dim dsDetails As DataSet = clsDbiJob.GetDataSet(gJobID)
            If dsDetails.Tables(0).Rows.Count > 0 Then
                txtJobNumber.Text = dsDetails.Tables(0).Rows(0)("JobNo")
                cmbManager.Value = dsDetails.Tables(0).Rows(0)("iEmployeeContactContactID")
                cmbStartDate.Value = dsDetails.Tables(0).Rows(0)("JobStartDate")
                cmbFinishDate.Value = dsDetails.Tables(0).Rows(0)("JobFinishDate")
                txtJobDescription.Text = dsDetails.Tables(0).Rows(0)("JobDescription")
                txtSite.Text = dsDetails.Tables(0).Rows(0)("JobSite")
                txtLocation.Text = dsDetails.Tables(0).Rows(0)("JobLocation")
                txtCustomer.Text = dsDetails.Tables(0).Rows(0)("JobCustomerName")
                txtContact1.Text = dsDetails.Tables(0).Rows(0)("JobContact")
                txtPercentComplete.Value = dsDetails.Tables(0).Rows(0)("JobPercentageComplete")
                chkIsComplete.Checked = dsDetails.Tables(0).Rows(0)("JobIsComplete")
                chkInactive.Checked = dsDetails.Tables(0).Rows(0)("JobIsInactive")
                ' These six columns may be null. A null leaves the control's current value in
                ' place instead of clearing it.
                If dsDetails.Tables(0).Rows(0)("JobAdditionalNote") IsNot DBNull.Value Then _
                txtAdditionalNote.Text = dsDetails.Tables(0).Rows(0)("JobAdditionalNote")
                If dsDetails.Tables(0).Rows(0)("JobIsPending") IsNot DBNull.Value Then _
                chkPending.Checked = dsDetails.Tables(0).Rows(0)("JobIsPending")
                If dsDetails.Tables(0).Rows(0)("JobIsProgress") IsNot DBNull.Value Then _
                chkProgress.Checked = dsDetails.Tables(0).Rows(0)("JobIsProgress")
                If dsDetails.Tables(0).Rows(0)("JobIsSignOff") IsNot DBNull.Value Then _
                chkSignOff.Checked = dsDetails.Tables(0).Rows(0)("JobIsSignOff")
                If dsDetails.Tables(0).Rows(0)("JobOrderNumber") IsNot DBNull.Value Then _
                txtOrderNumber.Text = dsDetails.Tables(0).Rows(0)("JobOrderNumber")
                If dsDetails.Tables(0).Rows(0)("JobQuotedPrice") IsNot DBNull.Value Then _
                txtQuotePrice.Value = dsDetails.Tables(0).Rows(0)("JobQuotedPrice")

                'Populate Contact Details
                Dim strContactName As String
                Dim strContactPhone As String
                ' The name and phone loaded here replace the JobContact value written to
                ' txtContact1 above. The same two variables are reused for all three contacts, so
                ' whatever each call leaves in them is what is shown.
                clsDbiJobContacts.GetDetails(gJobID, cmbContact1.Value, strContactName, strContactPhone)

                txtContact1.Text = strContactName
                txtPhone1.Text = strContactPhone

                clsDbiJobContacts.GetDetails(gJobID, cmbContact2.Value, strContactName, strContactPhone)
                txtContact2.Text = strContactName
                txtPhone2.Text = strContactPhone

                clsDbiJobContacts.GetDetails(gJobID, cmbContact3.Value, strContactName, strContactPhone)
                txtContact3.Text = strContactName
                txtPhone3.Text = strContactPhone
            End If
        Catch ex As Exception
            MsgBox("Error populating form: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The button is disabled after one use, because each call to GetAutoNumber advances the stored
    ''' counter.
    ''' </summary>
    Private Sub btnAutoNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoNumber.Click
        txtJobNumber.Text = GetAutoNumber()
        btnAutoNumber.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the current value of the AutoJobNumber counter in xConfigurations and stores that
    ''' value plus one. For example, a stored "100005" returns "100005" and leaves "100006". On
    ''' first use no row exists, so the row is created with "100001", "100001" is returned and
    ''' "100002" is stored.
    ''' </summary>
    Private Function GetAutoNumber() As String
        Dim strRegistry As String = "AutoJobNumber"
        Dim intLastAutoJobNumber As Integer

        Try
            Dim sql As String
            Dim objConn As SqlClient.SqlConnection
            Dim objCmd As SqlClient.SqlCommand
            sql = "SELECT ConfigurationValue FROM xConfigurations WHERE (ConfigurationKey = @ConfigurationKey)"
            objConn = New SqlClient.SqlConnection(gConnectionString)
            Using objConn
                objCmd = New SqlClient.SqlCommand(sql, objConn)

                objConn.Open()

                With objCmd
                    ' AddWithValue already sets the value; the trailing assignment sets it again
                    ' to the same key.
                    .Parameters.AddWithValue("@ConfigurationKey", strRegistry).Value = strRegistry
                End With

                Dim dataReader As SqlClient.SqlDataReader = objCmd.ExecuteReader()
                ' If several rows share the key, the value from the last row read is kept.
                While (dataReader.Read())
                    GetAutoNumber = dataReader.Item(0)
                End While

                dataReader.Close()

                objConn.Close()
            End Using

            ' An empty result means the key row is missing, or its value is empty. In either case
            ' the insert creates the row with the starting value.
            If String.IsNullOrEmpty(GetAutoNumber) Then
                GetAutoNumber = "100001"
                sql = "INSERT INTO xConfigurations(ConfigurationKey, ConfigurationValue, ConfigurationPC) VALUES (N'AutoJobNumber', N'100001', N'AutoJobNumber')"
                objConn = New SqlClient.SqlConnection(gConnectionString)
                Using objConn
                    objConn.Open()
                    objCmd = New SqlClient.SqlCommand(sql, objConn)
                    Using objCmd
                        objCmd.ExecuteNonQuery()
                    End Using
                    objConn.Close()
                End Using
            End If

            ' CInt throws on a non-numeric stored value. The Catch then swallows it, and the
            ' function returns the text it read without advancing the counter. An earlier failure
            ' returns Nothing, leaving the job number box empty.
            intLastAutoJobNumber = CInt(GetAutoNumber) + 1

            sql = "UPDATE xConfigurations SET ConfigurationValue = @ConfigurationValue WHERE (ConfigurationKey = @ConfigurationKey)"
            objConn = New SqlClient.SqlConnection(gConnectionString)
            Using objConn
                objConn.Open()
                objCmd = New SqlClient.SqlCommand(sql, objConn)
                Using objCmd
                    objCmd.Parameters.AddWithValue("@ConfigurationValue", CStr(intLastAutoJobNumber))
                    objCmd.Parameters.AddWithValue("@ConfigurationKey", strRegistry)
                    objCmd.ExecuteNonQuery()
                End Using
                objConn.Close()
            End Using
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' gCompanyType is set before the selector opens. After the dialog closes, the company named by
    ''' gCompanyID fills both the customer box and the first contact name.
    ''' </summary>
    Private Sub btnCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomer.Click
        gCompanyType = "Customer"
        Dim fm As New frmCompanySelect(Me)
        fm.ShowDialog()
        txtCustomer.Text = clsDatabaseFunctions.CompanyGetNameByID(gCompanyID)
        txtContact1.Text = txtCustomer.Text

        Dim MYOBInterface As clsMYOBInterface = New clsMYOBInterface(True, gConnectionString)

        ' Single quotes are doubled so a name such as O'Brien forms a valid literal. With no
        ' wildcard added, LIKE matches the whole name, though a % or _ inside the name still acts
        ' as a wildcard.
        Dim strSQL As String = "SELECT CardRecordID FROM Customers WHERE Name LIKE '" & Replace(txtCustomer.Text, "'", "''") & "'"
        Dim strResult As String
        Dim dsCustomer As DataSet = MYOBInterface.GetMYOBDataset(strSQL, strResult)

        ' Only the first matching card is used and only Phone1 is copied. With no match, or when
        ' MYOB cannot be read (strResult holds why), the phone box is left unchanged.
        If strResult = "" AndAlso dsCustomer.Tables(0).Rows.Count >= 1 Then
            Dim lngCardRecordID As Long

            lngCardRecordID = dsCustomer.Tables(0).Rows(0)("CardRecordID")

            ' The card ID is numeric, so it is concatenated without quotes.
            strSQL = "SELECT Phone1, Phone2, Phone3 FROM Address WHERE CardRecordID = " & lngCardRecordID

            Dim dsCustomerDetails As DataSet = MYOBInterface.GetMYOBDataset(strSQL, strResult)

            If dsCustomerDetails.Tables(0).Rows.Count >= 1 Then
                txtPhone1.Text = dsCustomerDetails.Tables(0).Rows(0)("Phone1")
            End If
        End If
    End Sub

#End Region

End Class
