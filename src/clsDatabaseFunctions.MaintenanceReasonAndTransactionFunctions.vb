' Reads and writes maintenance schedules, reasons, transaction types, mobile assets and
' discrepancy statuses, mostly through pairs of typed datasets and adapters, plus one raw SQL
' query for transaction types. Writes share one pattern: create a transaction object, add or fill
' a row, call Update on the adapter, call Commit, and return True, or False if anything throws.
' Lookups return the dataset they built and either log errors with clsDbxLoggingError.Insert or
' show a message box captioned with g_strMachine. CompareDateMaintenance reads a schedule row and
' uses SetDayToStartOfMonth and GetDaysOfWeekToAdd to work out a due date, which it then compares
' with the current time.
Option Explicit On

Imports Microsoft.VisualBasic.DateAndTime
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports System.Math
Imports System.Drawing.Printing
Imports CyrofenInventory

Partial Public Class clsDatabaseFunctions

#Region "Maintenance"
    ''' <summary>
    ''' Returns the MaintenanceOccursID of the maintenance record that MaintenanceGetDataset loads
    ''' for the ID. If several rows come back, the last one wins, and 0 is returned when there are
    ''' none.
    ''' </summary>
    Public Shared Function getOccursID(ByVal intMaintenanceID As Long) As Long
        Dim ds As DataSet
        Dim lngOccursID As Long = 0
        Try
            ds = MaintenanceGetDataset(intMaintenanceID)
            For Each dr As DataRow In ds.Tables(0).Rows
                ' The column value is converted to Long implicitly, so a DBNull here throws and
                ' the method returns whatever value was set before.
                lngOccursID = dr("MaintenanceOccursID")
            Next
        Catch ex As Exception
            MessageBox.Show("Error getOccursID ", g_strMachine)
        Finally
            ' The dataset is disposed whether or not the loop succeeded.
            ds.Dispose()
        End Try
        Return lngOccursID
    End Function

    ''' <summary>
    ''' True when MaintenanceGetDataset returns at least one row for the ID. If the lookup throws,
    ''' the message is shown and the initial True is returned.
    ''' </summary>
    Public Shared Function checkMaintenanceExits(ByVal intMaintenanceID As Long) As Boolean
        Dim booExists As Boolean = True
        Try
            Dim ds As DataSet = MaintenanceGetDataset(intMaintenanceID)
            If ds.Tables(0).Rows.Count > 0 Then booExists = True Else booExists = False

        Catch ex As Exception
            MessageBox.Show("Error checkMaintenanceExits ", g_strMachine)
        End Try
        Return booExists
    End Function

    ''' <summary>
    ''' Steps back one day at a time until the day is 1, keeping the time of day. A date already
    ''' on the 1st comes back unchanged. Example: 17 May gives 1 May, and 1 May gives 1 May.
    ''' </summary>
    Public Shared Function SetDayToStartOfMonth(ByVal dateCurrentDate As DateTime) As DateTime
        Dim dateNewDate As New DateTime
        dateNewDate = dateCurrentDate
        Dim lngDay As Long = dateNewDate.Day
        Try
            ' The loop runs Day minus 1 times, so a date on the 31st takes 30 steps back.
            Do While lngDay > 1
                dateNewDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, dateNewDate)
                lngDay = dateNewDate.Day
            Loop
        Catch ex As Exception
            MessageBox.Show("Error SetDayToStartOfMonth ", g_strMachine)
        End Try
        Return dateNewDate
    End Function

    ''' <summary>
    ''' Moves forward one day at a time and stops on the month's last day. Example: 10 Jan gives 31
    ''' Jan, 10 Apr gives 30 Apr, and 10 Feb 2024 gives 29 Feb. The time of day is kept.
    ''' </summary>
    Public Shared Function SetDayToEndOfMonth(ByVal dateCurrentDate As DateTime) As DateTime
        Dim dateNewDate As New DateTime
        dateNewDate = dateCurrentDate
        Dim lngDay As Long = dateNewDate.Day
        Try
            ' A date already on day 31 is the last day of its month, so the loop body never runs
            ' for it.
            Do While lngDay < 31
                ' The value 31 is set here only to leave the loop once the last day is reached.
                If lngDay >= Date.DaysInMonth(dateNewDate.Year, dateNewDate.Month) Then
                    lngDay = 31
                Else
                    dateNewDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, dateNewDate)
                    lngDay = dateNewDate.Day
                End If
            Loop
        Catch ex As Exception
            MessageBox.Show("Error SetDayToEndOfMonth ", g_strMachine)
        End Try
        Return dateNewDate
    End Function

    ''' <summary>
    ''' Works out the due date of one maintenance record from the vwMaintenance view and returns 1
    ''' if that date is now or earlier, else 0. MaintenanceOccursTabSelected picks the rule: 0 is a
    ''' fixed date, 1 weekly, 2 monthly with two variants, and 3 yearly. Any other value leaves
    ''' dateMaintenance at its default, DateTime.MinValue, which compares as past and gives 1.
    ''' </summary>
    Public Shared Function CompareDateMaintenance(ByVal intMaintenanceID As Long) As Long
        Dim lngBool As Long = 0

        Dim adaptMaintenance As vwMaintenanceDataAdapter
        Dim dateMaintenance As DateTime
        Try
            Dim dsVariable As New vwMaintenanceDataSet
            adaptMaintenance = New vwMaintenanceDataAdapter
            adaptMaintenance.Fill(dsVariable, intMaintenanceID)
            ' Rows(0) needs the view to return a row. An empty result throws, and the catch
            ' returns 0.
            If dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursTabSelected") = 0 Then
                ' For tab 0 the description column holds the date itself and is converted to
                ' DateTime implicitly, so it must contain text that parses as a date.
                dateMaintenance = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursDescription")
            ElseIf dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursTabSelected") = 1 Then
                Dim lngDaysToAdd As Long = 0
                Dim lngDayOfTheWeek As Long
                Dim lngNoOfWeeks As Long
                Dim dateWeek As DateTime
                lngDayOfTheWeek = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursDayOfTheWeek")
                lngNoOfWeeks = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursNoOfWeeks")
                ' Weekly rule: the start date moves forward by the stored number of weeks, then by
                ' the day offset that GetDaysOfWeekToAdd gives for the current and wanted weekday.
                dateWeek = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, lngNoOfWeeks, dsVariable.Tables(0).Rows(0).Item("MaintenanceStartDate"))
                lngDaysToAdd = GetDaysOfWeekToAdd(dateWeek.DayOfWeek, lngDayOfTheWeek)
                ' DateAdd with the Weekday interval adds plain calendar days, the same as the Day
                ' interval, so weekends are counted.
                dateWeek = DateAdd(Microsoft.VisualBasic.DateInterval.Weekday, lngDaysToAdd, dateWeek)
                dateMaintenance = dateWeek
            ElseIf dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursTabSelected") = 2 Then
                If dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursUseMonthMethod1") = True Then
                    Dim lngNoOfDays As Long
                    Dim lngNoOfMonths As Long
                    Dim dateMonth As DateTime
                    ' Monthly by day number: the start date plus N months, back to the 1st, then
                    ' forward to day N. Example: a start of 10 Jan with 2 months and day 15 gives
                    ' 15 Mar.
                    lngNoOfDays = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursNoOfDays")
                    lngNoOfMonths = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursNoOfMonths")
                    dateMonth = DateAdd(Microsoft.VisualBasic.DateInterval.Month, lngNoOfMonths, dsVariable.Tables(0).Rows(0).Item("MaintenanceStartDate"))
                    dateMonth = SetDayToStartOfMonth(dateMonth)
                    ' The offset is NoOfDays minus 1 because the 1st is already day one. A day
                    ' number larger than the month spills into the next month; for example, day 31
                    ' in April gives the 1st of May.
                    dateMaintenance = DateAdd(Microsoft.VisualBasic.DateInterval.Day, lngNoOfDays - 1, dateMonth)
                Else
                    Dim lngNoOfWeeks As Long
                    Dim lngNoOfMonths As Long
                    Dim lngDayOfTheWeek As Long
                    Dim dateMonth As DateTime
                    Dim lngDaysToAdd As Long = 0
                    ' In this variant the MaintenanceOccursNoOfDays column is read as a count of
                    ' weeks, not days.
                    lngNoOfWeeks = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursNoOfDays")
                    lngNoOfMonths = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursNoOfMonths")
                    lngDayOfTheWeek = dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursDayOfTheWeek")
                    ' Start date plus N months, moved back to the 1st, then forward by the offset
                    ' that GetDaysOfWeekToAdd returns for the wanted weekday.
                    dateMonth = DateAdd(Microsoft.VisualBasic.DateInterval.Month, lngNoOfMonths, dsVariable.Tables(0).Rows(0).Item("MaintenanceStartDate"))
                    dateMonth = SetDayToStartOfMonth(dateMonth)
                    lngDaysToAdd = GetDaysOfWeekToAdd(dateMonth.DayOfWeek, lngDayOfTheWeek)
                    dateMonth = DateAdd(Microsoft.VisualBasic.DateInterval.Day, lngDaysToAdd, dateMonth)
                    ' The week count is added only when it is positive. Zero or a negative count
                    ' leaves the weekday date found from the 1st unchanged.
                    If lngNoOfWeeks > 0 Then
                        dateMaintenance = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, lngNoOfWeeks, dateMonth)
                    Else
                        dateMaintenance = dateMonth
                    End If

                End If
            ElseIf dsVariable.Tables(0).Rows(0).Item("MaintenanceOccursTabSelected") = 3 Then
                Dim dateYear As DateTime
                ' Yearly rule: always one year after the start date, whatever the other columns
                ' hold. A start on 29 February becomes 28 February, because DateAdd clamps to the
                ' last valid day.
                dateYear = DateAdd(DateInterval.Year, 1, dsVariable.Tables(0).Rows(0).Item("MaintenanceStartDate"))
                dateMaintenance = dateYear
            End If

            ' Compare returns zero or less when the due date is at or before the current moment,
            ' so a date equal to Now counts as due.
            If Date.Compare(dateMaintenance, DateTime.Now) <= 0 Then
                lngBool = 1
            Else
                lngBool = 0
            End If
        Catch ex As Exception
            MessageBox.Show("Error SetDayToEndOfMonth ", g_strMachine)
            ' Any failure, such as a missing row or a column that will not convert, reports the
            ' record as not due.
            lngBool = 0
        End Try
        Return lngBool
    End Function

    ''' <summary>
    ''' Fills a typed eaMaintenance dataset for one maintenance ID. If Fill throws, the error is
    ''' logged and the new, unfilled dataset is still returned. getOccursID and
    ''' checkMaintenanceExits both read from it.
    ''' </summary>
    Public Shared Function MaintenanceGetDataset(ByVal intMaintenanceID As Long) As DataSet
        Dim dsListing As DataSet
        Try
            dsListing = New eaMaintenanceDataSet
            Dim adaptListing As New eaMaintenanceDataAdapter
            adaptListing.Fill(dsListing, intMaintenanceID)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return dsListing
    End Function

    ''' <summary>
    ''' Adds one new maintenance row and saves it, returning True only if both Update and Commit
    ''' complete.
    ''' </summary>
    Public Shared Function MaintenanceInsert(ByVal intOccursID As Long, _
                                          ByVal strInstructions As String, _
                                          ByVal intAssignedToID As Long, _
                                          ByVal dateStartDate As DateTime, _
                                          ByVal dateWarrantyEnds As DateTime, _
                                          ByVal dateWarrantyBegins As DateTime, _
                                          ByVal strWarrantyProvider As String, _
                                          ByVal boolIsActive As Boolean) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaMaintenanceDataSet

        Dim Adapt As New eaMaintenanceDataAdapter

        Try
            ' The typed row takes its values in column order, not parameter order: start date
            ' comes before the assigned-to ID, and warranty end comes before warranty start. Any
            ' new argument must follow the row's column order.
            ds.eaMaintenance.AddeaMaintenanceRow(intOccursID, _
                                                 strInstructions, _
                                                 dateStartDate, _
                                                 intAssignedToID, _
                                                 dateWarrantyEnds, _
                                                 dateWarrantyBegins, _
                                                 strWarrantyProvider, _
                                                 boolIsActive)

            ' The added row is written as an insert here. The commit below runs only if this call
            ' does not throw.
            Adapt.Update(ds)

            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function

    ''' <summary>
    ''' Loads the row for the ID and overwrites every editable column with the given values before
    ''' saving. If the ID matches no row, Item(0) throws, the error is logged and False is returned.
    ''' </summary>
    Public Shared Function MaintenanceUpdate(ByVal intMaintenanceID As Long, _
                                              ByVal intOccursID As Long, _
                                              ByVal strInstructions As String, _
                                              ByVal intAssignedToID As Long, _
                                              ByVal dateStartDate As DateTime, _
                                              ByVal dateWarrantyEnds As DateTime, _
                                              ByVal dateWarrantyBegins As DateTime, _
                                              ByVal strWarrantyProvider As String, _
                                              ByVal boolIsActive As Boolean) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaMaintenanceDataSet
        Dim Adapt As New eaMaintenanceDataAdapter
        Try
            Adapt.Fill(ds, intMaintenanceID)
            ds.eaMaintenance.Item(0).MaintenanceOccursID = intOccursID
            ds.eaMaintenance.Item(0).MaintenanceInstructions = strInstructions
            ds.eaMaintenance.Item(0).MaintenanceAssignedToID = intAssignedToID
            ds.eaMaintenance.Item(0).MaintenanceStartDate = dateStartDate
            ds.eaMaintenance.Item(0).MaintenanceWarrantyBegins = dateWarrantyBegins
            ds.eaMaintenance.Item(0).MaintenanceWarrantyEnds = dateWarrantyEnds
            ds.eaMaintenance.Item(0).MaintenanceWarrantyProvider = strWarrantyProvider
            ds.eaMaintenance.Item(0).MaintenanceIsActive = boolIsActive
            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function
    ''' <summary>
    ''' Changes only the start date of a maintenance row. It also stamps the linked occurrence
    ''' record with the current time, using the occurs ID read from the row just filled.
    ''' </summary>
    Public Shared Function MaintenanceUpdateStartDate(ByVal intMaintenanceID As Long, _
                                             ByVal dateStartDate As DateTime) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaMaintenanceDataSet
        Dim Adapt As New eaMaintenanceDataAdapter
        Try
            Adapt.Fill(ds, intMaintenanceID)
            ds.eaMaintenance.Item(0).MaintenanceStartDate = dateStartDate

            ' This call runs before this row's Update. The occurrence ID comes from the stored
            ' row, not from a parameter.
            MaintenanceOccursUpdateDate(ds.eaMaintenance.Item(0).MaintenanceOccursID, Now)

            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function
