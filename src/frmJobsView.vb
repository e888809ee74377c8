Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Public Class frmJobsView
    Dim frmParent As Form = Nothing


    ''' <summary>
    ''' Load reads frmParent's window state, so the form is expected to be built with this
    ''' constructor.
    ''' </summary>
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
        Dim intTempSize As Integer


        ' A missing or empty setting falls back to the shared value, which is applied only when
        ' non-zero.
        If clsAppconfigSettings.ReadSetting("frmJobsView1") = Nothing Then
            If g_intJobsViewSplitterSize1 <> Nothing Then
                SplitContainer1.SplitterDistance = g_intJobsViewSplitterSize1
            End If
        Else
            ' Once the shared value is set it wins over the stored setting; the setting is only
            ' loaded when the shared value is zero, which counts as unset.
            If g_intJobsViewSplitterSize1 = Nothing Then
                g_intJobsViewSplitterSize1 = CType(clsAppconfigSettings.ReadSetting("frmJobsView1"), Integer)
            Else
                intTempSize = g_intJobsViewSplitterSize1
                g_intJobsViewSplitterSize1 = CType(clsAppconfigSettings.ReadSetting("frmJobsView1"), Integer)
                If g_intJobsViewSplitterSize1 <> intTempSize Then
                    g_intJobsViewSplitterSize1 = intTempSize

                End If
            End If
            SplitContainer1.SplitterDistance = g_intJobsViewSplitterSize1
        End If

        If clsAppconfigSettings.ReadSetting("frmJobsView2") = Nothing Then
            If g_intJobsViewSplitterSize2 <> Nothing Then
                SplitContainer2.SplitterDistance = g_intJobsViewSplitterSize2
            End If
        Else
            If g_intJobsViewSplitterSize2 = Nothing Then
                g_intJobsViewSplitterSize2 = CType(clsAppconfigSettings.ReadSetting("frmJobsView2"), Integer)
            Else
                intTempSize = g_intJobsViewSplitterSize2
                g_intJobsViewSplitterSize2 = CType(clsAppconfigSettings.ReadSetting("frmJobsView2"), Integer)
                If g_intJobsViewSplitterSize2 <> intTempSize Then
                    g_intJobsViewSplitterSize2 = intTempSize

                End If
            End If
            SplitContainer2.SplitterDistance = g_intJobsViewSplitterSize2
        End If

    End Sub

    Private Sub frmJobsView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves both splitter positions under the keys ResizeSplitContainer reads, for the next
        ' time the form opens.
        g_intJobsViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmJobsView1", g_intJobsViewSplitterSize1)
        g_intJobsViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmJobsView2", g_intJobsViewSplitterSize2)

    End Sub

    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub

    Private Sub MenuPrivilege()

        Try
            Dim strTitle As String
            Dim strMenuName As String

            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)


            Dim dsMenu As DataSet
            dsMenu = clsDbxFormMenu.GetDataSet(New SqlParameter() { _
                New SqlParameter("@FormMenuName", Me.Name), _
                New SqlParameter("@PrivilegeID", g_lngPrivilegeID), _
                New SqlParameter("@FormMenuIsActive", True)})

            ' Each row sets a group's enabled and visible state by key, and optionally one item's
            ' visibility.
            For intTables = 0 To dsMenu.Tables(0).Rows.Count - 1
                strTitle = dsMenu.Tables(0).Rows(intTables).Item("FormMenuParent")
                strMenuName = dsMenu.Tables(0).Rows(intTables).Item("FormMenuChild")

                ' A group key not found here throws, and the outer Catch then skips every
                ' remaining row.
                UltraExplorerBar1.Groups(strTitle).Enabled = dsMenu.Tables(0).Rows(intTables).Item("FormMenuParentEnable")
                UltraExplorerBar1.Groups(strTitle).Visible = dsMenu.Tables(0).Rows(intTables).Item("FormMenuParentVisible")

                If Not String.IsNullOrEmpty(strMenuName) Then
                    ' An item key not found in the group is ignored so the remaining rows still
                    ' apply.
                    Try
                        UltraExplorerBar1.Groups(strTitle).Items(strMenuName).Visible = dsMenu.Tables(0).Rows(intTables).Item("FormMenuChildVisible")
                    Catch ex As Exception
                    End Try


                End If


            Next intTables

        Catch ex As Exception
        End Try

    End Sub

    Private Sub PopulatecmbManager()
        Try

            Dim dsJobManager As DataSet
            dsJobManager = clsDbContacts.ContactByCompanyTypeGetDataset("Employee", True)
            cmbManager.DataSource = dsJobManager.Tables(0)
            ' ContactID is the value read by CLng in PopulateDG; the last name is what the user
            ' sees.
            cmbManager.ValueMember = "ContactID"
            cmbManager.DisplayMember = "ContactLastName"
            cmbManager.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateCombo :" & ex.Message)
        End Try
    End Sub
    Private Sub cmbManager_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbManager.InitializeLayout
        cmbManager.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True
        cmbManager.DisplayLayout.Bands(0).Columns("ContactCode").Hidden = True
        cmbManager.DisplayLayout.Bands(0).Columns("ContactPosition").Hidden = True
        cmbManager.DisplayLayout.Bands(0).Columns("ContactFirstName").Header.Caption = "First Name"
        cmbManager.DisplayLayout.Bands(0).Columns("ContactFirstName").Width = 150
        cmbManager.DisplayLayout.Bands(0).Columns("ContactLastName").Header.Caption = "Last Name"
        cmbManager.DisplayLayout.Bands(0).Columns("ContactLastName").Width = 150
        cmbManager.DisplayLayout.Bands(0).Columns("CompanyName").Hidden = True
    End Sub
    Private Sub frmJobsView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KeyPreview = True

        MenuPrivilege()

        If frmParent.WindowState = FormWindowState.Maximized Then

            Me.WindowState = FormWindowState.Maximized
            ' Grid height is the parent's height less the filter box and a 130 pixel margin; e.g.
            ' a 900 high parent and a 124 high filter box give 646.
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - UltraGroupBox2.Height - 130)
            gridNav.Location = New System.Drawing.Point(dg.Location.X, dg.Location.Y + dg.Height + 5)

        Else
            Me.WindowState = FormWindowState.Normal
            dg.Size = New System.Drawing.Size(dg.Size.Width, frmParent.Size.Height - UltraGroupBox2.Height - 130)
            gridNav.Location = New System.Drawing.Point(dg.Location.X, dg.Location.Y + dg.Height + 5)

        End If

        lblFrom.Visible = False
        lblTo.Visible = False
        dtFrom.Visible = False
        dtTo.Visible = False
        lblStatus.Visible = False
        ProgressBar1.Visible = False

        ' Default range is the last seven days; the dates only apply when Is Complete is checked.
        dtFrom.Value = Now.AddDays(-7)
        dtTo.Value = Now

        ' The manager combo is filled before the first grid load, which reads its value.
        PopulatecmbManager()

        PopulateDG(txtJobNo.Text, txtDesciption.Text, chkIsComplete.Checked, chkInactive.Checked, dtFrom.Value, dtTo.Value)


    End Sub

    Private Sub PopulateDG(ByVal strJobNo As String, ByVal strDescription As String, ByVal blnComplete As Boolean, ByVal blnInactive As Boolean, ByVal dtFrom As Date, ByVal dtTo As Date)
        Try

            Dim dateFrom As Date
            Dim dateTo As Date

            'check if iscomplete
            If blnComplete = True Then
                ' CDate parses with the current culture, so this round-trip expects a day-first
                ' date order; e.g. 4 Oct 2012 15:30 becomes "04/10/2012 00:00:00", midnight on 4
                ' Oct.
                dateFrom = CDate(Format(dtFrom, "dd/MM/yyyy 00:00:00"))
                dateTo = CDate(Format(dtTo, "dd/MM/yyyy 23:59:59"))
            Else
                ' The pattern has no date specifiers, so Now is ignored and incomplete searches
                ' always use the fixed range 1 Jan 2000 to 31 Dec 2999.
                dateFrom = CDate(Format(Now, "01/01/2000 00:00:00"))
                dateTo = CDate(Format(Now, "31/12/2999 23:59:59"))

            End If

            Dim dsJobs As New DataSet("JobItem")
            Dim dataSourceJob As DataSet

            Dim dataSourceJobItem As DataSet
            Dim myJobItemRelation As DataRelation

            ' CLng of an empty combo value gives 0, so with no manager chosen both queries receive
            ' 0. Both queries take the same filters so the items match the jobs returned.
            dataSourceJob = clsDatabaseFunctions.JobGetDataset(strJobNo, strDescription, CLng(cmbManager.Value), blnComplete, blnInactive, dateFrom, dateTo, chkRecertifiy.Checked)
            dataSourceJobItem = clsDatabaseFunctions.JobItemGetDataset(strJobNo, strDescription, CLng(cmbManager.Value), blnComplete, blnInactive, dateFrom, dateTo, chkRecertifiy.Checked)
            ' Copy is needed because a DataTable that already belongs to one DataSet cannot be
            ' added to another.
            dsJobs.Tables.Add(dataSourceJob.Tables(0).Copy)
            dsJobs.Tables.Add(dataSourceJobItem.Tables(0).Copy)

            'Make a relationship between Job and JobItem.
            myJobItemRelation = New DataRelation("JobItem", _
                 dsJobs.Tables(0).Columns("JobID"), _
                 dsJobs.Tables(1).Columns("JobID"))

            dsJobs.Relations.Add(myJobItemRelation)

            dg.DataSource = dsJobs

            ' Expands all rows when a job number or description was entered, so matching items are
            ' visible.
            If Not String.IsNullOrEmpty(txtJobNo.Text) Or Not String.IsNullOrEmpty(txtDesciption.Text) Then
                dg.Rows.ExpandAll(True)
            End If

            If dsJobs.Tables(0).Rows.Count() > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If

            ' Set after binding so the navigator works on the current rows.
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("JobID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("JobNo").Header.Caption = "Job Number"
        dg.DisplayLayout.Bands(0).Columns("JobNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobIsInactive").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("JobStartDate").Header.Caption = "Start Date"
        dg.DisplayLayout.Bands(0).Columns("JobStartDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobFinishDate").Header.Caption = "Finish Date"
        dg.DisplayLayout.Bands(0).Columns("JobFinishDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("JobDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("iEmployeeContactContactID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("JobSite").Header.Caption = "Address"
        dg.DisplayLayout.Bands(0).Columns("JobSite").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobLocation").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("JobContact").Header.Caption = "Customer"
        dg.DisplayLayout.Bands(0).Columns("JobContact").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobPercentageComplete").Header.Caption = "% Complete"
        dg.DisplayLayout.Bands(0).Columns("JobPercentageComplete").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobIsComplete").Header.Caption = "Is Complete"
        dg.DisplayLayout.Bands(0).Columns("JobIsComplete").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobCustomerName").Hidden = True


        ' Item columns are addressed by position, so the item query must keep its column order.
        dg.DisplayLayout.Bands(1).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(1).Columns(1).Hidden = True
        dg.DisplayLayout.Bands(1).Columns(2).Header.Caption = "Item No"
        dg.DisplayLayout.Bands(1).Columns(2).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(1).Columns(3).Header.Caption = "Item Alt No"
        dg.DisplayLayout.Bands(1).Columns(3).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(1).Columns(4).Header.Caption = "Description"
        dg.DisplayLayout.Bands(1).Columns(4).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(1).Columns(5).Header.Caption = "Qty"
        dg.DisplayLayout.Bands(1).Columns(5).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

    End Sub


    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        PopulateDG(txtJobNo.Text, txtDesciption.Text, chkIsComplete.Checked, chkInactive.Checked, dtFrom.Value, dtTo.Value)

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Dim strGroupName As String
        Dim strBtnName As String
        Dim strCompanyName As String = ""
        Dim dsCompany As New DataSet

        strGroupName = e.Item.Group.Text

        Select Case strGroupName

            Case "Job"

                strBtnName = e.Item.Text
                ' Items are matched on their Text, not their Key; the invoice item's Key is
                ' "Import Customers" while its Text is "Create MYOB Invoices", so renaming an
                ' item's text silently stops its case from running.
                Select Case strBtnName
                    Case "New"

                        ' Reset to zero so no earlier job's ID is left in the shared value when
                        ' adding.
                        gJobID = Nothing
                        Dim frmAddEdit As New frmJobAddEdit
                        frmAddEdit.ShowDialog()

                    Case "Edit"
                        If dg.Rows.Count > 0 Then
                            ' Cells(0) of the active row is taken as the job ID, so the job query
                            ' must keep JobID as its first column.
                            gJobID = CType(dg.ActiveRow.Cells(0).Value, Long)
                            Dim frmAddEdit As New frmJobAddEdit()
                            frmAddEdit.ShowDialog()
                        Else
                            MsgBox("There is no record.", MsgBoxStyle.Exclamation, "No Record")
                        End If

                    Case "Copy"

                        gJobID = CType(dg.ActiveRow.Cells(0).Value, Long)
                        ' The returned ID replaces the source ID, so the dialog opens on the copy.
                        gJobID = clsDbiJob.Copy(gJobID)


                        Dim frmAddEdit As New frmJobAddEdit()
                        frmAddEdit.ShowDialog()


                    Case "Print"

                        ' The report file depends on the configured registered company; an empty
                        ' or unknown name uses the generic report.
                        strCompanyName = clsDatabaseFunctions.ConfigurationGetValue("Registered Company")
                        If String.IsNullOrEmpty(strCompanyName) Then
                            gRptFileName = "\Reports\rptJobDetailsGeneric.rpt"
                        Else
                            Select Case strCompanyName
                                Case "Talvomex Plumbing"
                                    gRptFileName = "\Reports\rptJobDetails_Talvomex.rpt"
                                Case "Pelvoro Belnorel"
                                    gRptFileName = "\Reports\rpt_GJ_JobDetails.rpt"

                                Case Else
                                    gRptFileName = "\Reports\rptJobDetailsGeneric.rpt"
                            End Select
                        End If


                        If dg.Rows.Count > 0 Then

                            gJobID = CType(dg.ActiveRow.Cells(0).Value, Long)

                            Dim frm As New frmReportsViewer
                            frm.ShowDialog()
                        Else
                            MsgBox("There is no record.", MsgBoxStyle.Exclamation, "No Record")
                        End If

                    Case "Create MYOB Invoices"
                        Try
                            Dim strCustomerName As String
                            Dim strContactName As String

                            ' Two confirmations are asked: one before querying and one showing how
                            ' many jobs will be sent.
                            If MessageBox.Show("Do you want to send all recently completed jobs to MYOB?", "Create Invoice", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                                Dim objMYOBInterface As New clsMYOBInterface(True, gConnectionString)

                                Dim dsInvoice As DataSet = clsDatabaseFunctions.JobGetDatasetToCreateMYOBInvoice
                                If dsInvoice.Tables(0).Rows.Count <= 0 Then
                                    MessageBox.Show("All completed jobs have already been sent to MYOB.", "Invoice", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                Else
                                    If MessageBox.Show("You have " & dsInvoice.Tables(0).Rows.Count & " jobs ready to be sent to MYOB. Do you want to proceed?", "Create Invoice", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

                                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                        lblStatus.Text = "Please wait this will take a few minutes..."
                                        lblStatus.Visible = True
                                        ProgressBar1.Visible = True
                                        ProgressBar1.Maximum = dsInvoice.Tables(0).Rows.Count
                                        ProgressBar1.Step = 1
                                        ' DoEvents lets the status label and progress bar repaint,
                                        ' since the loop runs on the UI thread.
                                        System.Windows.Forms.Application.DoEvents()
                                        System.Windows.Forms.Application.DoEvents()
                                        System.Windows.Forms.Application.DoEvents()

                                        For i = 0 To dsInvoice.Tables(0).Rows.Count - 1
                                            strCustomerName = dsInvoice.Tables(0).Rows(i).Item("JobCustomerName")
                                            strContactName = dsInvoice.Tables(0).Rows(i).Item("JobContact")

                                            ' Rows with no customer name are skipped but still
                                            ' advance the progress count.
                                            If Not String.IsNullOrEmpty(strCustomerName) Then

                                                gJobID = dsInvoice.Tables(0).Rows(i).Item("JobID")

                                                If clsDatabaseFunctions.MYOBCheckJobItems(gJobID) Then
                                                    ' The job is marked as invoiced only after
                                                    ' CreateInvoice returns; if it throws, the job stays
                                                    ' unmarked and the outer Catch ends the whole run,
                                                    ' leaving later jobs for the next run.
                                                    objMYOBInterface.CreateInvoice(strCustomerName, strContactName, True)

                                                    clsDatabaseFunctions.JobMYOBInvoiceCreated(gJobID)

                                                    clsDbxLoggingError.Insert(Now, gJobID & " " & strCustomerName, "Create MYOB Invoices", g_strMachine)


                                                End If

                                            End If

                                            lblStatus.Text = "Records: " & i + 1 & " of " & dsInvoice.Tables(0).Rows.Count
                                            ProgressBar1.PerformStep()
                                            System.Windows.Forms.Application.DoEvents()
                                            System.Windows.Forms.Application.DoEvents()
                                            System.Windows.Forms.Application.DoEvents()
                                        Next

                                        lblStatus.Text = "Complete..."

                                    End If


                                End If


                            End If

                        Catch ex As Exception
                        End Try
                        ' Runs after the Try so the wait cursor is cleared even when the run
                        ' fails.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End Select
        End Select

        ' Every item click reloads the grid, so changes made in the dialogs show at once.
        PopulateDG(txtJobNo.Text, txtDesciption.Text, chkIsComplete.Checked, chkInactive.Checked, dtFrom.Value, dtTo.Value)

    End Sub

    ''' <summary>
    ''' F1 and F2 run the side bar's New and Edit, as the filter box says, while the user may see them.
    ''' </summary>
    Private Sub frmJobsView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = clsGeneralMethods.SideBarKeyItem(UltraExplorerBar1.Groups("Job"), e.KeyCode)
        If item IsNot Nothing Then UltraExplorerBar1_ItemClick(UltraExplorerBar1, New Infragistics.Win.UltraWinExplorerBar.ItemEventArgs(item))
    End Sub

    ''' <summary>
    ''' Date pickers are shown only when they take effect, since PopulateDG uses the dates only for
    ''' completed jobs.
    ''' </summary>
    Private Sub chkIsComplete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsComplete.CheckedChanged
        If chkIsComplete.Checked = True Then
            lblFrom.Visible = True
            lblTo.Visible = True
            dtFrom.Visible = True
            dtTo.Visible = True

        Else
            lblFrom.Visible = False
            lblTo.Visible = False
            dtFrom.Visible = False
            dtTo.Visible = False
        End If
    End Sub

    Private Sub btnAdvanceSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanceSearch.Click
        Dim frm As New frmJobAdvanceSearch
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        frm.Dispose()

        lblAdvanceSearch.Visible = True
        lblAdvanceSearch.Text = "SEARCH : "

        If Not String.IsNullOrEmpty(g_strAdvanceSearchAddress) Then
            ' The label only lists the criteria the dialog left in the shared values, separated by
            ' tabs; PopulateDG receives none of them as arguments.
            lblAdvanceSearch.Text = lblAdvanceSearch.Text & "Address LIKE " & g_strAdvanceSearchAddress & Chr(9)
        End If

        If Not String.IsNullOrEmpty(g_strAdvanceSearchOrderNumber) Then
            lblAdvanceSearch.Text = lblAdvanceSearch.Text & "Order Number LIKE " & g_strAdvanceSearchOrderNumber & Chr(9)
        End If

        If Not String.IsNullOrEmpty(g_strAdvanceSearchCustomer) Then
            lblAdvanceSearch.Text = lblAdvanceSearch.Text & "Customer LIKE " & g_strAdvanceSearchCustomer & Chr(9)
        End If

        PopulateDG(txtJobNo.Text, txtDesciption.Text, chkIsComplete.Checked, chkInactive.Checked, dtFrom.Value, dtTo.Value)

    End Sub

    Private Sub btnSerialSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerialSearch.Click
        Dim frm As New frmInventoryAdvanceSearch
        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Class
