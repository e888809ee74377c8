Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CyrofenInventory
Imports System.IO
Imports CrystalDecisions.Shared
Imports System.Windows.Forms

Public Class frmReportsViewer

    Dim m_dsLogo As DataSet
    ''' <summary>
    ''' This is the caller's dataset, held by reference and used only by the delivery docket. Load
    ''' disposes it in its Finally block, so the caller cannot rely on it after the form has loaded.
    ''' </summary>
    Dim m_dsItems As DataSet

    Dim m_strCustomer As String
    Dim m_strAddress As String

    ''' <summary>
    ''' This constructor leaves m_dsItems Nothing. A delivery docket opened through it binds
    ''' Nothing, so SetDataSource throws and "Report Error" is shown.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This constructor is needed for rptDeliveryDocket. The two strings go into its txtCustomer
    ''' and txtAddress text objects.
    ''' </summary>
    Public Sub New(ByVal dsItems As DataSet, ByVal strCustomer As String, ByVal strAddress As String)

        'You know the drill... init the components!
        InitializeComponent()

        'Init my properties
        m_dsItems = dsItems

        m_strCustomer = strCustomer
        m_strAddress = strAddress

    End Sub

    ''' <summary>
    ''' This reads every xLogo row on each Load and replaces m_dsLogo. The rows are bound to the
    ''' first subreport after the Select.
    ''' </summary>
    Private Sub LoadLogoImage()
        Dim strSQL As String = ""
        strSQL = "SELECT * FROM xLogo"

        ' Isolate the data access code so that we can later replace it:
        m_dsLogo = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, strSQL, Nothing)
    End Sub

    ''' <summary>
    ''' This loads the template named by gRptFileName, fills dsTemp in the matching Case, sets
    ''' header text objects, and binds the result to the viewer. The filters are read from global
    ''' variables.
    ''' </summary>
    Private Sub frmReportsViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dsTemp As DataSet
        Dim strFilter As String
        Dim strLocationName As String = ""
        Dim strSiteName As String = ""

        Try

            Dim crReportDocument As New ReportDocument
            Dim strReportFileName As String
            Dim strRptPath As String

            ' gRptFileName is appended directly to StartupPath, so it must begin with "\Reports\".
            ' The same string also picks the Case below, so it must match a Case label exactly. If
            ' it matches none, dsTemp stays Nothing, SetDataSource throws, and the outer Catch
            ' shows "Report Error".
            strRptPath = Application.StartupPath
            strReportFileName = strRptPath & ApplicationVariables.gRptFileName

            With crReportDocument

                ' ReportDefinition and Subreports come from the loaded template. Load must
                ' therefore run before any Case reads a text object or a subreport.
                .Load(strReportFileName)

                ' update the logo reports
                LoadLogoImage()

                Select Case ApplicationVariables.gRptFileName

                    Case "\Reports\rptInventoryDiscrepency.rpt"
                        Dim crtxtdate As TextObject

                        crtxtdate = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtDate"), TextObject)
                        ' Dates are written as dd/MM/yyyy text, so this template field holds text,
                        ' not a date.
                        crtxtdate.Text = "Date : " & Format(gFromDate, "dd/MM/yyyy") & " - " & Format(gToDate, "dd/MM/yyyy")

                        dsTemp = clsDbiSerialStocktake.GetReportDataset

                    Case "\Reports\rptItemAllocation.rpt"

                        dsTemp = GetDatasetItemAllocation()

                    Case "\Reports\rptTimeSheet.rpt"

                        ' The Name condition tests first and last name joined with no space
                        ' between them, so a search that spans both names must leave the space
                        ' out. With SQL Server's default null handling, a contact whose first or
                        ' last name is NULL never matches. The nested join keeps only timesheets
                        ' whose task has an iTaskStatus row and a job. The item is a LEFT join, so
                        ' ItemNo may be NULL. The range runs from midnight of gFromDate to
                        ' 23:59:59 of gToDate, and equal from and to dates cover that one day. The
                        ' other date-filtered queries in this method use the same whole-day
                        ' bounds.
                        Dim sbSQL As String = "SELECT iJob.JobNo, iJob.JobDescription, iJob.JobStartDate, iTask.TaskNumber, iTask.TaskDescription, " & _
                                                                    "iTimeSheet.TimeSheetStartDate, iTimeSheet.ItemID, iItem.ItemNo, iItem.ItemDescription, iTimeSheet.TimeSheetSerial, " & _
                                                                    "iTimeSheetAction.TimeSheetActionDescription, xContacts.ContactFirstName, xContacts.ContactLastName " & _
                                                "FROM iTimeSheet INNER JOIN " & _
                                                                   "xContacts ON iTimeSheet.ContactID = xContacts.ContactID INNER JOIN " & _
                                                                   "iTimeSheetAction ON iTimeSheet.TimeSheetActionID = iTimeSheetAction.TimeSheetActionID INNER JOIN " & _
                                                                   "iTaskStatus INNER JOIN " & _
                                                                   "iTask ON iTaskStatus.iTaskStatusID = iTask.TaskStatusID INNER JOIN " & _
                                                                   "iJob ON iTask.JobID = iJob.JobID ON iTimeSheet.TaskID = iTask.iTaskID LEFT OUTER JOIN " & _
                                                                   "iItem ON iTimeSheet.ItemID = iItem.ItemID " & _
                                                "WHERE (iJob.JobNo LIKE @JobNo) AND (iJob.JobDescription LIKE @JobDescription) AND (xContacts.ContactFirstName + xContacts.ContactLastName LIKE @Name) AND (iTimeSheet.TimeSheetStartDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) " & _
                                                "ORDER BY iJob.JobNo, xContacts.ContactLastName, iTimeSheet.TimeSheetStartDate, iTask.TaskDescription DESC"

                        Using tSheetConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            tSheetConn.Open()

                            Dim tSheetCMD As New SqlClient.SqlCommand(sbSQL, tSheetConn)

                            ' add parameters
                            With tSheetCMD.Parameters
                                ' AddWithValue takes its type from the raw filter, and .Value then
                                ' swaps in the wildcarded text. An empty filter becomes "%%". That
                                ' matches every non-null value, so jobs with a NULL description
                                ' drop out even when no description was entered.
                                .AddWithValue("@JobNo", g_strJobNumber).Value = "%" & g_strJobNumber & "%"
                                .AddWithValue("@JobDescription", g_strJobDescription).Value = "%" & g_strJobDescription & "%"
                                .AddWithValue("@Name", g_strName).Value = "%" & g_strName & "%"
                            End With

                            dsTemp = New DataSet()
                            Dim daTimeSheet As New SqlClient.SqlDataAdapter(tSheetCMD)
                            daTimeSheet.Fill(dsTemp, "iTimeSheet")
                            tSheetConn.Close()

                        End Using

                    Case "\Reports\rptRecertification.rpt"

                        Dim crtxtDateFrom As TextObject
                        crtxtDateFrom = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtDateFrom"), TextObject)
                        ' The from and to dates in the header are written as dd/MM/yyyy text.
                        crtxtDateFrom.Text = Format(gFromDate, "dd/MM/yyyy")

                        Dim crtxtDateTo As TextObject
                        crtxtDateTo = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtDateTo"), TextObject)
                        crtxtDateTo.Text = Format(gToDate, "dd/MM/yyyy")

                        dsTemp = New DataSet()

                        ' A gJobID of 0 means all jobs in the date range. Any other value limits
                        ' the report to that one job.
                        If (gJobID = 0) Then
                            ' The six iItem columns aliased BudgetTotal to ActualOnsite give this
                            ' table columns with those names. The loop below overwrites all six on
                            ' every row, so their iItem contents never reach the report. The
                            ' values written there must convert to the types of those iItem
                            ' columns. JobID is selected because the loop reads it on every row.
                            Dim sbSQL1 As String = "SELECT iRecertification.RecertificationDate, xContacts.ContactFirstName, xContacts.ContactLastName, iItem.ItemNo, iItem.ItemDescription, iInventoryItemTracking.SerialNumber, iRecertificationConnectionToStructure.RecertificationConnectionToStructure, iRecertificationCondition.RecertificationCondition, iRecertificationLayoutQuality.RecertificationLayoutQuality, iRecertificationSignage.RecertificationSignage, iRecertification.RecertificationLongitutde, iRecertification.RecertificationLatitude, iRecertification.RecertificationID, iJob.JobNo, iJob.JobDescription, iItem.ItemNotes AS BudgetTotal, iItem.ItemBarcodeNo AS BudgetTravel, iItem.ItemCategoryNo AS BudgetOnsite, iItem.ItemManufacturerCompanyName AS ActualTotal, iItem.ItemSupplierCompanyName AS ActualTravel, iItem.ItemSupplierPartNo AS ActualOnsite, iJob.JobID FROM iRecertification INNER JOIN iInventoryItemTracking ON iRecertification.RecertificationSerialNumber = iInventoryItemTracking.SerialNumber INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN xContacts ON iRecertification.ContactID = xContacts.ContactID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iRecertificationCondition ON iRecertification.RecertificationConditionID = iRecertificationCondition.RecertificationConditionID INNER JOIN iRecertificationConnectionToStructure ON iRecertification.RecertificationConnectionToStructureID = iRecertificationConnectionToStructure.RecertificationConnectionToStructureID INNER JOIN iRecertificationLayoutQuality ON iRecertification.RecertificationLayoutQualityID = iRecertificationLayoutQuality.RecertificationLayoutQualityID INNER JOIN iRecertificationSignage ON iRecertification.RecertificationSignageID = iRecertificationSignage.RecertificationSignageID INNER JOIN iJob ON iRecertification.JobID = iJob.JobID WHERE (iRecertification.RecertificationDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) AND (iInventoryItemTracking.SerialNumber LIKE @SerialNumber) ORDER BY iRecertification.RecertificationDate"

                            Using tSheetConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                                tSheetConn.Open()

                                Dim tSheetCMD As New SqlClient.SqlCommand(sbSQL1, tSheetConn)

                                ' add parameters
                                With tSheetCMD.Parameters
                                    ' An empty serial becomes "%%", which matches every serial
                                    ' that is not NULL.
                                    .AddWithValue("@SerialNumber", "%" & g_strSerialNumber & "%").Value = "%" & g_strSerialNumber & "%"
                                End With

                                Dim daTSheet As New SqlClient.SqlDataAdapter(tSheetCMD)
                                daTSheet.Fill(dsTemp, "iRecertification")
                                tSheetConn.Close()
                            End Using

                        Else
                            ' This is the same column list as the query above, plus a JobID
                            ' condition. Keep the two lists identical, because the loop below
                            ' reads these column names whichever branch ran.
                            Dim sbSQL1 As String = "SELECT iRecertification.RecertificationDate, xContacts.ContactFirstName, xContacts.ContactLastName, iItem.ItemNo, iItem.ItemDescription, iInventoryItemTracking.SerialNumber, iRecertificationConnectionToStructure.RecertificationConnectionToStructure, iRecertificationCondition.RecertificationCondition, iRecertificationLayoutQuality.RecertificationLayoutQuality, iRecertificationSignage.RecertificationSignage, iRecertification.RecertificationLongitutde, iRecertification.RecertificationLatitude, iRecertification.RecertificationID, iJob.JobNo, iJob.JobDescription, iItem.ItemNotes AS BudgetTotal, iItem.ItemBarcodeNo AS BudgetTravel, iItem.ItemCategoryNo AS BudgetOnsite, iItem.ItemManufacturerCompanyName AS ActualTotal, iItem.ItemSupplierCompanyName AS ActualTravel, iItem.ItemSupplierPartNo AS ActualOnsite, iJob.JobID FROM iRecertification INNER JOIN iInventoryItemTracking ON iRecertification.RecertificationSerialNumber = iInventoryItemTracking.SerialNumber INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN xContacts ON iRecertification.ContactID = xContacts.ContactID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iRecertificationCondition ON iRecertification.RecertificationConditionID = iRecertificationCondition.RecertificationConditionID INNER JOIN iRecertificationConnectionToStructure ON iRecertification.RecertificationConnectionToStructureID = iRecertificationConnectionToStructure.RecertificationConnectionToStructureID INNER JOIN iRecertificationLayoutQuality ON iRecertification.RecertificationLayoutQualityID = iRecertificationLayoutQuality.RecertificationLayoutQualityID INNER JOIN iRecertificationSignage ON iRecertification.RecertificationSignageID = iRecertificationSignage.RecertificationSignageID INNER JOIN iJob ON iRecertification.JobID = iJob.JobID WHERE (iRecertification.JobID = @JobID) AND (iInventoryItemTracking.SerialNumber LIKE @SerialNumber) AND (iRecertification.RecertificationDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) ORDER BY iRecertification.RecertificationDate"

                            Using tSheetConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                                tSheetConn.Open()

                                Dim tSheetCMD As New SqlClient.SqlCommand(sbSQL1, tSheetConn)

                                ' add parameters
                                With tSheetCMD.Parameters
                                    .AddWithValue("@JobID", gJobID).Value = gJobID
                                    .AddWithValue("@SerialNumber", "%" & g_strSerialNumber & "%").Value = "%" & g_strSerialNumber & "%"
                                End With

                                Dim daTSheet As New SqlClient.SqlDataAdapter(tSheetCMD)
                                daTSheet.Fill(dsTemp, "iRecertification")
                                tSheetConn.Close()
                            End Using
                        End If

                        ' calculate budget and actual time
                        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            sqlConn.Open()

                            ' Each row costs four lookups on the one open connection sqlConn, and
                            ' rows of the same job repeat the same lookups. Budget minutes ignore
                            ' the date range. Actual minutes are limited to gFromDate through
                            ' gToDate.
                            For i = 0 To dsTemp.Tables(0).Rows.Count - 1

                                ' calculate budget time
                                Dim decBudgetOnsite As Decimal = clsDbiTask.GetBugetTimeMinutes(sqlConn, dsTemp.Tables(0).Rows(i).Item("JobID"), "Recertification")
                                Dim decBudgetTravel As Decimal = clsDbiTask.GetBugetTimeMinutes(sqlConn, dsTemp.Tables(0).Rows(i).Item("JobID"), "Travel")

                                ' BudgetTotal and the three Actual columns receive "h:mm" text.
                                ' BudgetTravel and BudgetOnsite receive the raw minute count. For
                                ' example, 90 travel and 45 onsite give BudgetTotal "2:15",
                                ' BudgetTravel 90 and BudgetOnsite 45.
                                dsTemp.Tables(0).Rows(i).Item("BudgetTotal") = ConvertMinutesToHoursMinutes(decBudgetOnsite + decBudgetTravel)
                                dsTemp.Tables(0).Rows(i).Item("BudgetTravel") = decBudgetTravel
                                dsTemp.Tables(0).Rows(i).Item("BudgetOnsite") = decBudgetOnsite

                                ' calculate actual time
                                Dim decActualOnsite As Decimal = clsDbiTimeSheet.GetActualTime(sqlConn, dsTemp.Tables(0).Rows(i).Item("JobID"), "Recertification", ApplicationVariables.gFromDate, ApplicationVariables.gToDate)
                                Dim decActualTravel As Decimal = clsDbiTimeSheet.GetActualTime(sqlConn, dsTemp.Tables(0).Rows(i).Item("JobID"), "Travel", ApplicationVariables.gFromDate, ApplicationVariables.gToDate)

                                dsTemp.Tables(0).Rows(i).Item("ActualTotal") = ConvertMinutesToHoursMinutes(decActualOnsite + decActualTravel)
                                dsTemp.Tables(0).Rows(i).Item("ActualTravel") = ConvertMinutesToHoursMinutes(decActualTravel)
                                dsTemp.Tables(0).Rows(i).Item("ActualOnsite") = ConvertMinutesToHoursMinutes(decActualOnsite)

                            Next

                            sqlConn.Close()
                        End Using

                    Case "\Reports\rptDeliveryDocket.rpt"
                        Dim crtxtCustomer As TextObject
                        crtxtCustomer = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtCustomer"), TextObject)
                        crtxtCustomer.Text = m_strCustomer

                        Dim crtxtAddress As TextObject
                        crtxtAddress = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtAddress"), TextObject)
                        crtxtAddress.Text = m_strAddress

                        ' The bound rows and both header texts come from the second constructor,
                        ' not from the database.
                        dsTemp = m_dsItems

                    Case "\Reports\rptJobPickList.rpt"
                        dsTemp = FormatDatasetForReport()

                    Case "\Reports\rptJobPickRequestList.rpt"
                        Dim dateIssue, dateRequired As Date
                        Dim crtxtIssueDate, crtxtRequireDate As TextObject

                        ' dateIssue and dateRequired start at Date's default. If they are still at
                        ' that default, they print as "01/01/0001".
                        clsDbiRequestPicking.GetIssueDate(g_guidRequestPickingKey, dateIssue, dateRequired)

                        ' issue date
                        crtxtIssueDate = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtIssueDate"), TextObject)
                        crtxtIssueDate.Text = Format(dateIssue, "dd/MM/yyyy")

                        ' require date
                        crtxtRequireDate = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtRequireDate"), TextObject)
                        crtxtRequireDate.Text = Format(dateRequired, "dd/MM/yyyy")

                        dsTemp = FormatDatasetForRequestReport()

                    Case "\Reports\rptInventoryStocktake.rpt"

                        ' There is no ORDER BY, so row order is whatever SQL Server returns. Item
                        ' number and description are matched anywhere in the text.
                        Dim sbSQL As String = "SELECT iItem.ItemNo, iItem.ItemDescription, iStockTakeLevel.StockTakeLevelDateStamp, iStockTakeLevel.StockTakeLevelPrevious, iStockTakeLevel.StockTakeLevelCurrent FROM iStockTakeLevel INNER JOIN iInventory ON iStockTakeLevel.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID WHERE (iItem.ItemNo LIKE @ItemNo) AND (iItem.ItemDescription LIKE @ItemDescription) AND (iStockTakeLevel.StockTakeLevelDateStamp BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102))"

                        dsTemp = New DataSet

                        Using invStockTake As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            invStockTake.Open()
                            Dim invStockCmd As New SqlClient.SqlCommand(sbSQL, invStockTake)

                            ' add parameters
                            With invStockCmd.Parameters
                                .AddWithValue("@ItemNo", "%" & gItemNo & "%").Value = "%" & gItemNo & "%"
                                .AddWithValue("@ItemDescription", "%" & g_strItemDescription & "%").Value = "%" & g_strItemDescription & "%"
                            End With

                            Dim dataStockTake As New SqlClient.SqlDataAdapter(invStockCmd)
                            dataStockTake.Fill(dsTemp, "iStockTakeLevel")
                            invStockTake.Close()

                        End Using

                    Case "\Reports\rptInventoryReturn.rpt"
                        Dim sbSQl As String
                        ' This report has no date range. Only the job number filters it, matched
                        ' anywhere in JobNo. Return rows need both a contact and a job to appear.
                        sbSQl = "SELECT iJob.JobNo, iJob.JobDescription, iReturnItem.ReturnDate, iItem.ItemNo, iItem.ItemDescription, " & _
                                "iReturnItem.ReturnQty, iReturnItem.SerialNumber, xContacts.ContactFirstName, xContacts.ContactLastName " & _
                                "FROM iItem INNER JOIN iInventory ON iItem.ItemID = iInventory.ItemID INNER JOIN  " & _
                                "iReturnItem INNER JOIN xContacts ON iReturnItem.ContactID = xContacts.ContactID INNER JOIN " & _
                                "iJob ON iReturnItem.JobID = iJob.JobID ON iInventory.InventoryID = iReturnItem.InventoryID " & _
                                "WHERE (iJob.JobNo LIKE @JobNo)"

                        dsTemp = New DataSet

                        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            ' Open the connections:
                            sqlConn.Open()
                            Dim sqlCmd As New SqlClient.SqlCommand(sbSQl, sqlConn)

                            ' add parameters
                            With sqlCmd.Parameters
                                .AddWithValue("@JobNo", "%" & g_strJobNumber & "%").Value = "%" & g_strJobNumber & "%"
                            End With

                            ' Perform the SQL:
                            Dim data As New SqlClient.SqlDataAdapter(sqlCmd)
                            data.Fill(dsTemp, "iReturnItem")
                            sqlConn.Close()
                        End Using

                    Case "\Reports\rpt_SM_TaskSheet.rpt"

                        dsTemp = clsDbiJob.CreateJobReport(ApplicationVariables.gJobID)

                    Case "\Reports\rpt_SM_JobSheet.rpt"

                        Dim strLabourItemNO As String
                        strLabourItemNO = clsDbxConfigurations.GetValue("LabourItemNo")

                        Dim decTotalActualTime, decCalcActualTime, decLabourCost As Decimal
                        Dim decTotalMaterialActual, decTotalMaterialBudget As Decimal
                        decLabourCost = CDec(clsDbiItem.GetCost(strLabourItemNO, -1))
                        Dim dsTasks As DataSet = clsDbiTask.GetTasksID(ApplicationVariables.gJobID)
                        Dim taskID As Guid

                        For i = 0 To dsTasks.Tables(0).Rows.Count - 1
                            ' The same task list is walked twice: here for time and material
                            ' totals, and again below for the material value at the pricing level.
                            taskID = IIf(dsTasks.Tables(0).Rows(i).Item("iTaskID") Is Nothing, Nothing, dsTasks.Tables(0).Rows(i).Item("iTaskID"))
                            decCalcActualTime = clsDbiTask.GetFixCost(taskID, decLabourCost)
                            ' GetFixCost returning -1 is treated as "no value", and the task's
                            ' timesheet total is used instead. Any other result, including 0, is
                            ' used as returned.
                            If decCalcActualTime = -1 Then
                                decCalcActualTime = clsDbiTimeSheet.CalculateTotalTime(taskID)
                            End If

                            decTotalActualTime = decTotalActualTime + decCalcActualTime
                            decTotalMaterialBudget = decTotalMaterialBudget + clsDbiTask.GetMaterialCost(taskID, -1, False)
                            decTotalMaterialActual = decTotalMaterialActual + clsDbiTask.GetMaterialCost(taskID, -1, True)
                        Next

                        ' set actual time
                        Dim crtxtTotalActualTime As TextObject
                        crtxtTotalActualTime = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtActualHrs"), TextObject)
                        ' The total is kept in minutes and shown in hours, so 150 becomes "2.50
                        ' hrs".
                        crtxtTotalActualTime.Text = Format(decTotalActualTime / 60, "0.00") & " hrs"


                        ' set material budget
                        Dim crtxtMaterialBudget As TextObject
                        crtxtMaterialBudget = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtMaterialBudget"), TextObject)
                        crtxtMaterialBudget.Text = FormatCurrency(decTotalMaterialBudget)

                        ' set material actual
                        Dim crtxtMaterialActual As TextObject
                        crtxtMaterialActual = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtMaterialActual"), TextObject)
                        crtxtMaterialActual.Text = FormatCurrency(decTotalMaterialActual)

                        Dim customerType As Long
                        customerType = clsDbxCompanyTypes.GetID("Customer")

                        Dim customerID As Long

                        ' cal material val
                        Dim intPricingLevel As Integer = -1

                        Dim pDataset(0) As SqlClient.SqlParameter

                        pDataset(0) = New SqlClient.SqlParameter("@JobID", ApplicationVariables.gJobID)

                        Dim dsJob As DataSet = clsDbiJob.GetDataSet(pDataset)

                        ' Rows(0) throws when no job row comes back for gJobID, and the outer
                        ' Catch then shows "Report Error". The customer is found by the job's
                        ' customer name text, within the "Customer" company type.
                        customerID = clsDbxCompanies.GetID(dsJob.Tables(0).Rows(0)("JobCustomerName"), customerType)
                        intPricingLevel = clsDbxCompanies.GetPriceLevel(customerID)

                        intPricingLevel = -1

                        ' Keep UpdatePickedQty ahead of the GetCost and GetMaterialCost calls
                        ' below, so they read whatever state it leaves. It runs every time this
                        ' report opens.
                        clsDbilnkTaskItems.UpdatePickedQty(ApplicationVariables.gJobID)
                        Dim decMaterialCost As Decimal = CDec(clsDbiItem.GetCost(strLabourItemNO, intPricingLevel))
                        ' decTotalActualTime is the minute total from the first loop, the same
                        ' figure shown above in hours. For example, 120 minutes times a labour
                        ' price of 2.5 gives 300.
                        decMaterialCost = decTotalActualTime * decMaterialCost

                        Dim decNetTotal As Decimal
                        Dim decCalcMaterialValue As Decimal

                        For i = 0 To dsTasks.Tables(0).Rows.Count - 1
                            taskID = IIf(dsTasks.Tables(0).Rows(i).Item("iTaskID") Is Nothing, Nothing, dsTasks.Tables(0).Rows(i).Item("iTaskID"))
                            decCalcMaterialValue = CDec(clsDbiTask.GetMaterialCost(taskID, intPricingLevel, True))
                            decNetTotal = decNetTotal + decCalcMaterialValue
                        Next

                        decNetTotal = decNetTotal + decMaterialCost

                        ' The net figure is the quoted price minus the material value plus the
                        ' labour value. With a quoted price of 1000, material of 300 and labour of
                        ' 300, it shows 400. With no quoted price the result is the negative of
                        ' the cost, here -600.
                        If dsJob.Tables(0).Rows(0).Item("JobQuotedPrice") Is DBNull.Value Then
                            decNetTotal = -decNetTotal
                        Else
                            decNetTotal = dsJob.Tables(0).Rows(0).Item("JobQuotedPrice") - decNetTotal
                        End If

                        Dim crtxtSummary As TextObject
                        crtxtSummary = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtSummary"), TextObject)
                        crtxtSummary.Text = FormatCurrency(decNetTotal)

                        ' CorrectInstalledItem runs before CreateJobReport, so the report data is
                        ' read after it. Keep that order. Both calls also run every time this
                        ' report opens.
                        clsDbilnkTaskItems.CorrectInstalledItem(ApplicationVariables.gJobID)

                        dsTemp = clsDbiJob.CreateJobReport(ApplicationVariables.gJobID)

                    Case "\Reports\rptJobDetailsGeneric.rpt"

                        Dim strSQL As String = "SELECT iJob.JobNo, iJob.JobDescription, iJob.JobStartDate, iItem.ItemNo, iItem.ItemDescription, " & _
                                                "iJobItem.JobItemQty, iJobItem.JobItemSerial, iJob.JobCustomerName, xAddresses.AddressLine1, " & _
                                               "xSuburbs.SuburbName, xStates.StateName, xPostcodes.PostcodeNumber, xContacts.ContactFirstName, " & _
                                               "xContacts.ContactLastName, iItemPrice.ItemSalePrice, iItemPrice.ItemSalePriceLevel1, " & _
                                               "iItemPrice.ItemSalePriceLevel2, iItemPrice.ItemSalePriceLevel3, iItemPrice.ItemSalePriceLevel4, " & _
                                               "iItemPrice.ItemSalePriceLevel5, xCompanies.CompanyPricingLevel, iJob.JobSite, iCategory.CategoryDescription " & _
                                                "FROM iItemPrice INNER JOIN " & _
                                                "iJobItem INNER JOIN " & _
                                                "iJob ON iJobItem.JobID = iJob.JobID INNER JOIN " & _
                                                "iItem ON iJobItem.ItemID = iItem.ItemID INNER JOIN " & _
                                                "xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID ON iItemPrice.ItemID = iItem.ItemID LEFT OUTER JOIN " & _
                                                "iCategory ON dbo.iItem.CategoryID = iCategory.CategoryID LEFT OUTER JOIN " & _
                                                "xCompanies ON iJob.JobCustomerName = xCompanies.CompanyName LEFT OUTER JOIN " & _
                                                "xSuburbs INNER JOIN " & _
                                                "xAddresses ON xSuburbs.SuburbID = xAddresses.SuburbID INNER JOIN " & _
                                                "xStates ON xAddresses.StateID = xStates.StateID INNER JOIN " & _
                                                "xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID ON " & _
                                                "xCompanies.CompanyID = xAddresses.CompanyID " & _
                                                "WHERE (iJobItem.JobItemQty > 0) AND (iJob.JobID = " & gJobID & ") AND (iItemPrice.ItemPriceEffective = 1)"

                        ' These job detail and purchase order queries connect through the
                        ' ConnectionString app setting, while the rest of the method uses
                        ' gConnectionString. There is one row per job item with a quantity above 0
                        ' and an effective price row. A line repeats for each effective price row
                        ' of its item, for each address of the customer, and for each company
                        ' sharing the customer's name. An address shows only when its suburb,
                        ' state and postcode rows all exist.
                        dsTemp = SQLHelper.ExecuteDataSet(System.Configuration.ConfigurationManager.AppSettings("ConnectionString"), CommandType.Text, strSQL, Nothing)

                        ' The bound table is renamed to DataTable1 and the dataset to
                        ' dsJobDetails. Keep these names in step with the templates that read
                        ' them.
                        dsTemp.Tables(0).TableName = "DataTable1"
                        dsTemp.DataSetName = "dsJobDetails"

                    Case "\Reports\rpt_GJ_JobDetails.rpt"

                        Dim strSQL As String = "SELECT iJob.JobNo, iJob.JobDescription, iJob.JobStartDate, iItem.ItemNo, iItem.ItemDescription, " & _
                                                "iJobItem.JobItemQty, iJobItem.JobItemSerial, iJob.JobCustomerName, xAddresses.AddressLine1, " & _
                                               "xSuburbs.SuburbName, xStates.StateName, xPostcodes.PostcodeNumber, xContacts.ContactFirstName, " & _
                                               "xContacts.ContactLastName, iItemPrice.ItemSalePrice, iItemPrice.ItemSalePriceLevel1, " & _
                                               "iItemPrice.ItemSalePriceLevel2, iItemPrice.ItemSalePriceLevel3, iItemPrice.ItemSalePriceLevel4, " & _
                                               "iItemPrice.ItemSalePriceLevel5, xCompanies.CompanyPricingLevel, iJob.JobSite, iCategory.CategoryDescription " & _
                                                "FROM iItemPrice INNER JOIN " & _
                                                "iJobItem INNER JOIN " & _
                                                "iJob ON iJobItem.JobID = iJob.JobID INNER JOIN " & _
                                                "iItem ON iJobItem.ItemID = iItem.ItemID INNER JOIN " & _
                                                "xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID ON iItemPrice.ItemID = iItem.ItemID LEFT OUTER JOIN " & _
                                                "iCategory ON dbo.iItem.CategoryID = iCategory.CategoryID LEFT OUTER JOIN " & _
                                                "xCompanies ON iJob.JobCustomerName = xCompanies.CompanyName LEFT OUTER JOIN " & _
                                                "xSuburbs INNER JOIN " & _
                                                "xAddresses ON xSuburbs.SuburbID = xAddresses.SuburbID INNER JOIN " & _
                                                "xStates ON xAddresses.StateID = xStates.StateID INNER JOIN " & _
                                                "xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID ON " & _
                                                "xCompanies.CompanyID = xAddresses.CompanyID " & _
                                                "WHERE (iJobItem.JobItemQty > 0) AND (iJob.JobID = " & gJobID & ") AND (iItemPrice.ItemPriceEffective = 1)"

                        ' This uses the same query, connection and naming as rptJobDetailsGeneric.
                        dsTemp = SQLHelper.ExecuteDataSet(System.Configuration.ConfigurationManager.AppSettings("ConnectionString"), CommandType.Text, strSQL, Nothing)

                        dsTemp.Tables(0).TableName = "DataTable1"
                        dsTemp.DataSetName = "dsJobDetails"

                    Case "\Reports\rptJobDetails_Talvomex.rpt"

                        Dim strSQL As String = "SELECT iJob.JobNo, iJob.JobDescription, iJob.JobStartDate, iItem.ItemNo, iItem.ItemDescription, " & _
                                                "iJobItem.JobItemQty, iJobItem.JobItemSerial, iJob.JobCustomerName, xAddresses.AddressLine1, " & _
                                               "xSuburbs.SuburbName, xStates.StateName, xPostcodes.PostcodeNumber, xContacts.ContactFirstName, " & _
                                               "xContacts.ContactLastName, iItemPrice.ItemSalePrice, iItemPrice.ItemSalePriceLevel1, " & _
                                               "iItemPrice.ItemSalePriceLevel2, iItemPrice.ItemSalePriceLevel3, iItemPrice.ItemSalePriceLevel4, " & _
                                               "iItemPrice.ItemSalePriceLevel5, xCompanies.CompanyPricingLevel, iJob.JobSite, iCategory.CategoryDescription, iJob.JobAdditionalNote " & _
                                                "FROM iItemPrice INNER JOIN " & _
                                                "iJobItem INNER JOIN " & _
                                                "iJob ON iJobItem.JobID = iJob.JobID INNER JOIN " & _
                                                "iItem ON iJobItem.ItemID = iItem.ItemID INNER JOIN " & _
                                                "xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID ON iItemPrice.ItemID = iItem.ItemID LEFT OUTER JOIN " & _
                                                "iCategory ON dbo.iItem.CategoryID = iCategory.CategoryID LEFT OUTER JOIN " & _
                                                "xCompanies ON iJob.JobCustomerName = xCompanies.CompanyName LEFT OUTER JOIN " & _
                                                "xSuburbs INNER JOIN " & _
                                                "xAddresses ON xSuburbs.SuburbID = xAddresses.SuburbID INNER JOIN " & _
                                                "xStates ON xAddresses.StateID = xStates.StateID INNER JOIN " & _
                                                "xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID ON " & _
                                                "xCompanies.CompanyID = xAddresses.CompanyID " & _
                                                "WHERE (iJobItem.JobItemQty > 0) AND (iJob.JobID = " & gJobID & ") AND (iItemPrice.ItemPriceEffective = 1)"

                        ' This matches rptJobDetailsGeneric, plus the JobAdditionalNote column.
                        dsTemp = SQLHelper.ExecuteDataSet(System.Configuration.ConfigurationManager.AppSettings("ConnectionString"), CommandType.Text, strSQL, Nothing)

                        dsTemp.Tables(0).TableName = "DataTable1"
                        dsTemp.DataSetName = "dsJobDetails"

                    Case "\Reports\rpt_SM_PurchaseOrder.rpt"

                        ' A purchase order line repeats for each effective price row of its item
                        ' and for each supplier address. A supplier address needs its postcode,
                        ' state and suburb rows to appear.
                        Dim strSQL As String = "SELECT iPurchaseOrderItem.PurchaseOrderItemID, iPurchaseOrderItem.PurchaseOrderID, iPurchaseOrderItem.PurchaseOrderItemQty, iPurchaseOrderItem.ItemID, iPurchaseOrderItem.PurchaseOrderItemReceivedQty, iPurchaseOrder.PurchaseOrderNo, iPurchaseOrder.PurchaseOrderDateRequired, iPurchaseOrder.PurchaseOrderNote, iPurchaseOrder.PurchaseOrderDatePlaced, iPurchaseOrder.iSupplierCompanyID, iPurchaseOrder.PurchaseOrderRequisitioner, iPurchaseOrder.PurchaseOrderConfirmingTo, iPurchaseOrder.PurchaseOrderShipTo, iPurchaseOrder.PurchaseOrderShipvia, iPurchaseOrder.PurchaseOrderSupplierName, iPurchaseOrder.PurchaseOrderSupplierEmail, iItem.ItemNo, iItem.ItemDescription, iItem.ItemSupplierPartNo, iItem.ItemCategoryNo, xCompanies.CompanyName, xAddresses.AddressLine1, xAddresses.AddressLine2, xSuburbs.SuburbName, xPostcodes.PostcodeNumber, xStates.StateName, iItemPrice.ItemCost, iItemPrice.ItemPriceEffectiveDate, iItemPrice.ItemPriceEffective, iPurchaseOrderItem.PurchaseOrderCost, iPurchaseOrderItem.PurchaseOrderItemComment " & _
                                                "FROM iItemPrice INNER JOIN iItem INNER JOIN iPurchaseOrderItem INNER JOIN iPurchaseOrder ON iPurchaseOrderItem.PurchaseOrderID = iPurchaseOrder.PurchaseOrderID ON iItem.ItemID = iPurchaseOrderItem.ItemID ON  iItemPrice.ItemID = iItem.ItemID LEFT OUTER JOIN xAddresses INNER JOIN xCompanies ON xAddresses.CompanyID = xCompanies.CompanyID INNER JOIN xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID INNER JOIN xStates ON xAddresses.StateID = xStates.StateID INNER JOIN xSuburbs ON xAddresses.SuburbID = xSuburbs.SuburbID ON iPurchaseOrder.iSupplierCompanyID = xCompanies.CompanyID WHERE(iPurchaseOrderItem.PurchaseOrderID = " & gPurchaseOrderID & ") And (iItemPrice.ItemPriceEffective = 1)"
                        dsTemp = SQLHelper.ExecuteDataSet(System.Configuration.ConfigurationManager.AppSettings("ConnectionString"), CommandType.Text, strSQL, Nothing)

                        dsTemp.Tables(0).TableName = "DataTable1"
                        ' The dataset is named dsReportPurchaseOrder and the table DataTable1.
                        ' Keep these names in step with the template.
                        dsTemp.DataSetName = "dsReportPurchaseOrder"

                    Case "\Reports\rptPurchaseOrder1.rpt"

                        Dim strSQL As String = "SELECT iPurchaseOrderItem.PurchaseOrderItemID, iPurchaseOrderItem.PurchaseOrderID, iPurchaseOrderItem.PurchaseOrderItemQty, iPurchaseOrderItem.ItemID, iPurchaseOrderItem.PurchaseOrderItemReceivedQty, iPurchaseOrder.PurchaseOrderNo, iPurchaseOrder.PurchaseOrderDateRequired, iPurchaseOrder.PurchaseOrderNote, iPurchaseOrder.PurchaseOrderDatePlaced, iPurchaseOrder.iSupplierCompanyID, iPurchaseOrder.PurchaseOrderRequisitioner, iPurchaseOrder.PurchaseOrderConfirmingTo, iPurchaseOrder.PurchaseOrderShipTo, iPurchaseOrder.PurchaseOrderShipvia, iPurchaseOrder.PurchaseOrderSupplierName, iPurchaseOrder.PurchaseOrderSupplierEmail, iItem.ItemNo, iItem.ItemDescription, iItem.ItemSupplierPartNo, iItem.ItemCategoryNo, xCompanies.CompanyName, xAddresses.AddressLine1, xAddresses.AddressLine2, xSuburbs.SuburbName, xPostcodes.PostcodeNumber, xStates.StateName, iItemPrice.ItemCost, iItemPrice.ItemPriceEffectiveDate, iItemPrice.ItemPriceEffective, iPurchaseOrderItem.PurchaseOrderCost " & _
                                                "FROM iItemPrice INNER JOIN iItem INNER JOIN iPurchaseOrderItem INNER JOIN iPurchaseOrder ON iPurchaseOrderItem.PurchaseOrderID = iPurchaseOrder.PurchaseOrderID ON iItem.ItemID = iPurchaseOrderItem.ItemID ON  iItemPrice.ItemID = iItem.ItemID LEFT OUTER JOIN xAddresses INNER JOIN xCompanies ON xAddresses.CompanyID = xCompanies.CompanyID INNER JOIN xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID INNER JOIN xStates ON xAddresses.StateID = xStates.StateID INNER JOIN xSuburbs ON xAddresses.SuburbID = xSuburbs.SuburbID ON iPurchaseOrder.iSupplierCompanyID = xCompanies.CompanyID WHERE(iPurchaseOrderItem.PurchaseOrderID = " & gPurchaseOrderID & ") And (iItemPrice.ItemPriceEffective = 1)"
                        ' This is the same query as rpt_SM_PurchaseOrder without
                        ' PurchaseOrderItemComment.
                        dsTemp = SQLHelper.ExecuteDataSet(System.Configuration.ConfigurationManager.AppSettings("ConnectionString"), CommandType.Text, strSQL, Nothing)

                        dsTemp.Tables(0).TableName = "DataTable1"
                        dsTemp.DataSetName = "dsReportPurchaseOrder"

                    Case "\Reports\rptItem.rpt"

                        dsTemp = New vwReportItemDataSet
                        Dim adpItem As New vwReportItemDataAdapter
                        ' gInactive must hold something CBool accepts, such as "True", "False" or
                        ' a number. The Finally block resets it to "" after every open, and
                        ' CBool("") throws InvalidCastException, so the caller must set it again
                        ' before each item report.
                        adpItem.Fill(dsTemp, gItemNo, gCategory, gType, gItemAltNo, gDescription, gCategoryNo, CBool(gInactive))

                    Case "\Reports\rpt_GJ_Item.rpt"

                        dsTemp = New vwReportItemDataSet
                        Dim adpItem As New vwReportItemDataAdapter
                        adpItem.Fill(dsTemp, gItemNo, gCategory, gType, gItemAltNo, gDescription, gCategoryNo, CBool(gInactive))

                    Case "\Reports\rptItemBarcode.rpt"

                        dsTemp = New vwReportItemDataSet
                        Dim adpItem As New vwReportItemDataAdapter
                        adpItem.Fill(dsTemp, gItemNo, gCategory, gType, gItemAltNo, gDescription, gCategoryNo, CBool(gInactive))

                    Case "\Reports\rptItemRequestPricing.rpt"

                        Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions
                        Dim crFormatTypeOptions As New PdfRtfWordFormatOptions
                        dsTemp = New vwReportItemDataSet

                        Dim adpReportItem As New vwReportItemDataAdapter
                        adpReportItem.Fill(dsTemp, gItemNo, gCategory, gType, gItemAltNo, gDescription, gCategoryNo, CBool(gInactive))
                        Try
                            Dim fbd As New FolderBrowserDialog
                            fbd.Description = "Select the Folder"

                            fbd.ShowNewFolderButton = True
                            ' On Cancel nothing is written, but the dataset is still disposed
                            ' below and the form still closes.
                            Dim DlgResult As DialogResult = fbd.ShowDialog()

                            If DlgResult = DialogResult.OK Then
                                Dim SelectedFolder As String = fbd.SelectedPath

                                ' "hh" is the 12-hour hour, so exports twelve hours apart share a
                                ' name. Both 02:30:15 and 14:30:15 give "Inventory023015.xls".
                                Dim filename As String = "Inventory" & Format(Date.Now, "hhmmss") & ".xls"

                                crDiskFileDestinationOptions.DiskFileName = Path.Combine(SelectedFolder, filename)

                                With crReportDocument.ExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportFormatType = ExportFormatType.ExcelRecord
                                    .DestinationOptions = crDiskFileDestinationOptions
                                    .FormatOptions = crFormatTypeOptions

                                    Dim doc_ExcelFormatOptions As New ExcelFormatOptions
                                    doc_ExcelFormatOptions.ExcelUseConstantColumnWidth = True
                                    doc_ExcelFormatOptions.ExcelAreaGroupNumber = 2
                                    doc_ExcelFormatOptions.ExcelAreaType = AreaSectionKind.GroupHeader
                                    ' This replaces the PdfRtfWordFormatOptions assigned above, so
                                    ' only the Excel options apply to the export.
                                    .FormatOptions = doc_ExcelFormatOptions

                                End With
                                crReportDocument.SetDataSource(dsTemp.Tables(0))
                                crReportDocument.Export()
                                crReportDocument.Dispose()
                            End If

                        Catch ex As Exception
                            ' The error is rethrown with its message only, and the outer Catch
                            ' shows it as "Report Error".
                            Throw New Exception(ex.Message)
                        Finally
                            dsTemp.Dispose()
                        End Try
                        Me.Close()

                    Case "\Reports\rptInventory.rpt"

                        ' to change the text inside the crystal report's textbox
                        Dim crtxtSite, crtxtLocation As TextObject
                        crtxtSite = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtSite"), TextObject)
                        crtxtLocation = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtLocation"), TextObject)

                        strSiteName = clsGeneralMethods.getSiteName(gSiteID)

                        ' location is not mandatory
                        If (gLocationID > 0) Then
                            strLocationName = clsGeneralMethods.getLocationName(gLocationID)
                        End If

                        crtxtSite.Text = strSiteName
                        crtxtLocation.Text = strLocationName

                        ' Site and location go to GetDataSet as names, not IDs. When no location
                        ' was chosen, an empty name is passed.
                        dsTemp = clsDbiInventory.GetDataSet(strSiteName, strLocationName, g_strQuantityQuery)

                    Case "\Reports\rpt_GJ_Inventory.rpt"

                        ' to change the text inside the crystal report's textbox
                        Dim crtxtSite, crtxtLocation As TextObject
                        crtxtSite = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtSite"), TextObject)
                        crtxtLocation = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtLocation"), TextObject)

                        ' Unlike rptInventory, this calls getLocationName even when gLocationID is
                        ' 0.
                        crtxtSite.Text = clsGeneralMethods.getSiteName(gSiteID)
                        crtxtLocation.Text = clsGeneralMethods.getLocationName(gLocationID)

                        dsTemp = New vwReportInventoryDataSet

                        Dim adpInventory As New vwReportInventoryDataAdapter

                        dsTemp.Tables(0).DefaultView.RowFilter = "InventoryInStockQty > 10"
                        dsTemp.Tables(0).Copy()

                        adpInventory.Fill(dsTemp, gSiteID, gLocationID)


                    Case "\Reports\rptInventoryItem.rpt"
                        Dim strItemNumber As String

                        ' to change the text inside the crystal report's textbox
                        Dim crtxtSite, crtxtLocation As TextObject
                        crtxtSite = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtSite"), TextObject)
                        crtxtLocation = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtLocation"), TextObject)

                        strSiteName = clsGeneralMethods.getSiteName(gSiteID)

                        ' location is not mandatory
                        If (gLocationID > 0) Then
                            strLocationName = clsGeneralMethods.getLocationName(gLocationID)
                        End If

                        crtxtSite.Text = strSiteName
                        ' When gLocationID is 0 or less, the location text and the name passed to
                        ' GetDataSetItemReport stay "".
                        crtxtLocation.Text = strLocationName

                        strItemNumber = gItemNo
                        dsTemp = clsDbiInventory.GetDataSetItemReport(strItemNumber, strSiteName, strLocationName)

                    Case "\Reports\rpt_GJ_InventoryItem.rpt"

                        ' to change the text inside the crystal report's textbox
                        Dim crtxtSite, crtxtLocation As TextObject
                        crtxtSite = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtSite"), TextObject)
                        crtxtLocation = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtLocation"), TextObject)

                        crtxtSite.Text = clsGeneralMethods.getSiteName(gSiteID)
                        crtxtLocation.Text = clsGeneralMethods.getLocationName(gLocationID)

                        ' The inner joins to iPallet and iLot leave out tracking rows that have no
                        ' pallet or lot. Site and location must match their IDs exactly, and
                        ' inactive items are excluded.
                        Dim strSQL As String = "SELECT iItem.ItemNo, iItem.ItemDescription, iItem.ItemIsInactive, iLocation.LocationName, iSite.SiteName, iInventoryItemTracking.SerialNumber, iPallet.PalletDescription, iLot.LotDescription FROM iInventory INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID INNER JOIN iSite ON iLocation.SiteID = iSite.SiteID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iInventoryItemTracking ON iInventory.InventoryID = iInventoryItemTracking.InventoryID INNER JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID INNER JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID " & _
                                            "WHERE(iItem.ItemIsInactive = 0) AND (iSite.SiteID = " & gSiteID & ") AND (iLocation.LocationID = " & gLocationID & ")"

                        dsTemp = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, strSQL, Nothing)

                    Case "\Reports\rptInventoryCheckOut.rpt"

                        If (ApplicationVariables.g_blnCheckOutDate) Then
                            ' g_blnCheckOutDate decides whether the range applies to the check-out
                            ' date or the due date. Only rows not yet returned are listed.
                            strFilter = "(iInventoryCheckOut.InventoryCheckOutDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102))"
                        Else
                            strFilter = "(iInventoryCheckOut.InventoryCheckOutDueDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102))"
                        End If

                        ' Each condition added to strFilter must be paired with the parameter
                        ' added under the same test below. Otherwise the SQL refers to an
                        ' undeclared @JobNo or @Name.
                        If Not String.IsNullOrEmpty(g_strJobNumber) Then
                            strFilter = strFilter & " AND (iInventoryCheckOut.InventoryCheckOutJobNo LIKE @JobNo)"
                        End If

                        If Not String.IsNullOrEmpty(g_strName) Then
                            strFilter = strFilter & " AND (iInventoryCheckOut.InventoryCheckOutFirstName LIKE @Name)"
                        End If

                        Dim sqlCheckOut As String = "SELECT iItem.ItemNo, iItem.ItemDescription, iInventoryCheckOut.InventoryCheckOutDate, iInventoryCheckOut.InventoryCheckOutSiteName, iInventoryCheckOut.InventoryCheckOutLocationName, iInventoryCheckOut.InventoryCheckOutFirstName, iInventoryCheckOut.InventoryCheckOutLastName, iInventoryCheckOut.InventoryCheckOutJobNo, iInventoryCheckOut.InventoryCheckOutQuantity, iInventoryCheckOut.InventoryCheckOutIsReturn, iInventoryCheckOut.InventoryCheckOutReturnDate, iInventoryCheckOut.InventoryCheckOutIsRemain, iInventoryCheckOut.InventoryCheckOutNote, iInventoryCheckOut.InventoryCheckOutDueDate, iInventoryCheckOut.InventoryCheckOutUserName, iInventoryItemTracking.SerialNumber FROM iInventoryCheckOut INNER JOIN iInventoryItemTracking ON iInventoryCheckOut.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID WHERE (iInventoryCheckOut.InventoryCheckOutIsReturn = 0) AND " & strFilter

                        dsTemp = New DataSet

                        Using conCheckOut As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            conCheckOut.Open()
                            Dim cmdCheckOut As New SqlClient.SqlCommand(sqlCheckOut, conCheckOut)

                            ' add parameters
                            With cmdCheckOut.Parameters
                                If Not String.IsNullOrEmpty(g_strJobNumber) Then
                                    ' No wildcards are added here, so LIKE matches the whole value
                                    ' unless the user types % or _ themselves. The name is tested
                                    ' against the first name only.
                                    .AddWithValue("@JobNo", g_strJobNumber)
                                End If
                                If Not String.IsNullOrEmpty(g_strName) Then
                                    .AddWithValue("@Name", g_strName)
                                End If
                            End With

                            Dim daCheckOut As New SqlClient.SqlDataAdapter(cmdCheckOut)
                            daCheckOut.Fill(dsTemp)
                            conCheckOut.Close()
                        End Using

                    Case "\Reports\rptInventoryCheckIn.rpt"
                        ' With neither filter set, strFilter stays Nothing, which & treats as "",
                        ' so only the date range applies. Both filters are tested against
                        ' InventoryCheckInFrom.
                        If Not String.IsNullOrEmpty(g_strJobNumber) Then
                            strFilter = " AND (iInventoryCheckIn.InventoryCheckInFrom LIKE @JobNo)"
                        End If

                        If Not String.IsNullOrEmpty(g_strName) Then
                            strFilter = " AND (iInventoryCheckIn.InventoryCheckInFrom LIKE @Name)"
                        End If

                        ' The LEFT join keeps check-ins that have no job, and JobNo is NULL for
                        ' them.
                        Dim sqlCheckIn As String = "SELECT iInventoryCheckIn.InventoryCheckInDate, iInventoryCheckIn.InventoryCheckInNote, iInventoryCheckIn.InventoryCheckInQuantity, iInventoryCheckIn.InventoryCheckInUsername, iInventoryCheckIn.JobID, iInventoryCheckIn.InventoryCheckInFrom, iJob.JobNo, iJob.JobDescription, iItem.ItemNo, iItem.ItemDescription " & _
                                                    "FROM iInventoryCheckIn INNER JOIN iInventoryItemTracking ON iInventoryCheckIn.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID INNER JOIN " & _
                                                                          "iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID LEFT OUTER JOIN " & _
                                                                          "iJob ON iInventoryCheckIn.JobID = iJob.JobID " & _
                                                    "WHERE (iInventoryCheckIn.InventoryCheckInDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) " & strFilter

                        dsTemp = New DataSet

                        Using conCheckIn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            conCheckIn.Open()
                            Dim cmdCheckIn As New SqlClient.SqlCommand(sqlCheckIn, conCheckIn)

                            ' add parameters
                            With cmdCheckIn.Parameters
                                If Not String.IsNullOrEmpty(g_strJobNumber) Then
                                    ' Only a leading "%" is added, so this is a suffix match: "12"
                                    ' matches "A12" and "12" but not "120".
                                    .AddWithValue("@JobNo", "%" & g_strJobNumber)
                                End If
                                If Not String.IsNullOrEmpty(g_strName) Then
                                    .AddWithValue("@Name", "%" & g_strName & "%")
                                End If
                            End With

                            Dim daCheckIn As New SqlClient.SqlDataAdapter(cmdCheckIn)
                            daCheckIn.Fill(dsTemp)
                            conCheckIn.Close()
                        End Using

                    Case "\Reports\rptJobItems.rpt"
                        ' A gContactID of 0 means every employee. Any other value limits the
                        ' report to that contact's jobs.
                        If (gContactID = 0) Then
                            Dim sqlJobItems As String = "SELECT xContacts.ContactID, xContacts.ContactFirstName, xContacts.ContactLastName, iJob.JobNo, " & _
                                                            "iJob.JobDescription, iJob.JobStartDate, iItem.ItemNo, iItem.ItemDescription, iJobItem.JobItemQty " & _
                                                            "FROM iJobItem INNER JOIN iJob ON iJobItem.JobID = iJob.JobID INNER JOIN xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID " & _
                                                            "WHERE (iJob.JobStartDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102))"

                            dsTemp = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, sqlJobItems, Nothing)
                        Else
                            Dim sqlJobItems As String = "SELECT xContacts.ContactID, xContacts.ContactFirstName, xContacts.ContactLastName, iJob.JobNo, " & _
                                                            "iJob.JobDescription, iJob.JobStartDate, iItem.ItemNo, iItem.ItemDescription, iJobItem.JobItemQty " & _
                                                            "FROM iJobItem INNER JOIN iJob ON iJobItem.JobID = iJob.JobID INNER JOIN xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID " & _
                                                            "WHERE (iJob.JobStartDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) AND (xContacts.ContactID = " & gContactID & ")"

                            dsTemp = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, sqlJobItems, Nothing)

                        End If

                    Case "\Reports\rpt_GJ_JobItems.rpt"
                        ' This is the same rule as rptJobItems: a gContactID of 0 lists every
                        ' employee.
                        If (gContactID = 0) Then
                            Dim sqlJobItems As String = "SELECT xContacts.ContactID, xContacts.ContactFirstName, xContacts.ContactLastName, iJob.JobNo, " & _
                                                            "iJob.JobDescription, iJob.JobStartDate, iItem.ItemNo, iItem.ItemDescription, iJobItem.JobItemQty " & _
                                                            "FROM iJobItem INNER JOIN iJob ON iJobItem.JobID = iJob.JobID INNER JOIN xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID " & _
                                                            "WHERE (iJob.JobStartDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102))"

                            dsTemp = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, sqlJobItems, Nothing)
                        Else
                            Dim sqlJobItems As String = "SELECT xContacts.ContactID, xContacts.ContactFirstName, xContacts.ContactLastName, iJob.JobNo, " & _
                                                            "iJob.JobDescription, iJob.JobStartDate, iItem.ItemNo, iItem.ItemDescription, iJobItem.JobItemQty " & _
                                                            "FROM iJobItem INNER JOIN iJob ON iJobItem.JobID = iJob.JobID INNER JOIN xContacts ON iJob.iEmployeeContactContactID = xContacts.ContactID INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID " & _
                                                            "WHERE (iJob.JobStartDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) AND (xContacts.ContactID = " & gContactID & ")"

                            dsTemp = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, sqlJobItems, Nothing)

                        End If

                    Case "\Reports\rptInventoryRemoveJob.rpt"

                        ' update first name and last name
                        Dim strSQL As String = "UPDATE iInventoryRemove SET InventoryRemoveFirstName = InventoryRemoveJobNo WHERE (InventoryRemoveFirstName = N'') AND (InventoryRemoveJobNo <> N'') OR (InventoryRemoveFirstName IS NULL) AND (InventoryRemoveJobNo <> N'')"

                        Using conUpdate As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            conUpdate.Open()
                            Using cmdUpdate As New SqlClient.SqlCommand(strSQL, conUpdate)
                                cmdUpdate.ExecuteNonQuery()
                            End Using
                            conUpdate.Close()
                        End Using

                        Dim sqlInventoryRemove As String = "SELECT iInventoryRemove.InventoryRemoveDate, iInventoryRemove.InventoryRemoveUserName, iInventoryRemove.InventoryRemoveQuantity, iInventoryRemove.InventoryRemoveFirstName, iInventoryRemove.InventoryRemoveLastName, iInventoryItemTracking.SerialNumber, " & _
                                        "iInventoryRemove.InventoryRemoveNote, iItem.ItemNo, iItem.ItemDescription, iLot.LotDescription, iPallet.PalletDescription " & _
                                        "FROM iInventoryRemove INNER JOIN iInventoryItemTracking ON iInventoryRemove.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN " & _
                                        "iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID INNER JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID " & _
                                        "WHERE (iInventoryRemove.InventoryRemoveDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) AND (iInventoryRemove.InventoryRemoveUserName LIKE @InventoryRemoveUserName) AND (iItem.ItemNo LIKE @ItemNo) AND (iInventoryRemove.InventoryRemoveFirstName LIKE @InventoryRemoveFirstName) AND (iInventoryItemTracking.SerialNumber LIKE @SerialNumber)ORDER BY iInventoryRemove.InventoryRemoveDate"

                        dsTemp = New DataSet

                        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            ' Open the connections:
                            sqlConn.Open()
                            Dim sqlCmd As New SqlClient.SqlCommand(sqlInventoryRemove, sqlConn)

                            ' add parameters
                            With sqlCmd.Parameters
                                ' The .Value assignment replaces the value given to AddWithValue,
                                ' so every filter reaching SQL is a prefix match. "ab" becomes
                                ' "ab%" and matches "abc" but not "xab". An empty filter becomes
                                ' "%", which matches any non-null value. Rows with NULL in a
                                ' filtered column are dropped even when that filter was left
                                ' blank.
                                .AddWithValue("@InventoryRemoveUserName", gContact & "%").Value = gContact & "%"
                                .AddWithValue("@ItemNo", gItemNo & "%").Value = gItemNo & "%"
                                .AddWithValue("@InventoryRemoveFirstName", "%" & g_strRemoveName & "%").Value = g_strRemoveName & "%"
                                .AddWithValue("@SerialNumber", "%" & g_strSerialNumber & "%").Value = g_strSerialNumber & "%"
                            End With

                            ' Perform the SQL:
                            Dim data As New SqlClient.SqlDataAdapter(sqlCmd)
                            data.Fill(dsTemp, "iInventoryReceive")
                            sqlConn.Close()
                        End Using

                    Case "\Reports\rptInventoryRemove.rpt"
                        Dim sqlInventoryRemove As String = "SELECT iInventoryRemove.InventoryRemoveDate, iInventoryRemove.InventoryRemoveUserName, iInventoryRemove.InventoryRemoveQuantity, iInventoryRemove.InventoryRemoveFirstName, iInventoryRemove.InventoryRemoveLastName, iInventoryItemTracking.SerialNumber, iInventoryRemove.InventoryRemoveNote, iItem.ItemNo, iItem.ItemDescription, iLot.LotDescription, iPallet.PalletDescription " & _
                                                "FROM iInventoryRemove INNER JOIN iInventoryItemTracking ON iInventoryRemove.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID INNER JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID " & _
                                                "WHERE (iInventoryRemove.InventoryRemoveDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) AND (iInventoryRemove.InventoryRemoveUserName LIKE @InventoryRemoveUserName) AND (iItem.ItemNo LIKE @ItemNo) AND (iInventoryRemove.InventoryRemoveFirstName LIKE @InventoryRemoveFirstName) AND (iInventoryItemTracking.SerialNumber LIKE @SerialNumber)ORDER BY iInventoryRemove.InventoryRemoveDate"

                        dsTemp = New DataSet

                        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            ' Open the connections:
                            sqlConn.Open()
                            Dim sqlCmd As New SqlClient.SqlCommand(sqlInventoryRemove, sqlConn)

                            ' add parameters
                            With sqlCmd.Parameters
                                ' As in rptInventoryRemoveJob, only the .Value strings reach SQL,
                                ' so user name, item number, first name and serial are all prefix
                                ' matches.
                                .AddWithValue("@InventoryRemoveUserName", gContact & "%").Value = gContact & "%"
                                .AddWithValue("@ItemNo", gItemNo & "%").Value = gItemNo & "%"
                                .AddWithValue("@InventoryRemoveFirstName", "%" & g_strRemoveName & "%").Value = g_strRemoveName & "%"
                                .AddWithValue("@SerialNumber", "%" & g_strSerialNumber & "%").Value = g_strSerialNumber & "%"
                            End With

                            ' Perform the SQL:
                            Dim data As New SqlClient.SqlDataAdapter(sqlCmd)
                            data.Fill(dsTemp, "iInventoryReceive")
                            sqlConn.Close()
                        End Using

                    Case "\Reports\rptInventoryReceive.rpt"

                        Dim sqlInventoryReceive As String = "SELECT iInventoryReceive.InventoryReceiveDate, iInventoryReceive.InventoryReceiveUserName, iInventoryReceive.InventoryReceiveQuantity, iInventoryReceive.InventoryReceivePONumber, iInventoryReceive.InventoryReceiveSupplier, iInventoryReceive.InventoryReceiveCustomer, iInventoryReceive.InventoryReceiveNote, iInventoryItemTracking.SerialNumber, " & _
                                                    "iInventoryItemTracking.Quantity, iItem.ItemNo, iItem.ItemDescription, iLocation.LocationName, iSite.SiteName " & _
                                                    "FROM iInventoryReceive INNER JOIN iInventoryItemTracking ON iInventoryReceive.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID INNER JOIN iSite ON iLocation.SiteID = iSite.SiteID " & _
                                                    "WHERE (iInventoryReceive.InventoryReceiveDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) AND (iInventoryReceive.InventoryReceiveUserName LIKE @InventoryReceiveUserName) AND (iItem.ItemNo LIKE @ItemNo) AND (iInventoryReceive.InventoryReceivePONumber LIKE @InventoryReceivePONumber) AND (iInventoryItemTracking.SerialNumber LIKE @SerialNumber)"

                        dsTemp = New DataSet

                        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            ' Open the connections:
                            sqlConn.Open()
                            Dim sqlCmd As New SqlClient.SqlCommand(sqlInventoryReceive, sqlConn)

                            ' add parameters
                            With sqlCmd.Parameters
                                ' The PO number and serial are prefix matches too, because the
                                ' .Value strings without a leading "%" replace the AddWithValue
                                ' values.
                                .AddWithValue("@InventoryReceiveUserName", gContact & "%").Value = gContact & "%"
                                .AddWithValue("@ItemNo", gItemNo & "%").Value = gItemNo & "%"
                                .AddWithValue("@InventoryReceivePONumber", "%" & gPoNumber & "%").Value = gPoNumber & "%"
                                .AddWithValue("@SerialNumber", "%" & g_strSerialNumber & "%").Value = g_strSerialNumber & "%"
                            End With

                            ' Perform the SQL:
                            Dim data As New SqlClient.SqlDataAdapter(sqlCmd)
                            data.Fill(dsTemp, "iInventoryReceive")
                            sqlConn.Close()
                        End Using

                    Case "\Reports\rpt_GJ_InventoryReceive.rpt"

                        Dim sqlInventoryReceive As String = "SELECT iInventoryReceive.InventoryReceiveDate, iInventoryReceive.InventoryReceiveUserName, iInventoryReceive.InventoryReceiveQuantity, iInventoryReceive.InventoryReceivePONumber, iInventoryReceive.InventoryReceiveSupplier, iInventoryReceive.InventoryReceiveCustomer, iInventoryReceive.InventoryReceiveNote, iInventoryItemTracking.SerialNumber, " & _
                                                    "iInventoryItemTracking.Quantity, iItem.ItemNo, iItem.ItemDescription, iLocation.LocationName, iSite.SiteName " & _
                                                    "FROM iInventoryReceive INNER JOIN iInventoryItemTracking ON iInventoryReceive.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID INNER JOIN iSite ON iLocation.SiteID = iSite.SiteID " & _
                                                    "WHERE (iInventoryReceive.InventoryReceiveDate BETWEEN CONVERT(DATETIME, '" & Format(gFromDate, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(gToDate, "yyyy-MM-dd") & " 23:59:59', 102)) AND (iInventoryReceive.InventoryReceiveUserName LIKE @InventoryReceiveUserName)"

                        dsTemp = New DataSet

                        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                            ' Open the connections:
                            sqlConn.Open()
                            Dim sqlCmd As New SqlClient.SqlCommand(sqlInventoryReceive, sqlConn)

                            ' add parameters
                            With sqlCmd.Parameters
                                ' Only the user-name prefix filters this report, alongside the
                                ' date range.
                                .AddWithValue("@InventoryReceiveUserName", ApplicationVariables.gContact & "%")
                            End With

                            ' Perform the SQL:
                            Dim data As New SqlClient.SqlDataAdapter(sqlCmd)
                            data.Fill(dsTemp)
                            sqlConn.Close()
                        End Using

                    Case "\Reports\rptPickList.rpt"
                        dsTemp = New vwSaleOrderItemBySaleOrderIDDataSet
                        Dim adpSaleOrderItem As New vwSaleOrderItemBySaleOrderIDDataAdapter
                        adpSaleOrderItem.Fill(dsTemp, gSaleOrderID)

                    Case "\Reports\rptAssetType.rpt"
                        ' Failures in this Case are logged, not shown. dsTemp may then still be
                        ' Nothing, so the binding below raises "Report Error" instead.
                        Try
                            dsTemp = New vwReportAssetTypesDataSet
                            Dim adpReportAssetType As New vwReportAssetTypesDataAdapter
                            adpReportAssetType.Fill(dsTemp, gSupplierString)

                            Dim crtxtSupplier As TextObject
                            crtxtSupplier = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtSupplier"), TextObject)
                            crtxtSupplier.Text = gSupplierString

                            dsTemp.Tables(0).TableName = "eaAsset"
                            dsTemp.DataSetName = "vwReportAssetTypes"

                            ' gSupplierString is cleared only when every step above succeeded.
                            ' After a failure it keeps its value for the next report.
                            gSupplierString = ""

                        Catch ex As Exception
                            clsDbxLoggingError.Insert(Now, ex.Message, "frmReportsViewer_Load \Reports\rptAssetType.rpt", g_strMachine)
                        End Try


                    Case "\Reports\rptCheckOutCompany.rpt"
                        Try
                            Dim strCompanyName As String = gCompanyString
                            Dim crtxtCompanyName As TextObject
                            crtxtCompanyName = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtCompany"), TextObject)
                            crtxtCompanyName.Text = strCompanyName
                            ' gCompanyString is not cleared here, unlike in rptCustomers, so it
                            ' carries into the next report.
                            dsTemp = clsDatabaseFunctions.ReportCheckOutCustomer(strCompanyName)

                        Catch ex As Exception
                            clsDbxLoggingError.Insert(Now, ex.Message, "frmReportsViewer_Load \Reports\rptCheckOutCompany.rpt", g_strMachine)
                        End Try

                    Case "\Reports\rptCheckOutEmployee.rpt"
                        Try
                            Dim strEmployee As String = gEmployeeString
                            Dim crtxtEmployeeName As TextObject
                            crtxtEmployeeName = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtEmployeeName"), TextObject)
                            crtxtEmployeeName.Text = strEmployee
                            dsTemp = clsDatabaseFunctions.ReportCheckOutEmployee(clsDatabaseFunctions.ContactGetCode(gEmployeeID))
                            ' gEmployeeID is reset to its type's default after use, while
                            ' gEmployeeString is left as it was.
                            gEmployeeID = Nothing

                        Catch ex As Exception
                            clsDbxLoggingError.Insert(Now, ex.Message, "frmReportsViewer_Load \Reports\rptCheckOutEmployee.rpt", g_strMachine)
                        End Try


                    Case "\Reports\rptCustomers.rpt"
                        Try
                            dsTemp = New vwReportCustomersDataSet
                            Dim adpReportCustomers As New vwReportCustomersDataAdapter
                            adpReportCustomers.Fill(dsTemp, gCompanyString)

                            dsTemp.Tables(0).TableName = "xAddresses"
                            dsTemp.DataSetName = "vwReportCustomers"

                            ' This is cleared only after a successful fill. After a failure the
                            ' name carries into the next report.
                            gCompanyString = ""

                        Catch ex As Exception
                            clsDbxLoggingError.Insert(Now, ex.Message, "frmReportsViewer_Load \Reports\rptCustomers.rpt", g_strMachine)
                        End Try

                    Case "\Reports\rptEmployee.rpt"
                        Try
                            dsTemp = New vwReportsEmployeeDataSet
                            Dim adpReportEmployee As New vwReportsEmployeeDataAdapter

                            Dim crtxtDepartment As TextObject
                            crtxtDepartment = DirectCast(crReportDocument.ReportDefinition.ReportObjects("txtDepartment"), TextObject)
                            ' The department text and the Fill filter come from the same
                            ' gDeptCode, which is not cleared afterwards.
                            crtxtDepartment.Text = gDeptCode

                            adpReportEmployee.Fill(dsTemp, gDeptCode)

                            dsTemp.Tables(0).TableName = "xContacts"
                            dsTemp.DataSetName = "vwReportEmployee"

                        Catch ex As Exception
                            clsDbxLoggingError.Insert(Now, ex.Message, "frmReportsViewer_Load \Reports\rptEmployee.rpt", g_strMachine)
                        End Try

                End Select

                'load the logo
                Try
                    ' Any failure here is swallowed, so a template without a subreport still
                    ' opens. The logo rows go to the first subreport only.
                    crReportDocument.Subreports(0).SetDataSource(m_dsLogo.Tables(0))
                Catch ex1 As Exception
                End Try


                'reportdocument setdatasource
                .SetDataSource(dsTemp.Tables(0))

                CrystalReportViewer1.ReportSource = crReportDocument
                CrystalReportViewer1.Refresh()

            End With
        Catch ex As Exception
            ' Every error raised in Load ends here as a message. The form stays open with an empty
            ' viewer.
            MessageBox.Show("Report Error :" & ex.Message)
        Finally
            ' These filters are cleared after every open, whether it succeeded or failed. The job,
            ' name, serial, date, site, location and ID globals are not cleared here, and they
            ' carry into the next report.
            gItemNo = ""
            gCategory = ""
            gCategoryNo = ""
            gType = ""
            gItemAltNo = ""
            gDescription = ""
            gInactive = ""

            ' For the delivery docket, dsTemp is m_dsItems, the dataset the caller passed in, and
            ' it is disposed here as well.
            If dsTemp IsNot Nothing Then
                dsTemp.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' This appends only when the log file already exists and never creates it.
    ''' </summary>
    Private Sub Logging(ByVal strMessage As String)
        Dim strLogFile As String = "c:\log.txt"
        If File.Exists(strLogFile) Then
            Using writer As New StreamWriter(strLogFile, True)
                writer.WriteLine(strMessage)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' This builds the pick list for gJobID with one row per row of GetTaskItemPickListDataset.
    ''' Each row makes two further database calls, GetQuantity and GetLocations. The job number,
    ''' description and note repeat on every row. Keep the column names and types in step with the
    ''' template bound to this table.
    ''' </summary>
    Private Function FormatDatasetForReport() As DataSet

        Dim dsResults As New DataSet
        Dim dsTaskItems As DataSet
        Dim dtPicking As DataTable

        Dim colItemNo As DataColumn
        Dim colItemDes As DataColumn
        Dim colLocation As DataColumn
        Dim colSerial As DataColumn
        Dim colRequireQty As DataColumn
        Dim colPickedQty As DataColumn
        Dim colJobNumber As DataColumn
        Dim colJobDes As DataColumn
        Dim colNote As DataColumn

        Dim newRow As DataRow
        Dim dsLocation As DataSet
        Dim strJobNo, strJobDes, strNote As String

        Dim intQty As Integer
        Dim strReportItemNumber As String

        strJobNo = clsDbiJob.GetNumber(gJobID)
        strJobDes = clsDbiJob.GetDescription(gJobID)
        strNote = clsDbiRequestPicking.GetNote(gJobID, 1)


        dsTaskItems = clsDbilnkTaskItems.GetTaskItemPickListDataset(gJobID, True)

        dtPicking = New DataTable

        colItemNo = New DataColumn("ItemNo", Type.GetType("System.String"))
        colItemDes = New DataColumn("ItemDescription", Type.GetType("System.String"))
        colLocation = New DataColumn("Location", Type.GetType("System.String"))
        colSerial = New DataColumn("Serial", Type.GetType("System.String"))
        colRequireQty = New DataColumn("RequireQty", Type.GetType("System.Int32"))
        colPickedQty = New DataColumn("PickedQty", Type.GetType("System.Int32"))
        colJobNumber = New DataColumn("JobNumber", Type.GetType("System.String"))
        colJobDes = New DataColumn("JobDescription", Type.GetType("System.String"))
        colNote = New DataColumn("Note", Type.GetType("System.String"))

        dtPicking.Columns.Add(colItemNo)
        dtPicking.Columns.Add(colItemDes)
        dtPicking.Columns.Add(colLocation)
        dtPicking.Columns.Add(colSerial)
        dtPicking.Columns.Add(colRequireQty)
        dtPicking.Columns.Add(colPickedQty)
        dtPicking.Columns.Add(colJobNumber)
        dtPicking.Columns.Add(colJobDes)
        dtPicking.Columns.Add(colNote)

        For i = 0 To dsTaskItems.Tables(0).Rows.Count - 1

            ' get picked quantity
            clsDbiJobItem.GetQuantity(ApplicationVariables.gJobID, dsTaskItems.Tables(0).Rows(i).Item("ItemID"), intQty)

            newRow = dtPicking.NewRow
            newRow("ItemNo") = dsTaskItems.Tables(0).Rows(i).Item("ItemNo")
            newRow("ItemDescription") = dsTaskItems.Tables(0).Rows(i).Item("ItemDescription")

            strReportItemNumber = dsTaskItems.Tables(0).Rows(i).Item("ItemNo")

            dsLocation = clsDbiInventory.GetLocations(strReportItemNumber)

            ' The location shows "No Location Found" for 0 rows, the single location's name for 1
            ' row, and "Multiple Locations" for 2 or more.
            If (dsLocation.Tables(0).Rows.Count = 0) Then
                newRow("Location") = "No Location Found"
            ElseIf (dsLocation.Tables(0).Rows.Count = 1) Then
                newRow("Location") = dsLocation.Tables(0).Rows(0).Item("LocationName")
            ElseIf (dsLocation.Tables(0).Rows.Count > 1) Then
                newRow("Location") = "Multiple Locations"
            End If

            newRow("Serial") = dsTaskItems.Tables(0).Rows(i).Item("ItemTrackedBySerialNumber")
            newRow("RequireQty") = dsTaskItems.Tables(0).Rows(i).Item("lnkTaskItemsQuantity")
            newRow("PickedQty") = intQty
            newRow("JobNumber") = strJobNo
            newRow("JobDescription") = strJobDes
            newRow("Note") = strNote

            dtPicking.Rows.Add(newRow)
        Next

        dsResults.Tables.Add(dtPicking)

        Return dsResults

    End Function


    ''' <summary>
    ''' This has the same layout as FormatDatasetForReport, but its rows come from
    ''' g_guidRequestPickingKey and the job texts from gJobID. The note is taken per row into
    ''' PickingNote, and the picked quantity comes from the source row, not from a lookup.
    ''' </summary>
    Private Function FormatDatasetForRequestReport() As DataSet

        Dim dsResults As New DataSet
        Dim dsSourceData As DataSet
        Dim dtPicking As DataTable

        Dim colItemNo As DataColumn
        Dim colItemDes As DataColumn
        Dim colLocation As DataColumn
        Dim colSerial As DataColumn
        Dim colRequireQty As DataColumn
        Dim colPickedQty As DataColumn
        Dim colJobNumber As DataColumn
        Dim colJobDes As DataColumn
        Dim colPickingNote As DataColumn

        Dim newRow As DataRow
        Dim dsLocation As DataSet
        Dim strJobNo, strJobDes As String

        Dim strReportItemNumber As String

        strJobNo = clsDbiJob.GetNumber(ApplicationVariables.gJobID)
        strJobDes = clsDbiJob.GetDescription(ApplicationVariables.gJobID)

        dsSourceData = clsDbiRequestPicking.GetRequestReportDataSet(g_guidRequestPickingKey)

        dtPicking = New DataTable

        colItemNo = New DataColumn("ItemNo", Type.GetType("System.String"))
        colItemDes = New DataColumn("ItemDescription", Type.GetType("System.String"))
        colLocation = New DataColumn("Location", Type.GetType("System.String"))
        colSerial = New DataColumn("Serial", Type.GetType("System.String"))
        colRequireQty = New DataColumn("RequireQty", Type.GetType("System.Int32"))
        colPickedQty = New DataColumn("PickedQty", Type.GetType("System.Int32"))
        colJobNumber = New DataColumn("JobNumber", Type.GetType("System.String"))
        colJobDes = New DataColumn("JobDescription", Type.GetType("System.String"))
        colPickingNote = New DataColumn("PickingNote", Type.GetType("System.String"))

        dtPicking.Columns.Add(colItemNo)
        dtPicking.Columns.Add(colItemDes)
        dtPicking.Columns.Add(colLocation)
        dtPicking.Columns.Add(colSerial)
        dtPicking.Columns.Add(colRequireQty)
        dtPicking.Columns.Add(colPickedQty)
        dtPicking.Columns.Add(colJobNumber)
        dtPicking.Columns.Add(colJobDes)
        dtPicking.Columns.Add(colPickingNote)

        For i = 0 To dsSourceData.Tables(0).Rows.Count - 1
            newRow = dtPicking.NewRow
            newRow("ItemNo") = dsSourceData.Tables(0).Rows(i).Item("ItemNo")
            newRow("ItemDescription") = dsSourceData.Tables(0).Rows(i).Item("ItemDescription")
            newRow("PickingNote") = dsSourceData.Tables(0).Rows(i).Item("RequestPickingNote")

            strReportItemNumber = dsSourceData.Tables(0).Rows(i).Item("ItemNo")

            dsLocation = clsDbiInventory.GetLocations(strReportItemNumber)

            ' This uses the same location summary as the job pick list: none, one name, or
            ' "Multiple Locations".
            If (dsLocation.Tables(0).Rows.Count = 0) Then
                newRow("Location") = "No Location Found"
            ElseIf (dsLocation.Tables(0).Rows.Count = 1) Then
                newRow("Location") = dsLocation.Tables(0).Rows(0).Item("LocationName")
            ElseIf (dsLocation.Tables(0).Rows.Count > 1) Then
                newRow("Location") = "Multiple Locations"
            End If

            newRow("Serial") = dsSourceData.Tables(0).Rows(i).Item("ItemTrackedBySerialNumber")
            newRow("RequireQty") = dsSourceData.Tables(0).Rows(i).Item("RequestPickingQuantity")
            newRow("PickedQty") = dsSourceData.Tables(0).Rows(i).Item("RequestPickingQtyPicked")
            newRow("JobNumber") = strJobNo
            newRow("JobDescription") = strJobDes
            dtPicking.Rows.Add(newRow)
        Next

        dsResults.Tables.Add(dtPicking)

        Return dsResults

    End Function


    ''' <summary>
    ''' This lists each open job and item pair whose active task quantity exceeds the quantity
    ''' already on the job's items. AllocatedQty is the shortfall: 10 requested and 4 held gives 6,
    ''' while 4 requested and 4 held gives no row. InventoryInStockQty is always 0. Both quantity
    ''' columns are String typed.
    ''' </summary>
    Private Function GetDatasetItemAllocation() As DataSet


        Dim dsTaskItems As DataSet

        Dim colItemNo As DataColumn
        Dim colItemDes As DataColumn
        Dim colInStock As DataColumn
        Dim colAllocate As DataColumn
        Dim colJobNo As DataColumn
        Dim colJobDes As DataColumn

        Dim newRow As DataRow
        Dim dsAllocation As DataSet

        Dim intTotalAllocation, intRequestAllocation As Integer
        Dim lngItemID, lngJobID As Long
        Dim lngItemIDTemp As Long = 0
        Dim lngJobIDTemp As Long = 0

        Dim sqlSelect As String

        dsAllocation = New DataSet

        Dim dtAllocate As DataTable
        dtAllocate = New DataTable

        colItemNo = New DataColumn("ItemNo", Type.GetType("System.String"))
        colItemDes = New DataColumn("ItemDescription", Type.GetType("System.String"))
        colInStock = New DataColumn("InventoryInStockQty", Type.GetType("System.String"))
        colAllocate = New DataColumn("AllocatedQty", Type.GetType("System.String"))
        colJobNo = New DataColumn("JobNo", Type.GetType("System.String"))
        colJobDes = New DataColumn("JobDescription", Type.GetType("System.String"))

        dtAllocate.Columns.Add(colItemNo)
        dtAllocate.Columns.Add(colItemDes)
        dtAllocate.Columns.Add(colInStock)
        dtAllocate.Columns.Add(colAllocate)
        dtAllocate.Columns.Add(colJobNo)
        dtAllocate.Columns.Add(colJobDes)

        sqlSelect = "SELECT iTask.JobID, ilnkTaskItems.ItemID, ilnkTaskItems.lnkTaskItemsQuantity, iJob.JobNo, iJob.JobDescription, iItem.ItemNo, iItem.ItemDescription " & _
                                                "FROM ilnkTaskItems INNER JOIN iTask ON ilnkTaskItems.TaskID = iTask.iTaskID INNER JOIN iJob ON iTask.JobID = iJob.JobID INNER JOIN iItem ON ilnkTaskItems.ItemID = iItem.ItemID " & _
                                                "WHERE(ilnkTaskItems.lnkTaskItemsIsActive = 1) And (iJob.JobIsInactive = 0) And (iJob.JobIsComplete = 0) And (iItem.ItemIsInactive = 0) AND (iJob.JobNo LIKE @JobNo) AND (iJob.JobDescription LIKE @JobDescription) AND (iItem.ItemNo LIKE @ItemNo) AND (iItem.ItemDescription LIKE @ItemDescription) " & _
                                                "ORDER BY iTask.JobID, ilnkTaskItems.ItemID"

        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

            ' Open the connections:
            sqlConn.Open()
            Dim sqlCmd As New SqlClient.SqlCommand(sqlSelect, sqlConn)

            ' add parameters
            With sqlCmd.Parameters
                .AddWithValue("@JobNo", ApplicationVariables.g_strJobNumber).Value = "%" & ApplicationVariables.g_strJobNumber & "%"
                .AddWithValue("@JobDescription", ApplicationVariables.g_strJobDescription).Value = "%" & ApplicationVariables.g_strJobDescription & "%"
                .AddWithValue("@ItemNo", ApplicationVariables.g_strItemNumber).Value = "%" & ApplicationVariables.g_strItemNumber & "%"
                .AddWithValue("@ItemDescription", ApplicationVariables.g_strItemDescription).Value = "%" & ApplicationVariables.g_strItemDescription & "%"

            End With

            Dim dsTransactions As New DataSet
            Dim daTimeSheet As New SqlClient.SqlDataAdapter(sqlCmd)

            daTimeSheet.Fill(dsTransactions, "tTransactions")
            sqlConn.Close()
            dsTaskItems = dsTransactions

        End Using

        For i = 0 To dsTaskItems.Tables(0).Rows.Count - 1

            lngJobID = dsTaskItems.Tables(0).Rows(i).Item("JobID")
            lngItemID = dsTaskItems.Tables(0).Rows(i).Item("ItemID")

            ' The ORDER BY on JobID and ItemID keeps repeated pairs adjacent, so comparing with
            ' the previous pair is enough to skip them. The previous-pair values start at 0, so a
            ' first pair with both IDs 0 would be skipped.
            If ((lngJobID = lngJobIDTemp) And (lngItemID = lngItemIDTemp)) Then
                Continue For
            End If

            lngJobIDTemp = lngJobID
            lngItemIDTemp = lngItemID

            ' This re-sums all active task lines of the pair across every task of the job, so the
            ' row quantities read by the query above are not used.
            intRequestAllocation = GetRequestQuantity(lngJobID, lngItemID)

            intTotalAllocation = 0

            ' SUM returns NULL when the job has no item rows for the item, and the total then
            ' stays 0. Only open, active jobs count.
            sqlSelect = "SELECT SUM(iJobItem.JobItemQty) AS Expr1 " & _
                        "FROM iJob INNER JOIN " & _
                              "iJobItem ON iJob.JobID = iJobItem.JobID " & _
                        "WHERE (iJob.JobID = @JobID) AND (iJobItem.ItemID = @ItemID) AND (iJob.JobIsComplete = 0) AND (iJob.JobIsInactive = 0)"

            Dim sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

            Try
                Dim sqlCmd As New SqlClient.SqlCommand(sqlSelect, sqlConn)
                sqlConn.Open()

                ' add parameters
                With sqlCmd.Parameters
                    .AddWithValue("@JobID", lngJobID).Value = lngJobID
                    .AddWithValue("@ItemID", lngItemID).Value = lngItemID
                End With

                Dim dReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader()
                While dReader.Read()
                    If Not dReader.Item(0) Is DBNull.Value Then
                        intTotalAllocation += dReader.Item(0)
                    End If
                End While

                dReader.Close()
                sqlConn.Close()

            Finally
                If sqlConn IsNot Nothing Then
                    sqlConn.Dispose()
                End If
            End Try

            If intTotalAllocation < intRequestAllocation Then
                newRow = dtAllocate.NewRow
                newRow("ItemNo") = dsTaskItems.Tables(0).Rows(i).Item("ItemNo")
                newRow("ItemDescription") = dsTaskItems.Tables(0).Rows(i).Item("ItemDescription")
                newRow("InventoryInStockQty") = 0
                newRow("AllocatedQty") = intRequestAllocation - intTotalAllocation
                newRow("JobNo") = dsTaskItems.Tables(0).Rows(i).Item("JobNo")
                newRow("JobDescription") = dsTaskItems.Tables(0).Rows(i).Item("JobDescription")
                dtAllocate.Rows.Add(newRow)
            End If
        Next

        dsAllocation.Tables.Add(dtAllocate)
        Return dsAllocation

    End Function


    Private Function GetDatasetItemAllocation_1() As DataSet

        Dim dsItem As DataSet

        Dim colItemNo As DataColumn
        Dim colItemDes As DataColumn
        Dim colInStock As DataColumn
        Dim colAllocate As DataColumn
        Dim colJobNo As DataColumn
        Dim colJobDes As DataColumn

        Dim newRow As DataRow
        Dim dsAllocation As DataSet
        Dim intAllocateQty As Integer
        Dim lngItemID As Long
        Dim sqlSelect As String
        Dim intPickedQty As Integer

        sqlSelect = "SELECT iItem.ItemID " & _
                    "FROM iItem INNER JOIN ilnkTaskItems ON iItem.ItemID = ilnkTaskItems.ItemID INNER JOIN iTask ON ilnkTaskItems.TaskID = iTask.iTaskID INNER JOIN iJob ON iTask.JobID = iJob.JobID " & _
                    "WHERE(iJob.JobIsComplete = 0) And (iJob.JobIsInactive = 0) " & _
                    "GROUP BY iItem.ItemID " & _
                    "ORDER BY iItem.ItemID"

        Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

            ' Open the connections:
            sqlConn.Open()
            Dim sqlCmd As New SqlClient.SqlCommand(sqlSelect, sqlConn)

            Dim dsTransactions As New DataSet
            Dim daTimeSheet As New SqlClient.SqlDataAdapter(sqlCmd)

            daTimeSheet.Fill(dsTransactions, "iItem")
            sqlConn.Close()
            dsItem = dsTransactions

        End Using

        dsAllocation = New DataSet
        Dim dtAllocate As DataTable
        dtAllocate = New DataTable

        colItemNo = New DataColumn("ItemNo", Type.GetType("System.String"))
        colItemDes = New DataColumn("ItemDescription", Type.GetType("System.String"))
        colInStock = New DataColumn("InventoryInStockQty", Type.GetType("System.String"))
        colAllocate = New DataColumn("AllocatedQty", Type.GetType("System.String"))
        colJobNo = New DataColumn("JobNo", Type.GetType("System.String"))
        colJobDes = New DataColumn("JobDescription", Type.GetType("System.String"))

        dtAllocate.Columns.Add(colItemNo)
        dtAllocate.Columns.Add(colItemDes)
        dtAllocate.Columns.Add(colInStock)
        dtAllocate.Columns.Add(colAllocate)
        dtAllocate.Columns.Add(colJobNo)
        dtAllocate.Columns.Add(colJobDes)

        Try
            For i = 0 To dsItem.Tables(0).Rows.Count - 1

                lngItemID = dsItem.Tables(0).Rows(i).Item("ItemID")

                If lngItemID = 976 Then
                    Debug.Write("")
                End If

                intPickedQty = GetPickedQuantity(lngItemID)

                If intAllocateQty > intPickedQty Then

                    sqlSelect = "SELECT iItem.ItemNo, iItem.ItemDescription, iInventory.InventoryInStockQty, iInventory.InventoryMinStockQty AS AllocatedQty, iJob.JobNo, iJob.JobDescription " & _
                                "FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iJobItem ON iItem.ItemID = iJobItem.ItemID INNER JOIN iJob ON iJobItem.JobID = iJob.JobID " & _
                                "WHERE (iItem.ItemID = @ItemID) AND (iInventory.InventoryIsActive = 1)"

                    Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                        Dim sqlCmd As New SqlClient.SqlCommand(sqlSelect, sqlConn)
                        sqlConn.Open()

                        ' add parameters
                        With sqlCmd.Parameters
                            .AddWithValue("@ItemID", lngItemID).Value = lngItemID
                        End With

                        Dim dReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader()
                        While dReader.Read()
                            newRow = dtAllocate.NewRow
                            newRow("ItemNo") = dReader("ItemNo")
                            newRow("ItemDescription") = dReader("ItemDescription")
                            newRow("InventoryInStockQty") = dReader("InventoryInStockQty")
                            newRow("AllocatedQty") = intAllocateQty
                            newRow("JobNo") = dReader("JobNo")
                            newRow("JobDescription") = dReader("JobDescription")
                            dtAllocate.Rows.Add(newRow)
                        End While

                        dReader.Close()
                        sqlConn.Close()

                    End Using

                End If
            Next

            dsAllocation.Tables.Add(dtAllocate)

        Catch ex As Exception

        End Try

        Return dsAllocation

    End Function


    ''' <summary>
    ''' This sums JobItemQty for the item across every job, whatever the job's status. It returns 0
    ''' when there are no rows. The sum is narrowed to Integer, so a total above Integer.MaxValue
    ''' throws.
    ''' </summary>
    Private Function GetPickedQuantity(ByVal lngItemID As Long) As Integer

        Dim strSQL As String
        Dim intQty As Integer = 0

        strSQL = "SELECT SUM(JobItemQty) AS Expr1 " & _
                   "FROM iJobItem " & _
                   "WHERE(ItemID = @ItemID)"

        Dim sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

        Try
            Dim sqlCmd As New SqlClient.SqlCommand(strSQL, sqlConn)
            sqlConn.Open()

            ' add parameters
            With sqlCmd.Parameters
                .AddWithValue("@ItemID", lngItemID).Value = lngItemID
            End With

            Dim dReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader()
            While dReader.Read()
                If Not dReader(0) Is DBNull.Value Then
                    intQty = dReader(0)
                End If
            End While

            dReader.Close()
            sqlConn.Close()

        Finally
            If sqlConn IsNot Nothing Then
                sqlConn.Dispose()
            End If
        End Try

        Return intQty

    End Function

    ''' <summary>
    ''' This sums active task-item quantities for one job and item, and returns 0 when there are
    ''' none. Job completion and inactivity are not checked here.
    ''' </summary>
    Private Function GetRequestQuantity(ByVal lngJobID As Long, ByVal lngItemID As Long) As Integer

        Dim strSQL As String
        Dim intQty As Integer = 0

        strSQL = "SELECT SUM(ilnkTaskItems.lnkTaskItemsQuantity) AS Expr1 " & _
                 "FROM ilnkTaskItems INNER JOIN " & _
                    "iTask ON ilnkTaskItems.TaskID = iTask.iTaskID " & _
                 "WHERE (ilnkTaskItems.lnkTaskItemsIsActive = 1) AND (iTask.JobID = @JobID) AND (ilnkTaskItems.ItemID = @ItemID)"

        Dim sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

        Try
            Dim sqlCmd As New SqlClient.SqlCommand(strSQL, sqlConn)
            sqlConn.Open()

            ' add parameters
            With sqlCmd.Parameters
                .AddWithValue("@JobID", lngJobID).Value = lngJobID
                .AddWithValue("@ItemID", lngItemID).Value = lngItemID
            End With

            Dim dReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader()
            While dReader.Read()
                If Not dReader(0) Is DBNull.Value Then
                    intQty = dReader(0)
                End If
            End While

            dReader.Close()
            sqlConn.Close()

        Finally
            If sqlConn IsNot Nothing Then
                sqlConn.Dispose()
            End If
        End Try

        Return intQty

    End Function


    ''' <summary>
    ''' The function is declared without As, so it returns Object holding an Integer. The first sum
    ''' covers the given job only, while the second covers that item on every open job. Quantities
    ''' of 0 or less are skipped, and the result never goes below 0. For example, 5+3 requested
    ''' against 2+1 held gives 5. Any error is swallowed and 0 is returned.
    ''' </summary>
    Private Function GetItemAllocation(ByVal lngItemID As Long, ByVal lngJobID As Long)

        Dim decAllocate, decJobItem As Integer
        Dim decAllocateQty As Integer

        Try

            Dim sqlSelect As String

            sqlSelect = "SELECT ilnkTaskItems.lnkTaskItemsQuantity " & _
                    "FROM iJob INNER JOIN iTask ON iJob.JobID = iTask.JobID INNER JOIN ilnkTaskItems ON iTask.iTaskID = ilnkTaskItems.TaskID " & _
                    "WHERE (iJob.JobIsInactive = 0) AND (iJob.JobIsComplete = 0) AND (ilnkTaskItems.lnkTaskItemsIsActive = 1) AND (ilnkTaskItems.ItemID = @ItemID) AND (iTask.JobID = @JobID)"

            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                Dim sqlCmd As New SqlClient.SqlCommand(sqlSelect, sqlConn)
                sqlConn.Open()

                ' add parameters
                With sqlCmd.Parameters
                    .AddWithValue("@JobID", lngJobID).Value = lngJobID
                    .AddWithValue("@ItemID", lngItemID).Value = lngItemID
                End With

                Dim dReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader()
                While dReader.Read()
                    If dReader.Item("lnkTaskItemsQuantity") > 0 Then
                        decAllocate += dReader.Item("lnkTaskItemsQuantity")
                    End If
                End While

                dReader.Close()
                sqlConn.Close()

            End Using

            sqlSelect = "SELECT iJobItem.JobItemQty FROM iJobItem INNER JOIN iJob ON iJobItem.JobID = iJob.JobID " & _
                        "WHERE (iJobItem.ItemID = @ItemID) AND (iJob.JobIsInactive = 0) AND (iJob.JobIsComplete = 0)"

            Using sqlConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                Dim sqlCmd As New SqlClient.SqlCommand(sqlSelect, sqlConn)
                sqlConn.Open()
                ' add parameters
                With sqlCmd.Parameters
                    .AddWithValue("@ItemID", lngItemID).Value = lngItemID
                End With

                Dim dReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader()
                While dReader.Read()
                    If dReader.Item("JobItemQty") > 0 Then
                        decJobItem += dReader.Item("JobItemQty")
                    End If
                End While

                dReader.Close()
                sqlConn.Close()
            End Using

            decAllocateQty = decAllocate - decJobItem
            If decAllocateQty < 0 Then
                decAllocateQty = 0
            End If

        Catch ex As Exception

        End Try

        Return decAllocateQty
    End Function

    ''' <summary>
    ''' This turns a minute count into "h:mm" text for the recertification columns.
    ''' </summary>
    Private Function ConvertMinutesToHoursMinutes(ByVal decMinutes As Decimal) As String

        Dim decHrs, decMins As Integer
        Dim decTotalTime As String

        ' \ on a Decimal works on the value rounded to a whole number, and the FormatNumber
        ' strings are converted back to Integer. Whole minutes map as 135 to "2:15" and 65 to
        ' "1:05". Minutes are padded to two digits and hours are not, so 600 gives "10:00".
        decHrs = FormatNumber(decMinutes \ 60, 0)

        decMins = FormatNumber(decMinutes - decHrs * 60, 2)

        decTotalTime = decHrs & ":" & Microsoft.VisualBasic.Right("00" & decMins, 2)

        Return decTotalTime

    End Function

End Class