#End Region

#Region "Asset Mobile"

    ''' <summary>
    ''' Adds one mobile new-asset row built from the asset number, codes, description and serial
    ''' number, then saves and commits it in the same order as the other inserts.
    ''' </summary>
    Public Shared Function AssetMobileInsert(ByVal strAssetNo As String, ByVal strAssetTypeCode As String, ByVal strSiteCode As String, ByVal strLocationCode As String, ByVal strDescription As String, ByVal strSerialNo As String, ByVal strDepartmentCode As String) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaMobileNewAssetDataSet

        Dim Adapt As New eaMobileNewAssetDataAdapter

        Try
            ds.eaMobileNewAsset.AddeaMobileNewAssetRow(strAssetNo, _
                                              strAssetTypeCode, _
                                              strSiteCode, _
                                              strLocationCode, _
                                              strDescription, _
                                              strSerialNo, _
                                              strDepartmentCode)
            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function

    ''' <summary>
    ''' Fills the vwMobileAsset view dataset for one asset number. On failure the error is logged
    ''' and the dataset is returned as it stands.
    ''' </summary>
    Public Shared Function AssetMobileGetDataset(ByVal strAssetNo As String) As DataSet
        Dim dsListing As DataSet
        Try
            dsListing = New vwMobileAssetDataSet
            Dim adaptListing As New vwMobileAssetDataAdapter
            adaptListing.Fill(dsListing, strAssetNo)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return dsListing
    End Function
