Imports CyrofenInventory.ApplicationVariables
Imports CyrofenInventory.StringFunctions
Imports CyrofenInventory.clsGeneralMethods
Imports System.Data.SqlClient

Partial Public Class clsDatabaseFunctions


    Public Shared Function GetCheckOutEmployee(ByVal strContactCode As String) As DataSet
        Dim dsReturnDataSet As DataSet = Nothing
        ' Returns every check-out transaction (TransactionTypeNo '3') for contacts of the internal
        ' company whose ContactCode contains strContactCode. Single quotes are doubled so a quote
        ' in the search text stays inside the string literal.
        Dim strSQL As String = "SELECT dbo.eaTransaction.TransactionDate, dbo.eaTransaction.TransactionComments," & _
        "dbo.eaAsset.AssetNo, dbo.eaAssetType.AssetTypeDescription, dbo.xContacts.ContactID," & _
        "dbo.xContacts.ContactFirstName, dbo.xContacts.ContactLastName " & _
        "FROM dbo.eaTransaction INNER JOIN" & _
        " dbo.eaTransactionTypes ON dbo.eaTransaction.TransactionTypeID = dbo.eaTransactionTypes.TransactionTypeID INNER JOIN" & _
        " dbo.xContacts ON dbo.eaTransaction.ContactID = dbo.xContacts.ContactID INNER JOIN" & _
        " dbo.eaAsset ON dbo.eaTransaction.AssetID = dbo.eaAsset.AssetID INNER JOIN" & _
        " dbo.eaAssetType ON dbo.eaAsset.AssetTypeID = dbo.eaAssetType.AssetTypeID INNER JOIN" & _
        " dbo.xCompanies ON dbo.xContacts.CompanyID = dbo.xCompanies.CompanyID " & _
        "WHERE((dbo.eaTransactionTypes.TransactionTypeNo = '3') AND (dbo.xCompanies.CompanyID = " & gInternalCompanyID & ") AND (dbo.xContacts.ContactCode LIKE '%" & Replace(strContactCode, "'", "''") & "%'))"

        Try

            ' On failure a message box is shown and Nothing is returned, not an empty DataSet.
            dsReturnDataSet = clsGeneralMethods.returnSQLDataset(strSQL, "Item")


        Catch ex As Exception
            MessageBox.Show("Error Getting Item")
        End Try

        Return dsReturnDataSet
    End Function
    Public Shared Function ReportCheckOutCustomer(ByVal strCompanyName As String) As DataSet

        Dim dsReturnDataSet As DataSet
        Dim dsLargeDataSet As DataSet

        Try
            ' If either step throws, the error is logged and Nothing is returned.
            dsLargeDataSet = GetCheckOutCustomer(strCompanyName)
            dsReturnDataSet = GetNewestDateSubSet(dsLargeDataSet)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "Error ReportCheckOutCompany", g_strMachine)
        End Try

        Return dsReturnDataSet
    End Function
    Public Shared Function ReportCheckOutEmployee(ByVal strContactCode As String) As DataSet

        ' Starts as an empty DataSet, so a failure in either step still gives the caller a
        ' non-Nothing value.
        Dim dsReturnDataSet As New DataSet
        Dim dsLargeDataset As New DataSet

        Try
            dsLargeDataset = GetCheckOutEmployee(strContactCode)
            ' When GetCheckOutEmployee returned Nothing, GetNewestDateSubSet logs the error and
            ' returns its four-column table with no rows.
            dsReturnDataSet = GetNewestDateSubSet(dsLargeDataset)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "Error ReportCheckOutEmployee", g_strMachine)
        End Try

        Return dsReturnDataSet
    End Function
    ''' <summary>
    ''' Reduces the raw transaction list to one row per AssetNo, keeping each asset's newest
    ''' transaction. For example, rows A on day 1, B on day 2 and A on day 3 give A (day 3) and B
    ''' (day 2). Output rows follow the order in which each AssetNo first appears.
    ''' </summary>
    Public Shared Function GetNewestDateSubSet(ByRef dsLargeDataSet As DataSet) As DataSet

        Dim drUpdatedRow As DataRow
        Dim datCompletedMain As Date
        Dim dsReturnDataSet As New DataSet
        Dim dtReturnDataTable As New DataTable
        dtReturnDataTable.Columns.Add("AssetNo", "".GetType)
        dtReturnDataTable.Columns.Add("AssetTypeDescription", "".GetType)
        dtReturnDataTable.Columns.Add("TransactionComments", "".GetType)
        dtReturnDataTable.Columns.Add("TransactionDate", datCompletedMain.GetType)

        dsReturnDataSet.Tables.Add(dtReturnDataTable)
        Dim strAssetNo As String = ""

        Try
            For Each DR_data As DataRow In dsLargeDataSet.Tables(0).Rows
                strAssetNo = DR_data("AssetNo")


                ' Each call scans every row already added, so the cost grows with the square of
                ' the row count.
                If checkIfInDataSetAlready(dsReturnDataSet, strAssetNo) = False Then
                    drUpdatedRow = dsReturnDataSet.Tables(0).NewRow
                    drUpdatedRow = ReturnLatestRow(dsLargeDataSet, strAssetNo)
                    ' ImportRow copies only values whose column names exist in the return table,
                    ' so ContactID and the contact name columns are dropped here.
                    dsReturnDataSet.Tables(0).ImportRow(drUpdatedRow)

                End If
            Next

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "Error ReportCheckOutCompany", g_strMachine)
        End Try

        Return dsReturnDataSet
    End Function
    Public Shared Function checkIfInDataSetAlready(ByRef dsReturnDataSet As DataSet, ByVal strAssetNo As String) As Boolean

        Dim blnReturnValue As Boolean = False

        Try

            ' The loop does not stop at the first match; the result is the same either way.
            For Each DR_data As DataRow In dsReturnDataSet.Tables(0).Rows
                If strAssetNo = DR_data("AssetNo") Then
                    blnReturnValue = True
                End If
            Next

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "Error checkIfInDataSetAlready", g_strMachine)
        End Try

        Return blnReturnValue

    End Function

    Public Shared Function ReturnLatestRow(ByRef dsLargeDataSet As DataSet, ByVal strAssetNo As String) As DataRow
        Dim datCompletedMain As Date
        Dim drReturnRow As DataRow
        ' This read happens outside the Try, so an empty source table throws to the caller rather
        ' than being logged here.
        datCompletedMain = dsLargeDataSet.Tables(0).Rows(0)("TransactionDate")
        Dim lngTickerTape As Long = 0
        Dim lngLastRecorded As Long = 0
        Dim blnFound As Boolean = False

        Try
            For Each DR_Current As DataRow In dsLargeDataSet.Tables(0).Rows

                If (DR_Current("AssetNo") = strAssetNo) Then

                    ' blnFound makes the first matching row win even when its date is earlier than
                    ' the seed taken from row 0. Because the test is strictly greater, ties keep
                    ' the earliest matching row.
                    If blnFound = False OrElse DR_Current("TransactionDate") > datCompletedMain Then
                        blnFound = True
                        lngLastRecorded = lngTickerTape
                        datCompletedMain = DR_Current("TransactionDate")
                    End If
                End If
                ' Counts every row, matching or not, so lngLastRecorded is an index into the whole
                ' table.
                lngTickerTape += 1
            Next

            ' If no row matches strAssetNo, lngLastRecorded is still 0 and row 0 is returned.
            drReturnRow = dsLargeDataSet.Tables(0).Rows(lngLastRecorded)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "Error ReturnLatestRow", g_strMachine)
        End Try

        Return drReturnRow

        End Function

#Region "Mobile Move"

    Public Shared Function MobileMoveGetDataset(ByVal strAssetNo As String) As DataSet
        Dim dsReturnDataset As DataSet

        Try
            dsReturnDataset = New vwMobileMoveDataSet
            Dim daMobileMove As New vwMobileMoveDataAdapter
            ' Unlike the other mobile lists, this one is filtered to a single asset number.
            daMobileMove.Fill(dsReturnDataset, strAssetNo)


        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileMoveGetDataset ", g_strMachine)
        End Try

        Return dsReturnDataset
    End Function
    Public Shared Function MobileMoveInsert(ByVal strAssetNo As String, ByVal strSiteCode As String, ByVal strLocationCode As String) As Boolean
        Dim blnResult As Boolean
        Dim objDataTransaction As New DeklaritTransaction
        Dim dsMobileMove As New eaMobileMoveDataSet
        Dim daMobileMove As New eaMobileMoveDataAdapter

        Try
            dsMobileMove.eaMobileMove.AddeaMobileMoveRow(strAssetNo, strLocationCode, strSiteCode)

            daMobileMove.Update(dsMobileMove)

            ' Commit is reached only when Update did not throw. On failure the transaction is
            ' disposed without a commit and False is returned.
            objDataTransaction.Commit()

            blnResult = True
        Catch ex As Exception
            blnResult = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileMoveInsert ", g_strMachine)
        Finally
            ' The dataset and the transaction are disposed on both the success path and the
            ' failure path.
            dsMobileMove.Dispose()
            objDataTransaction.Dispose()
        End Try
        Return blnResult
    End Function
    Public Shared Function MobileMoveDelete(ByVal intMobileMoveID As Long) As Boolean
        Dim blnReturnValue As Boolean = True
        Dim dsMobileMove As New eaMobileMoveDataSet
        Dim daMobileMove As New eaMobileMoveDataAdapter

        Try
            daMobileMove.Fill(dsMobileMove, intMobileMoveID)
            ' When no row has the given ID, indexing row 0 throws. The error is logged and False
            ' is returned.
            dsMobileMove.eaMobileMove(0).Delete()
            ' Delete only marks the row; nothing leaves the dataset until Update sends the delete.
            daMobileMove.Update(dsMobileMove)

        Catch ex As Exception
            blnReturnValue = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileMoveDelete ", g_strMachine)
        End Try
        Return blnReturnValue
    End Function

#End Region

#Region "Mobile Dispose"
    Public Shared Function MobileDisposeInsert(ByVal strAssetNo As String, ByVal intReasonID As Long) As Boolean
        Dim blnResult As Boolean
        Dim objDataTransaction As New DeklaritTransaction
        Dim dsMobileDispose As New eaMobileDisposeDataSet
        Dim daMobileDispose As New eaMobileDisposeDataAdapter

        Try
            dsMobileDispose.eaMobileDispose.AddeaMobileDisposeRow(strAssetNo, intReasonID)

            daMobileDispose.Update(dsMobileDispose)

            ' Same order as MobileMoveInsert: the row is sent first and committed only after
            ' Update succeeds.
            objDataTransaction.Commit()

            blnResult = True
        Catch ex As Exception
            blnResult = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileDisposeInsert ", g_strMachine)
        Finally
            dsMobileDispose.Dispose()
            objDataTransaction.Dispose()
        End Try
        Return blnResult
    End Function
    Public Shared Function MobileDisposeDelete(ByVal intMobileDisposeID As Long) As Boolean
        Dim blnReturnValue As Boolean = True
        Dim dsMobileDispose As New eaMobileDisposeDataSet
        Dim daMobileDispose As New eaMobileDisposeDataAdapter

        Try
            daMobileDispose.Fill(dsMobileDispose, intMobileDisposeID)
            ' A missing ID makes this index throw, and the method returns False.
            dsMobileDispose.eaMobileDispose(0).Delete()
            daMobileDispose.Update(dsMobileDispose)

        Catch ex As Exception
            blnReturnValue = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileDisposeDelete ", g_strMachine)
        End Try
        Return blnReturnValue
    End Function
    Public Shared Function MobileDisposeGetDataset() As DataSet
        Dim dsReturnDataset As DataSet

        Try
            dsReturnDataset = New eaMobileDisposeDataSet
            Dim daMobileDispose As New eaMobileDisposeDataAdapter
            ' On a fill error the error is logged and the typed dataset is returned holding
            ' whatever was loaded.
            daMobileDispose.Fill(dsReturnDataset)


        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileDisposeGetDataset ", g_strMachine)
        End Try

        Return dsReturnDataset
    End Function
#End Region

#Region "Mobile Check Out"
    Public Shared Function MobileCheckOutInsert(ByVal strAssetNo As String, ByVal intContactId As Long, ByVal dateCheckedOutTill As Date) As Boolean
        Dim blnResult As Boolean
        Dim objDataTransaction As New DeklaritTransaction
        Dim dsMobileCheckOut As New eaMobileCheckOutDataSet
        Dim daMobileCheckOut As New eaMobileCheckOutDataAdapter

        Try
            dsMobileCheckOut.eaMobileCheckOut.AddeaMobileCheckOutRow(intContactId, strAssetNo, dateCheckedOutTill)

            daMobileCheckOut.Update(dsMobileCheckOut)

            ' Commit runs only after a successful Update; otherwise False is returned.
            objDataTransaction.Commit()

            blnResult = True
        Catch ex As Exception
            blnResult = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileCheckOutInsert ", g_strMachine)
        Finally
            dsMobileCheckOut.Dispose()
            objDataTransaction.Dispose()
        End Try
        Return blnResult
    End Function
    Public Shared Function MobileCheckOutDelete(ByVal intMobileCheckOutID As Long) As Boolean
        Dim blnReturnValue As Boolean = True
        Dim dsMobileCheckOut As New eaMobileCheckOutDataSet
        Dim daMobileCheckOut As New eaMobileCheckOutDataAdapter

        Try
            daMobileCheckOut.Fill(dsMobileCheckOut, intMobileCheckOutID)
            ' A missing ID makes this index throw, and the method returns False.
            dsMobileCheckOut.eaMobileCheckOut(0).Delete()
            daMobileCheckOut.Update(dsMobileCheckOut)

        Catch ex As Exception
            blnReturnValue = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileCheckOutDelete ", g_strMachine)
        End Try
        Return blnReturnValue
    End Function
    Public Shared Function MobileCheckOutGetDataset() As DataSet
        Dim dsReturnDataset As DataSet

        Try
            dsReturnDataset = New eaMobileCheckOutDataSet
            Dim daMobileCheckOut As New eaMobileCheckOutDataAdapter
            daMobileCheckOut.Fill(dsReturnDataset)


        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileCheckOutGetDataset ", g_strMachine)
        End Try

        Return dsReturnDataset
    End Function
#End Region

#Region "Mobile Check In"
    Public Shared Function MobileCheckInInsert(ByVal strAssetNo As String) As Boolean
        Dim blnResult As Boolean
        Dim objDataTransaction As New DeklaritTransaction
        Dim dsMobileCheckIn As New eaMobileCheckInDataSet
        Dim daMobileCheckIn As New eaMobileCheckInDataAdapter

        Try
            dsMobileCheckIn.eaMobileCheckIn.AddeaMobileCheckInRow(strAssetNo)

            daMobileCheckIn.Update(dsMobileCheckIn)

            ' Commit runs only after a successful Update; otherwise False is returned.
            objDataTransaction.Commit()

            blnResult = True
        Catch ex As Exception
            blnResult = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileCheckInInsert ", g_strMachine)
        Finally
            dsMobileCheckIn.Dispose()
            objDataTransaction.Dispose()
        End Try
        Return blnResult
    End Function
    Public Shared Function MobileCheckInDelete(ByVal intMobileCheckInID As Long) As Boolean
        Dim blnReturnValue As Boolean = True
        Dim dsMobileCheckIn As New eaMobileCheckInDataSet
        Dim daMobileCheckIn As New eaMobileCheckInDataAdapter

        Try
            daMobileCheckIn.Fill(dsMobileCheckIn, intMobileCheckInID)
            ' A missing ID makes this index throw, and the method returns False.
            dsMobileCheckIn.eaMobileCheckIn(0).Delete()
            daMobileCheckIn.Update(dsMobileCheckIn)

        Catch ex As Exception
            blnReturnValue = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileCheckInDelete ", g_strMachine)
        End Try
        Return blnReturnValue
    End Function
    Public Shared Function MobileCheckInGetDataset() As DataSet
        Dim dsReturnDataset As DataSet

        Try
            dsReturnDataset = New eaMobileCheckInDataSet
            Dim daMobileCheckIn As New eaMobileCheckInDataAdapter
            daMobileCheckIn.Fill(dsReturnDataset)


        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileCheckInGetDataset ", g_strMachine)
        End Try

        Return dsReturnDataset
    End Function
#End Region

#Region "Mobile Audit"
    Public Shared Function MobileAuditInsert(ByVal strAssetNo As String, ByVal intAuditTypeID As Long, ByVal strSiteCode As String, ByVal strLocationCode As String) As Boolean
        Dim blnResult As Boolean
        Dim objDataTransaction As New DeklaritTransaction
        Dim dsMobileAudit As New eaMobileAuditDataSet
        Dim daMobileAudit As New eaMobileAuditDataAdapter

        Try
            dsMobileAudit.eaMobileAudit.AddeaMobileAuditRow(strAssetNo, intAuditTypeID, strSiteCode, strLocationCode)

            daMobileAudit.Update(dsMobileAudit)

            ' Commit runs only after a successful Update; otherwise False is returned.
            objDataTransaction.Commit()

            blnResult = True
        Catch ex As Exception
            blnResult = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileAuditInsert ", g_strMachine)
        Finally
            dsMobileAudit.Dispose()
            objDataTransaction.Dispose()
        End Try
        Return blnResult
    End Function
    Public Shared Function MobileAuditDelete(ByVal intMobileAuditID As Long) As Boolean
        Dim blnReturnValue As Boolean = True
        Dim dsMobileAudit As New eaMobileAuditDataSet
        Dim daMobileAudit As New eaMobileAuditDataAdapter

        Try
            daMobileAudit.Fill(dsMobileAudit, intMobileAuditID)
            ' A missing ID makes this index throw, and the method returns False.
            dsMobileAudit.eaMobileAudit(0).Delete()
            daMobileAudit.Update(dsMobileAudit)

        Catch ex As Exception
            blnReturnValue = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileAuditDelete ", g_strMachine)
        End Try
        Return blnReturnValue
    End Function
    Public Shared Function MobileAuditGetDataset() As DataSet
        Dim dsReturnDataset As DataSet

        Try
            dsReturnDataset = New eaMobileAuditDataSet
            Dim daMobileAudit As New eaMobileAuditDataAdapter
            daMobileAudit.Fill(dsReturnDataset)


        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileAuditGetDataset ", g_strMachine)
        End Try

        Return dsReturnDataset
    End Function
#End Region

#Region "Mobile Maintenance"
    Public Shared Function MobileMaintenanceInsert(ByVal strAssetNo As String, ByVal strNotes As String, ByVal dateCompleted As DateTime, ByVal intConditionID As Long _
                                                   , ByVal intContactID As Long) As Boolean
        Dim blnResult As Boolean
        Dim objDataTransaction As New DeklaritTransaction
        Dim dsMobileMaintenance As New eaMobileMaintenanceDataSet
        Dim daMobileMaintenance As New eaMobileMaintenanceDataAdapter

        Try
            dsMobileMaintenance.eaMobileMaintenance.AddeaMobileMaintenanceRow(strAssetNo, strNotes, dateCompleted, intConditionID, intContactID)

            daMobileMaintenance.Update(dsMobileMaintenance)

            ' Commit runs only after a successful Update; otherwise False is returned.
            objDataTransaction.Commit()

            blnResult = True
        Catch ex As Exception
            blnResult = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileMaintenanceInsert ", g_strMachine)
        Finally
            dsMobileMaintenance.Dispose()
            objDataTransaction.Dispose()
        End Try
        Return blnResult
    End Function
    Public Shared Function MobileMaintenanceDelete(ByVal intMobileMaintenanceID As Long) As Boolean
        Dim blnReturnValue As Boolean = True
        Dim dsMobileMaintenance As New eaMobileMaintenanceDataSet
        Dim daMobileMaintenance As New eaMobileMaintenanceDataAdapter

        Try
            daMobileMaintenance.Fill(dsMobileMaintenance, intMobileMaintenanceID)
            ' A missing ID makes this index throw, and the method returns False.
            dsMobileMaintenance.eaMobileMaintenance(0).Delete()
            daMobileMaintenance.Update(dsMobileMaintenance)

        Catch ex As Exception
            blnReturnValue = False

            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileMaintenanceDelete ", g_strMachine)
        End Try
        Return blnReturnValue
    End Function
    Public Shared Function MobileMaintenanceGetDataset() As DataSet
        Dim dsReturnDataset As DataSet

        Try
            dsReturnDataset = New eaMobileMaintenanceDataSet
            Dim daMobileMaintenance As New eaMobileMaintenanceDataAdapter
            daMobileMaintenance.Fill(dsReturnDataset)


        Catch ex As Exception
            clsDbxLoggingError.Insert(Now(), ex.Message, "MobileMaintenanceGetDataset ", g_strMachine)
        End Try

        Return dsReturnDataset
    End Function
#End Region

#Region "Check actual stock levels of Inventory Items"
    Public Shared Function InventoryItemTrackingGetIDByInventoryID(ByVal lngInventoryID As Long) As Long
        Dim lngReturnID As Integer = 0
        Dim strSQL As String = "SELECT InventoryInStockQty FROM iInventory WHERE(InventoryID = " & lngInventoryID & ")"
        ' lngInventoryID is numeric, so it is concatenated without quotes.
        strSQL = "SELECT InventoryItemTrackingID FROM iInventoryItemTracking WHERE(InventoryID = " & lngInventoryID & ")"
        Try

            Using cnMain As New SqlConnection(gConnectionString)

                Dim cmdMain As New SqlCommand(strSQL, cnMain)

                cnMain.Open()
                Dim drMain As SqlDataReader = cmdMain.ExecuteReader
                ' When several tracking rows share the InventoryID, the last one read wins. When
                ' there are none, 0 is returned.
                While drMain.Read
                    lngReturnID = drMain.Item(0)
                End While

                drMain.Close()


            End Using

        Catch ex As Exception

        End Try
        ' Errors are not logged here; any failure also returns 0.
        Return lngReturnID
    End Function
#End Region

End Class
