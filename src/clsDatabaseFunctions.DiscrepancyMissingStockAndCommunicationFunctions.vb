' Data-access helpers on clsDatabaseFunctions for discrepancy statuses, discrepancies,
' missing-stock records and several lookup lists. Insert and update methods pair a typed dataset
' with its adapter inside a DeklaritTransaction: they add a row or fill one by ID, edit it, send
' it with the adapter's Update, then Commit. Failures are logged through clsDbxLoggingError with
' g_strMachine and reported as False. Read methods fill a view dataset and return it, logging on
' error. The delete-by-location and delete-by-asset methods first call the matching GetDataset
' function, then refetch and delete each listed row by its ID one at a time.
Imports System
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CyrofenInventory

Partial Public Class clsDatabaseFunctions

    ''' <summary>
    ''' Builds a new status row from the description in an empty dataset, then lets the adapter's
    ''' Update send it as an insert before Commit. True is returned only when all three steps
    ''' finish; any exception is logged and gives False. The Finally block disposes the dataset and
    ''' the transaction whether or not Commit was reached.
    ''' </summary>
    Public Shared Function DiscrepancyStatusInsert(ByVal strStausString As String) As Boolean

        Dim dctnTransactionScope As New DeklaritTransaction
        Dim eadsDiscrepancy As New eaDiscrepancyStatusDataSet
        Dim eadaDiscrepancy As New eaDiscrepancyStatusDataAdapter

        ' This starting value is overwritten on both the success and the failure path, so it never
        ' reaches the caller by itself.
        DiscrepancyStatusInsert = True

        Try

            eadsDiscrepancy.DiscrepancyStatus.AddDiscrepancyStatusRow(strStausString)
            eadaDiscrepancy.Update(eadsDiscrepancy)
            dctnTransactionScope.Commit()
            DiscrepancyStatusInsert = True

        Catch ex As Exception
            DiscrepancyStatusInsert = False
            clsDbxLoggingError.Insert(Now, ex.Message, "DiscrepancyStatusInsert ", g_strMachine)
        Finally
            eadsDiscrepancy.Dispose()
            dctnTransactionScope.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads the one status row for intStatusID, replaces its description and writes it back inside
    ''' the transaction.
    ''' </summary>
    Public Shared Function DiscrepancyStatusUpdate(ByVal intStatusID As Long, ByVal strStausString As String) As Boolean
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim eadsDiscrepancy As New eaDiscrepancyStatusDataSet
        Dim eadaDiscrepancy As New eaDiscrepancyStatusDataAdapter

        DiscrepancyStatusUpdate = True

        Try

            ' The row is read at index 0, so an ID with no row makes that access throw; the Catch
            ' then logs it and the method returns False.
            eadaDiscrepancy.Fill(eadsDiscrepancy, intStatusID)
            eadsDiscrepancy.DiscrepancyStatus(0).DiscrepancyStatusDescription = strStausString
            eadaDiscrepancy.Update(eadsDiscrepancy)

            dctnTransactionScope.Commit()
            DiscrepancyStatusUpdate = True

        Catch ex As Exception
            DiscrepancyStatusUpdate = False
            clsDbxLoggingError.Insert(Now, ex.Message, "DiscrepancyStatusUpdate ", g_strMachine)
        Finally
            eadsDiscrepancy.Dispose()
            dctnTransactionScope.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Fills the discrepancy view filtered by location, asset number and type description, all
    ''' passed straight to the adapter. The delete helpers below call this with "" for the filters
    ''' they do not use. On an error the message is logged and objDS is still returned. That may be
    ''' an empty dataset if only Fill failed, or Nothing if construction failed.
    ''' </summary>
    Public Shared Function DiscrepancyGetDataset(ByVal intLocationID As Long, ByVal strAssetNo As String, ByVal strTypeDescription As String) As DataSet
        Dim objDS As DataSet
        Try

            objDS = New vwDiscrepancyDataSet
            Dim objDA As New vwDiscrepancyDataAdapter

            objDA.Fill(objDS, intLocationID, strAssetNo, strTypeDescription)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "DiscrepancyGetDataset ", g_strMachine)
        End Try

        Return objDS

    End Function

    ''' <summary>
    ''' The new row takes location, status and asset number in that order. The adapter's Update
    ''' turns the added row into an insert before Commit.
    ''' </summary>
    Public Shared Function DiscrepancyInsert(ByVal strAssetNo As String, ByVal intLocationID As Long, ByVal intSiteId As Long, ByVal intStatusID As Long) As Boolean

        Dim dctnTransactionScope As New DeklaritTransaction
        Dim eadsDiscrepancy As New eaDiscrepancyDataSet
        Dim eadaDiscrepancy As New eaDiscrepancyDataAdapter

        DiscrepancyInsert = True

        Try

            eadsDiscrepancy.eaDiscrepancy.AddeaDiscrepancyRow(intLocationID, intStatusID, strAssetNo)
            eadaDiscrepancy.Update(eadsDiscrepancy)
            dctnTransactionScope.Commit()
            DiscrepancyInsert = True

        Catch ex As Exception
            DiscrepancyInsert = False
            clsDbxLoggingError.Insert(Now, ex.Message, "DiscrepancyInsert ", g_strMachine)
        Finally
            eadsDiscrepancy.Dispose()
            dctnTransactionScope.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Unlike DiscrepancyInsert, this method also writes SiteID onto the existing row.
    ''' </summary>
    Public Shared Function DiscrepancyUpdate(ByVal intDiscrepancyID As Long, ByVal strAssetNo As String, ByVal intLocationID As Long, ByVal intSiteId As Long, ByVal intStatusID As Long) As Boolean
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim eadsDiscrepancy As New eaDiscrepancyDataSet
        Dim eadaDiscrepancy As New eaDiscrepancyDataAdapter

        DiscrepancyUpdate = True

        Try

            ' Fill by the discrepancy ID is expected to yield exactly the row edited at index 0.
            ' An unknown ID throws on that access and the method returns False.
            eadaDiscrepancy.Fill(eadsDiscrepancy, intDiscrepancyID)
            eadsDiscrepancy.eaDiscrepancy(0).DiscrepancyAssetNo = strAssetNo
            eadsDiscrepancy.eaDiscrepancy(0).DiscrepancyStatusID = intStatusID
            eadsDiscrepancy.eaDiscrepancy(0).LocationID = intLocationID
            eadsDiscrepancy.eaDiscrepancy(0).SiteID = intSiteId
            eadaDiscrepancy.Update(eadsDiscrepancy)

            dctnTransactionScope.Commit()
            DiscrepancyUpdate = True

        Catch ex As Exception
            DiscrepancyUpdate = False
            clsDbxLoggingError.Insert(Now, ex.Message, "DiscrepancyUpdate ", g_strMachine)
        Finally
            eadsDiscrepancy.Dispose()
            dctnTransactionScope.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Two passes: DiscrepancyGetDataset lists every discrepancy at the location, with blank asset
    ''' and type filters. Then each listed DiscrepancyID is filled into the editable dataset, marked
    ''' deleted and sent by Update straight away. If a row fails part-way, the deletions already
    ''' sent stay sent and the remaining rows are skipped. The method then returns False.
    ''' </summary>
    Public Shared Function DiscrepancyDeleteByLocationID(ByVal intLocationID As Long) As Boolean
        Dim blReturn As Boolean = True
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim dsDiscrepancy As New eaDiscrepancyDataSet
        Dim daDiscrepancy As New eaDiscrepancyDataAdapter
        Dim dsRecords As DataSet

        Try
            dsRecords = clsDatabaseFunctions.DiscrepancyGetDataset(intLocationID, "", "")
            ' If DiscrepancyGetDataset returned Nothing, this line throws, and the Catch reports
            ' False without deleting anything.
            For Each drwRecord As DataRow In dsRecords.Tables(0).Rows
                ' The same dataset is reused on every pass, so index 0 is the freshly filled row
                ' only while the previously deleted row has left the table after Update.
                daDiscrepancy.Fill(dsDiscrepancy, drwRecord("DiscrepancyID"))
                dsDiscrepancy.eaDiscrepancy(0).Delete()
                daDiscrepancy.Update(dsDiscrepancy)
            Next

        Catch ex As Exception
            blReturn = False
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockDeleteByLocationID ", g_strMachine)
        Finally
            dsDiscrepancy.Dispose()
        End Try

        DiscrepancyDeleteByLocationID = blReturn
    End Function

    ''' <summary>
    ''' Same two-pass delete as DiscrepancyDeleteByLocationID, but the listing is also narrowed by
    ''' asset number. The view's filter then decides which rows at the location are removed.
    ''' </summary>
    Public Shared Function DiscrepancyDeleteByAssetNo(ByVal strAssetNo As String, ByVal intLocationID As Long) As Boolean
        Dim blReturn As Boolean = True
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim dsDiscrepancy As New eaDiscrepancyDataSet
        Dim daDiscrepancy As New eaDiscrepancyDataAdapter
        Dim dsRecords As DataSet

        Try
            dsRecords = clsDatabaseFunctions.DiscrepancyGetDataset(intLocationID, strAssetNo, "")
            For Each drwRecord As DataRow In dsRecords.Tables(0).Rows
                daDiscrepancy.Fill(dsDiscrepancy, drwRecord("DiscrepancyID"))
                dsDiscrepancy.eaDiscrepancy(0).Delete()
                daDiscrepancy.Update(dsDiscrepancy)
            Next

        Catch ex As Exception
            blReturn = False
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockDeleteByLocationID ", g_strMachine)
        Finally
            dsDiscrepancy.Dispose()
        End Try

        DiscrepancyDeleteByAssetNo = blReturn
    End Function

    ''' <summary>
    ''' Fills the missing-stock-by-location view for one location. It is the listing that both
    ''' MissingStockDeleteByLocationID and MissingStockDeleteByAssetID walk through. On error it
    ''' logs and returns whatever objDS holds.
    ''' </summary>
    Public Shared Function MissingStockGetDataset(ByVal intLocationID As Long) As DataSet
        Dim objDS As DataSet
        Try
            objDS = New vwMissingStockByLocationDataSet
            Dim objDA As New vwMissingStockByLocationDataAdapter
            objDA.Fill(objDS, intLocationID)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockGetDataset ", g_strMachine)
        End Try

        Return objDS

    End Function

    ''' <summary>
    ''' Adds a missing-stock row from asset ID and location ID, inserts it through Update and
    ''' commits. The result is set explicitly in both the Try and the Catch branch.
    ''' </summary>
    Public Shared Function MissingStockInsert(ByVal intAssetID As Long, ByVal intLocationID As Long) As Boolean
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim eadsMissingStock As New eaMissingStockDataSet
        Dim eadaMissingStock As New eaMissingStockDataAdapter

        Try
            eadsMissingStock.eaMissingStock.AddeaMissingStockRow(intAssetID, intLocationID)
            eadaMissingStock.Update(eadsMissingStock)
            dctnTransactionScope.Commit()
            MissingStockInsert = True
        Catch ex As Exception
            MissingStockInsert = False
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockInsert ", g_strMachine)
        Finally
            eadsMissingStock.Dispose()
            dctnTransactionScope.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Fills the record for intMissingStockID and overwrites its asset ID, asset number and
    ''' location before writing it back. A missing ID throws at index 0 and yields False.
    ''' </summary>
    Public Shared Function MissingStockUpdate(ByVal intMissingStockID As Long, ByVal intLocationID As Long, ByVal intAssetID As Long, ByVal strAssetNo As String) As Boolean
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim eadsMissingStock As New eaMissingStockDataSet
        Dim eadaMissingStock As New eaMissingStockDataAdapter

        Try
            eadaMissingStock.Fill(eadsMissingStock, intMissingStockID)
            eadsMissingStock.eaMissingStock(0).AssetID = intAssetID
            eadsMissingStock.eaMissingStock(0).AssetNo = strAssetNo
            eadsMissingStock.eaMissingStock(0).MissingStockLocationID = intLocationID
            eadaMissingStock.Update(eadsMissingStock)
            dctnTransactionScope.Commit()
            MissingStockUpdate = True
        Catch ex As Exception
            MissingStockUpdate = False
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockUpdate ", g_strMachine)
        Finally
            eadsMissingStock.Dispose()
            dctnTransactionScope.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Fills the single record, marks it deleted and lets Update issue the delete. blReturn starts
    ''' True and becomes False only through the Catch.
    ''' </summary>
    Public Shared Function MissingStockDelete(ByVal intMissingStockID As Long) As Boolean
        Dim blReturn As Boolean = True
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim eadsMissingStock As New eaMissingStockDataSet
        Dim eadaMissingStock As New eaMissingStockDataAdapter

        Try
            eadaMissingStock.Fill(eadsMissingStock, intMissingStockID)
            eadsMissingStock.eaMissingStock(0).Delete()
            eadaMissingStock.Update(eadsMissingStock)

        Catch ex As Exception
            blReturn = False
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockDelete ", g_strMachine)
        Finally
            eadsMissingStock.Dispose()
        End Try

        MissingStockDelete = blReturn
    End Function

    ''' <summary>
    ''' Walks every row the location view returns and deletes each by its MissingStockID, one
    ''' fill-delete-update cycle per row.
    ''' </summary>
    Public Shared Function MissingStockDeleteByLocationID(ByVal intLocationID As Long) As Boolean
        Dim blReturn As Boolean = True
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim dsMissingStock As New eaMissingStockDataSet
        Dim daMissingStock As New eaMissingStockDataAdapter
        Dim dsRecords As DataSet

        Try
            dsRecords = clsDatabaseFunctions.MissingStockGetDataset(intLocationID)
            For Each drwRecord As DataRow In dsRecords.Tables(0).Rows
                daMissingStock.Fill(dsMissingStock, drwRecord("MissingStockID"))
                dsMissingStock.eaMissingStock(0).Delete()
                daMissingStock.Update(dsMissingStock)
            Next

        Catch ex As Exception
            blReturn = False
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockDeleteByLocationID ", g_strMachine)
        Finally
            dsMissingStock.Dispose()
        End Try

        MissingStockDeleteByLocationID = blReturn
    End Function

    ''' <summary>
    ''' Same walk as MissingStockDeleteByLocationID, but rows are checked in memory and only those
    ''' whose AssetID equals intAssetID are deleted. For example, a location listing assets 5, 7 and
    ''' 5 with intAssetID 5 gives two deletes.
    ''' </summary>
    Public Shared Function MissingStockDeleteByAssetID(ByVal intAssetID As Long, ByVal intLocationID As Long) As Boolean
        Dim blReturn As Boolean = True
        Dim dctnTransactionScope As New DeklaritTransaction
        Dim dsMissingStock As New eaMissingStockDataSet
        Dim daMissingStock As New eaMissingStockDataAdapter
        Dim dsRecords As DataSet

        Try
            dsRecords = clsDatabaseFunctions.MissingStockGetDataset(intLocationID)
            For Each drwRecord As DataRow In dsRecords.Tables(0).Rows
                If drwRecord.Item("AssetID") = intAssetID Then
                    daMissingStock.Fill(dsMissingStock, drwRecord("MissingStockID"))
                    dsMissingStock.eaMissingStock(0).Delete()
                    daMissingStock.Update(dsMissingStock)
                End If
            Next

        Catch ex As Exception
            blReturn = False
            clsDbxLoggingError.Insert(Now, ex.Message, "MissingStockDeleteByAssetID ", g_strMachine)
        Finally
            dsMissingStock.Dispose()
            ' dsRecords is disposed here as well, which needs MissingStockGetDataset to have
            ' returned a dataset.
            dsRecords.Dispose()
        End Try

        MissingStockDeleteByAssetID = blReturn
    End Function

    ''' <summary>
    ''' Fills the whole communications location view with no filter. Errors from this and the other
    ''' Communication lookups are logged under the generic tag "Function".
    ''' </summary>
    Public Shared Function CommunicationGetLocations() As DataSet
        Dim objDS As DataSet

        Try
            objDS = New vwCommsLocationDataSet
            Dim objDA As New vwCommsLocationDataAdapter
            objDA.Fill(objDS)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return objDS

    End Function

    Public Shared Function CommunicationGetAssetTypes() As DataSet
        Dim objDS As DataSet
        Try
            objDS = New vwCommsAssetTypeDataSet
            Dim objDA As New vwCommsAssetTypeDataAdapter
            objDA.Fill(objDS)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return objDS
    End Function

    ''' <summary>
    ''' Fills the communications asset view filtered by the four codes, passed in site, location,
    ''' department, asset type order.
    ''' </summary>
    Public Shared Function CommunicationGetAsset(ByVal strSiteCode As String, ByVal strLocationCode As String, ByVal strDepartmentCode As String, ByVal strAssetTypeCode As String) As DataSet
        Dim objDS As DataSet
        Try
            objDS = New vwCommsAssetDataSet
            Dim objDA As New vwCommsAssetDataAdapter
            objDA.Fill(objDS, strSiteCode, strLocationCode, strDepartmentCode, strAssetTypeCode)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return objDS

    End Function

    ''' <summary>
    ''' The dataset is created before the Try, so a failed Fill still returns an empty dataset here
    ''' rather than Nothing.
    ''' </summary>
    Public Shared Function CommunicationGetContacts() As DataSet
        Dim objDS As New vwCommsContactsDataSet

        Try
            Dim objDA As New vwCommsContactsDataAdapter
            objDA.Fill(objDS)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return objDS

    End Function

    ''' <summary>
    ''' Delegates to DepartmentGetDataset; the wrapper only adds the error logging.
    ''' </summary>
    Public Shared Function CommunicationGetDepartments() As DataSet
        Dim objDS As DataSet

        Try
            objDS = DepartmentGetDataset()
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return objDS

    End Function

    Public Shared Function CommunicationGetUsers() As DataSet
        Dim objDS As DataSet

        Try
            ' Passes two empty strings and True to UsersGetDataset, so it returns whatever that
            ' call yields for those arguments.
            objDS = UsersGetDataset("", "", True)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return objDS
    End Function


    Public Shared Function CommunicationGetReason() As DataSet
        Dim objDS As DataSet
        Try
            ' Delegates to ReasonsGetDataset with an empty string and logs any exception.
            objDS = ReasonsGetDataset("")
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return objDS
    End Function

    ''' <summary>
    ''' Lists customer check-out transactions. The query joins asset, transaction, transaction type,
    ''' contact, company and asset type, and keeps rows with TransactionTypeNo 3, an assigned type
    ''' containing "Customer" and a company name containing the argument. Each row returns
    ''' transaction date, comments, asset type description and asset number.
    ''' </summary>
    Public Shared Function GetCheckOutCustomer(ByVal strCompanyName As String) As DataSet
        ' Starts as Nothing so the caller gets Nothing when the query fails.
        Dim objDS As DataSet = Nothing
        ' The company name is spliced into the SQL text. Single quotes are doubled so O'Brien
        ' becomes O''Brien inside the literal. The surrounding % wildcards mean an empty name
        ' matches every company, and % or _ typed in the name still act as wildcards.
        Dim strSQL As String = "SELECT " + _
                                    "    dbo.eaTransaction.TransactionDate, dbo.eaTransaction.TransactionComments," + _
                                            "dbo.eaAssetType.AssetTypeDescription, dbo.eaAsset.AssetNo " + _
                                                "FROM         dbo.eaAsset INNER JOIN " + _
                                                "dbo.eaTransaction ON dbo.eaAsset.AssetID = dbo.eaTransaction.AssetID INNER JOIN " + _
                                                "dbo.eaTransactionTypes ON dbo.eaTransaction.TransactionTypeID = dbo.eaTransactionTypes.TransactionTypeID INNER JOIN " + _
                                                "dbo.xContacts ON dbo.eaTransaction.ContactID = dbo.xContacts.ContactID INNER JOIN " + _
                                                "dbo.xCompanies ON dbo.xContacts.CompanyID = dbo.xCompanies.CompanyID INNER JOIN " + _
                                                "dbo.eaAssetType ON dbo.eaAsset.AssetTypeID = dbo.eaAssetType.AssetTypeID " + _
                                                "WHERE     (dbo.eaTransactionTypes.TransactionTypeNo = 3) AND (dbo.eaTransaction.TransactionAssignedType LIKE '%Customer%') AND (dbo.xCompanies.CompanyName LIKE '%" + Replace(strCompanyName, "'", "''") + "%')"


        ' Runs the query through clsGeneralMethods.returnSQLDataset with table name "Item". Unlike
        ' the other methods, a failure shows a message box instead of writing to the error log.
        Try
            objDS = clsGeneralMethods.returnSQLDataset(strSQL, "Item")
        Catch
            MessageBox.Show("Error Getting Item")
        End Try

        Return objDS

    End Function

End Class