#End Region

#Region "MobileNewAsset"
    ''' <summary>
    ''' Removes one mobile new-asset row by ID and returns False if the fill, the delete or the save
    ''' throws.
    ''' </summary>
    Public Shared Function MobileAssetDelete(ByVal intMobileAssetID As Long) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaMobileNewAssetDataSet
        Dim Adapt As New eaMobileNewAssetDataAdapter

        Try
            Adapt.Fill(ds, intMobileAssetID)
            ' Delete only marks the row as deleted in the dataset. The database row is removed
            ' when Update runs on the next line.
            ds.eaMobileNewAsset(0).Delete()
            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function
#End Region

#Region "Reasons"

    ''' <summary>
    ''' Fills the vwReason view dataset using the description argument as the filter. GetReasonID
    ''' calls it with an empty string and scans every row it returns.
    ''' </summary>
    Public Shared Function ReasonsGetDataset(ByVal strReasonDescription As String) As DataSet
        Dim dsListing As DataSet
        Try
            dsListing = New vwReasonDataSet
            Dim adaptListing As New vwReasonDataAdapter
            adaptListing.Fill(dsListing, strReasonDescription)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return dsListing
    End Function

    ''' <summary>
    ''' Adds a reason row with its description and reason number, in that order, then saves and
    ''' commits it.
    ''' </summary>
    Public Shared Function ReasonsInsert(ByVal strReasonDescription As String, _
    ByVal intReasonNo As Long) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaReasonDataSet

        Dim Adapt As New eaReasonDataAdapter

        Try
            ds.eaReason.AddeaReasonRow(strReasonDescription, intReasonNo)
            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function
    ''' <summary>
    ''' Loads one reason by ID and changes only its description. The reason number is left as
    ''' stored.
    ''' </summary>
    Public Shared Function ReasonsUpdate(ByVal intReasonID As Long, _
    ByVal strReasonDescription As String) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaReasonDataSet
        Dim Adapt As New eaReasonDataAdapter
        Try
            Adapt.Fill(ds, intReasonID)
            ds.eaReason.Item(0).ReasonDescription = strReasonDescription
            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function

    ''' <summary>
    ''' Returns the description of the reason with the given ID. Any failure, including an ID with
    ''' no row, returns the literal text "False" instead.
    ''' </summary>
    Public Shared Function GetReasonDescription(ByVal intReasonID As Long) As String
        Dim tx As New DeklaritTransaction
        Dim strString As String
        Dim ds As New eaReasonDataSet
        Dim Adapt As New eaReasonDataAdapter
        Try
            Adapt.Fill(ds, intReasonID)
            strString = ds.eaReason.Item(0).ReasonDescription
        Catch ex As Exception
            ' Callers can tell a failed lookup apart only by comparing the result with this text.
            strString = "False"
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return strString
    End Function

    ''' <summary>
    ''' Maps a reason number to its ReasonID by scanning the whole reason list. If two rows share
    ''' the number, the last one wins, and 0 is returned when none match.
    ''' </summary>
    Public Shared Function GetReasonID(ByVal intReasonNo As Long) As Long
        Dim lngReasonID As Long = 0
        Try
            Dim ds As DataSet = ReasonsGetDataset("")
            For Each dr As DataRow In ds.Tables(0).Rows
                ' The column value is compared as a number. A DBNull ReasonNo throws, and the
                ' method returns whatever ID was found before that row.
                If intReasonNo = dr("ReasonNo") Then
                    lngReasonID = dr("ReasonID")
                End If
            Next

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return lngReasonID
    End Function
#End Region

#Region "TransactionType"
    ''' <summary>
    ''' Queries iTransactionType directly through SQLHelper, matching on the description with LIKE.
    ''' </summary>
    Public Shared Function TransactionTypeGetDataset(ByVal strTypeDescription As String) As DataSet
        Dim strSQL As String
        Dim dsList As DataSet
        Dim arParams As SqlParameter() = Nothing
        Try
            ' For a null or empty description the literal becomes '%', which matches every row,
            ' and arParams stays Nothing.
            If String.IsNullOrEmpty(strTypeDescription) Then
                strSQL = "SELECT * FROM iTransactionType WHERE (iTransactionTypeDescription LIKE '" & strTypeDescription & "%')"
            Else
                ' The parameter is passed as given, with no wildcard appended. "Re" matches only a
                ' description equal to "Re", while "Re%" also matches "Repair".
                strSQL = "SELECT * FROM iTransactionType WHERE (iTransactionTypeDescription LIKE @TypeDescription)"
                arParams = New SqlParameter() {New SqlParameter("@TypeDescription", strTypeDescription)}
            End If
            dsList = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, strSQL, arParams)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return dsList
    End Function

    ''' <summary>
    ''' Adds a transaction type row. The typed row takes the type number first and the description
    ''' second, the reverse of the parameter order.
    ''' </summary>
    Public Shared Function TransactionTypeInsert(ByVal strTypeDescription As String, _
    ByVal strTypeNo As String) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New iTransactionTypeDataSet

        Dim Adapt As New iTransactionTypeDataAdapter

        Try
            ds.iTransactionType.AddiTransactionTypeRow(strTypeNo, strTypeDescription)
            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function

    ''' <summary>
    ''' Works on the eaTransactionTypes typed dataset, filled by ID, and changes only the
    ''' description before saving and committing.
    ''' </summary>
    Public Shared Function TransactionTypeUpdate(ByVal intTransactionTypeID As Long, _
    ByVal strTransactionTypeDescription As String) As Boolean
        Dim tx As New DeklaritTransaction
        Dim bool As Boolean
        Dim ds As New eaTransactionTypesDataSet
        Dim Adapt As New eaTransactionTypesDataAdapter
        Try
            Adapt.Fill(ds, intTransactionTypeID)
            ds.eaTransactionTypes.Item(0).TransactionTypeDescription = strTransactionTypeDescription
            Adapt.Update(ds)
            tx.Commit()
            bool = True
        Catch ex As Exception
            bool = False
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        Finally
            ds.Dispose()
            tx.Dispose()
        End Try
        Return bool
    End Function
#End Region

#Region "Transactions"
    ''' <summary>
    ''' Fills the vwTransactionAllTypes view dataset for one asset ID. Its log entries are tagged
    ''' with the method name rather than "Function".
    ''' </summary>
    Public Shared Function TransactionGetDatasetAllTypes(ByVal intAssetId As Long) As DataSet
        Dim dsTransactions As DataSet
        Try
            dsTransactions = New vwTransactionAllTypesDataSet
            Dim adaptTransactions As New vwTransactionAllTypesDataAdapter
            adaptTransactions.Fill(dsTransactions, intAssetId)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "TransactionGetDatasetAllTypes", g_strMachine)
        End Try
        Return dsTransactions

    End Function

    Public Shared Function TransactionInsert(ByVal lngTypeID As Long, _
                                    ByVal dateTransactionDate As DateTime, _
                                    ByVal intAssetID As Long, _
                                    ByVal intUserID As Long, _
                                    ByVal intReasonID As Long, _
                                    ByVal strComments As String, _
                                    ByVal intCost As Long, _
                                    ByVal intAssignedTo As Long, _
                                    ByVal strPO As String, _
                                    ByVal strInvoice As String, _
                                    ByVal strAssignedType As String, _
                                    ByVal intContactID As Long) As Boolean
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Fills the full discrepancy status list with no filter. On failure the error is logged and
    ''' the dataset is returned as it stands.
    ''' </summary>
    Public Shared Function DiscrepancyStatusGetDataset() As DataSet
        Dim dsListing As DataSet
        Try
            dsListing = New eaDiscrepancyStatusDataSet
            Dim adaptListing As New eaDiscrepancyStatusDataAdapter
            adaptListing.Fill(dsListing)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "DiscrepancyStatusGetDataset ", g_strMachine)
        End Try
        Return dsListing
    End Function

End Class
