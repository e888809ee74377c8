' Shared data-access routines for job items, transfers, assembly kit items, pre-built transfers
' and temporary inventory rows. Read methods create a typed view dataset and its matching adapter,
' call Fill, log any exception and still return the dataset, which may then be empty. The job item
' search and one kit query build SQL text and run it against the connection string instead. Write
' methods create the transaction object first, add or load a row in a typed dataset, push it with
' the adapter's Update and only then Commit; on an exception, Commit is never reached before the
' Using blocks dispose everything. The methods share no state of their own, only the global
' connection string, search filters and machine name.
Option Explicit On
Option Strict On

Imports System.Data.Common
Imports System.Data.SqlClient
Imports Primeworks
Imports CyrofenInventoryBusinessFramework

Partial Public Class clsDatabaseFunctions

#Region "iJobItem"

    ''' <summary>
    ''' Returns job item rows joined to their item and job, filtered by job finish date range, the
    ''' complete, inactive and progress flags, and substring matches on job number, description,
    ''' contact, site and order number. A contact ID of 0 means no contact filter; any other value
    ''' adds an exact match on iEmployeeContactContactID. The contact, site and order number filters
    ''' come from the global advance-search strings, not from parameters. Unlike the other read
    ''' methods there is no Try, so connection or SQL errors reach the caller.
    ''' </summary>
    Public Shared Function JobItemGetDataset(strJobNo As String, strJobDescription As String, lngContactID As Long, _
                                             blnComplete As Boolean, blnInactive As Boolean, dtFrom As Date, _
                                             dtTo As Date, blnRecertify As Boolean) As DataSet

        Dim ds As New DataSet
        Dim strSQL As String

        ' Both branches run the same query and parameters, except that the Else branch adds the
        ' @ContactID condition and parameter.
        If lngContactID = 0 Then

            ' Only the date part of dtFrom and dtTo is used: From becomes midnight and To becomes
            ' 23:59:59, so both end days are included. With dtFrom and dtTo on the same day, jobs
            ' finishing at any time that day up to 23:59:59 are returned.
            strSQL = "SELECT iJobItem.JobItemID, iJob.JobID, iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iJobItem.JobItemQty FROM iJobItem INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID INNER JOIN iJob ON iJobItem.JobID = iJob.JobID WHERE " & _
                        "(iJob.JobFinishDate BETWEEN CONVERT(DATETIME, '" & Format(dtFrom, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(dtTo, "yyyy-MM-dd") & " 23:59:59', 102)) " & _
                        "AND (iJob.JobIsComplete = @JobIsComplete) " & _
                        "AND (iJob.JobIsInactive = @JobIsInactive) " & _
                        "AND (iJob.JobNo LIKE @JobNo) " & _
                        "AND (iJob.JobDescription LIKE @JobDescription) " & _
                        "AND (iJob.JobContact LIKE @JobContact) " & _
                        "AND (iJob.JobSite LIKE @JobSite) " & _
                        "AND (iJob.JobOrderNumber LIKE @JobOrderNumber) " & _
                        "AND (iJob.JobIsProgress = @JobIsProgress)"

            ' The connection is opened before the adapter fills, and the Using block closes it
            ' afterwards.
            Using SQLCon As New SqlConnection(gConnectionString)

                Dim SqlCmd As SqlCommand = New SqlCommand(strSQL, SQLCon)
                SQLCon.Open()

                With SqlCmd
                    ' Each text filter is wrapped in %, so it matches anywhere in the column. An
                    ' empty search string becomes "%%", which matches every non-NULL value; rows
                    ' with NULL in that column still fail the LIKE.
                    .Parameters.AddWithValue("@JobNo", "%" & strJobNo & "%").Value = "%" & strJobNo & "%"
                    .Parameters.AddWithValue("@JobDescription", "%" & strJobDescription & "%").Value = "%" & strJobDescription & "%"
                    ' Boolean values go in as bit parameters, so these are exact matches and never
                    ' act as "either" filters. Passing False returns only rows flagged False.
                    .Parameters.AddWithValue("@JobIsComplete", blnComplete).Value = blnComplete
                    .Parameters.AddWithValue("@JobIsInactive", blnInactive).Value = blnInactive
                    ' These globals are read at call time, so whatever the advance-search screen
                    ' last stored narrows every search. Clearing them to empty strings removes the
                    ' filter, apart from NULL columns.
                    .Parameters.AddWithValue("@JobContact", "%" & g_strAdvanceSearchCustomer & "%").Value = "%" & g_strAdvanceSearchCustomer & "%"
                    .Parameters.AddWithValue("@JobSite", "%" & g_strAdvanceSearchAddress & "%").Value = "%" & g_strAdvanceSearchAddress & "%"
                    .Parameters.AddWithValue("@JobOrderNumber", "%" & g_strAdvanceSearchOrderNumber & "%").Value = "%" & g_strAdvanceSearchOrderNumber & "%"
                    ' blnRecertify is compared against the JobIsProgress column.
                    .Parameters.AddWithValue("@JobIsProgress", blnRecertify).Value = blnRecertify
                End With

                ' Results go into a table named "iJobItem" inside a plain DataSet, not a typed
                ' one.
                Dim da As New SqlDataAdapter(SqlCmd)
                da.Fill(ds, "iJobItem")

            End Using

        Else

            ' Same query as above, with the extra exact match on the job's employee contact ID.
            strSQL = "SELECT iJobItem.JobItemID, iJob.JobID, iItem.ItemNo, iItem.ItemAltNo, iItem.ItemDescription, iJobItem.JobItemQty FROM iJobItem INNER JOIN iItem ON iJobItem.ItemID = iItem.ItemID INNER JOIN iJob ON iJobItem.JobID = iJob.JobID WHERE " & _
                        "(iJob.JobFinishDate BETWEEN CONVERT(DATETIME, '" & Format(dtFrom, "yyyy-MM-dd") & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(dtTo, "yyyy-MM-dd") & " 23:59:59', 102)) " & _
                        "AND (iJob.JobIsComplete = @JobIsComplete) " & _
                        "AND (iJob.JobIsInactive = @JobIsInactive) " & _
                        "AND (iJob.JobNo LIKE @JobNo) " & _
                        "AND (iJob.iEmployeeContactContactID = @ContactID) " & _
                        "AND (iJob.JobDescription LIKE @JobDescription) " & _
                        "AND (iJob.JobContact LIKE @JobContact) " & _
                        "AND (iJob.JobSite LIKE @JobSite) " & _
                        "AND (iJob.JobOrderNumber LIKE @JobOrderNumber) " & _
                        "AND (iJob.JobIsProgress = @JobIsProgress)"

            Using SQLCon As New SqlConnection(gConnectionString)

                Dim SqlCmd As SqlCommand = New SqlCommand(strSQL, SQLCon)
                SQLCon.Open()

                With SqlCmd
                    .Parameters.AddWithValue("@JobNo", "%" & strJobNo & "%").Value = "%" & strJobNo & "%"
                    .Parameters.AddWithValue("@JobDescription", "%" & strJobDescription & "%").Value = "%" & strJobDescription & "%"
                    .Parameters.AddWithValue("@JobIsComplete", blnComplete).Value = blnComplete
                    .Parameters.AddWithValue("@JobIsInactive", blnInactive).Value = blnInactive
                    ' Passed as a Long, so the parameter is inferred as a 64-bit integer.
                    .Parameters.AddWithValue("@ContactID", lngContactID).Value = lngContactID
                    .Parameters.AddWithValue("@JobContact", "%" & g_strAdvanceSearchCustomer & "%").Value = "%" & g_strAdvanceSearchCustomer & "%"
                    .Parameters.AddWithValue("@JobSite", "%" & g_strAdvanceSearchAddress & "%").Value = "%" & g_strAdvanceSearchAddress & "%"
                    .Parameters.AddWithValue("@JobOrderNumber", "%" & g_strAdvanceSearchOrderNumber & "%").Value = "%" & g_strAdvanceSearchOrderNumber & "%"
                    .Parameters.AddWithValue("@JobIsProgress", blnRecertify).Value = blnRecertify
                End With

                Dim da As New SqlDataAdapter(SqlCmd)
                da.Fill(ds, "iJobItem")

            End Using
        End If


        ' Returned in both branches. A search that matches nothing gives a dataset whose
        ' "iJobItem" table has no rows.
        Return ds

    End Function

    ''' <summary>
    ''' Fills the typed view with the job items for one job ID. On failure the error is logged under
    ''' this method name with the machine name, and the unfilled dataset is returned, so callers
    ''' cannot tell a failure from a job with no items.
    ''' </summary>
    Public Shared Function JobItemGetDatasetByJobID(longID As Long) As DataSet

        Dim ds As New CyrofenInventory.vwJobItemByJobIDDataSet
        Dim da As New CyrofenInventory.vwJobItemByJobIDDataAdapter

        Try
            da.Fill(ds, longID)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "JobItemGetDatasetByJobID ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Fills the typed view for a single job and item pair. It logs and returns the dataset as it
    ''' stands if Fill throws.
    ''' </summary>
    Public Shared Function JobItemGetDatasetByJobIDAndItemID(JobID As Long, ItemID As Long) As DataSet

        Dim ds As New CyrofenInventory.vwJobItemByJobIDAndItemIDDataSet
        Dim da As New CyrofenInventory.vwJobItemByJobIDAndItemIDDataAdapter

        Try
            da.Fill(ds, JobID, ItemID)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "JobItemGetDatasetByJobIDAndItemID ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Fills the typed view for one job item ID, logging and returning the dataset as it stands on
    ''' failure.
    ''' </summary>
    Public Shared Function JobItemGetDatasetByJobItemID(longJobItemID As Long) As DataSet

        Dim ds As New CyrofenInventory.vwJobItemByJobItemIDDataSet
        Dim da As New CyrofenInventory.vwJobItemByJobItemIDDataAdapter

        Try
            da.Fill(ds, longJobItemID)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "JobItemGetDatasetByJobItemID ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Adds one job item row linking a job to an item with a quantity, inside its own transaction.
    ''' Returns True only after Update and Commit both succeed. Any exception is logged, a message
    ''' box is shown and False is returned without a commit.
    ''' </summary>
    Public Shared Function JobItemInsert(jobID As Long, itemID As Long, jobItemQty As Integer) As Boolean

        Using tx As New CyrofenInventory.DeklaritTransaction

            Using ds As New CyrofenInventory.iJobItemDataSet

                Dim da As New CyrofenInventory.iJobItemDataAdapter

                Try
                    With ds.iJobItem
                        ' The generated Add method creates a row in the Added state. Update then
                        ' turns that row into an insert.
                        .AddiJobItemRow(jobID, itemID, jobItemQty)
                    End With

                    da.Update(ds)
                    tx.Commit()
                    Return True

                Catch ex As Exception
                    clsDbxLoggingError.Insert(Now, ex.Message, "Job Item Insert ", g_strMachine)
                    MsgBox("Error inserting job item: ", CType(g_strMachine, MsgBoxStyle))
                    Return False
                End Try

            End Using
        End Using

    End Function

    ''' <summary>
    ''' Loads the job item by its ID and overwrites its quantity. If the ID matches no row, indexing
    ''' row 0 throws, so the error is logged, the message shown and False returned.
    ''' </summary>
    Public Shared Function JobItemQtyUpdate(longJobItemID As Long, intJobItemQty As Integer) As Boolean

        Using tx As New CyrofenInventory.DeklaritTransaction

            Using ds As New CyrofenInventory.iJobItemDataSet
                Dim da As New CyrofenInventory.iJobItemDataAdapter

                Try
                    da.Fill(ds, longJobItemID)
                    ' Only the first row is changed. Filling by job item ID is expected to yield
                    ' at most one row.
                    ds.iJobItem(0).JobItemQty = intJobItemQty
                    da.Update(ds)
                    tx.Commit()
                    Return True

                Catch ex As Exception
                    clsDbxLoggingError.Insert(Now, ex.Message, "JobItemQtyUpdate: ", g_strMachine)
                    MsgBox("JobItemQtyUpdate: ", CType(g_strMachine, MsgBoxStyle))
                    Return False
                End Try

            End Using
        End Using

    End Function

#End Region

#Region "iTransfer"

    ''' <summary>
    ''' Fills the transfer view with no filter. On failure it logs and returns the dataset as it
    ''' stands.
    ''' </summary>
    Public Shared Function TransferGetDataset() As DataSet

        Dim ds As New CyrofenInventory.vwTransferDataSet
        Dim da As New CyrofenInventory.vwTransferDataAdapter

        Try
            da.Fill(ds)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Transfer Get Dataset ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Fills the transfer view for one inventory item tracking ID.
    ''' </summary>
    Public Shared Function TransferGetDatasetByInventoryItemTrackingID(longInventoryItemTrackingID As Long) As DataSet

        Dim ds As New CyrofenInventory.vwTransferByInventoryItemTrackingIDDataSet
        Dim da As New CyrofenInventory.vwTransferByInventoryItemTrackingIDDataAdapter

        Try
            ' The ID is narrowed with CInt. A value above 2,147,483,647 throws OverflowException
            ' here; it is caught and logged, and an empty dataset is returned.
            da.Fill(ds, CInt(longInventoryItemTrackingID))

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "TransferGetDatasetByInventoryItemTrackingID ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Inserts one transfer row for an inventory item tracking ID and quantity, committing only
    ''' after Update succeeds. It logs, shows a message and returns False on error.
    ''' </summary>
    Public Shared Function TransferInsert(longInventoryItemTrackingID As Long, intQty As Integer) As Boolean

        Using tx As New CyrofenInventory.DeklaritTransaction

            Using ds As New CyrofenInventory.iTransferDataSet

                Dim da As New CyrofenInventory.iTransferDataAdapter

                Try
                    With ds.iTransfer
                        .AddiTransferRow(longInventoryItemTrackingID, intQty)
                    End With

                    da.Update(ds)
                    tx.Commit()
                    Return True

                Catch ex As Exception
                    clsDbxLoggingError.Insert(Now, ex.Message, "Transfer Insert ", g_strMachine)
                    MsgBox("Error inserting Transfer: ", CType(g_strMachine, MsgBoxStyle))
                    Return False
                End Try

            End Using
        End Using

    End Function

    ''' <summary>
    ''' Loads the transfer by ID, marks it deleted and lets Update issue the delete before
    ''' committing. The bare Catch returns False with no log or message, including when the ID
    ''' matches nothing and row 0 does not exist.
    ''' </summary>
    Public Shared Function TransferDelete(longTransferID As Long) As Boolean
        Using tx As New CyrofenInventory.DeklaritTransaction
            Using ds As New CyrofenInventory.iTransferDataSet
                Dim da As New CyrofenInventory.iTransferDataAdapter

                Try
                    da.Fill(ds, longTransferID)
                    ds.iTransfer(0).Delete()
                    da.Update(ds)

                    tx.Commit()
                    Return True

                Catch
                    Return False
                End Try
            End Using
        End Using
    End Function

#End Region

#Region "Assembly Kit Item"

    ''' <summary>
    ''' Runs a text command with no result. Unlike the other methods it reads the "ConnectionString"
    ''' key from app settings rather than gConnectionString. Exceptions are not caught and reach the
    ''' caller.
    ''' </summary>
    Public Shared Sub SQLExecuteNonQuery(strqry As String)
        Using con As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnectionString"))
            Dim dataadp As New SqlDataAdapter
            con.Open()
            Dim cmd As New SqlCommand(strqry, con)
            cmd.CommandType = CommandType.Text
            cmd.ExecuteNonQuery()
            con.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Lists the item lines of one assembly kit with item number and description. The Long ID is
    ''' concatenated as a number, so no quoting is involved. If anything throws, the empty Catch
    ''' lets the function end without a Return, so the caller receives Nothing.
    ''' </summary>
    Public Shared Function AssemblyKitItemGetDatasetByAssemblyKitID(longAssemblyKitID As Long) As DataSet
        Try
            Dim strSQL As String

            strSQL = "SELECT iAssemblyKitItem.AssemblyKitItemID, iAssemblyKitItem.AssemblyKitID, iAssemblyKitItem.ItemID, iItem.ItemNo, iAssemblyKitItem.AssemblyKitItemQuantity, iItem.ItemDescription FROM iAssemblyKitItem INNER JOIN iItem ON iAssemblyKitItem.ItemID = iItem.ItemID WHERE(iAssemblyKitItem.AssemblyKitID = " & longAssemblyKitID & ")"

            Return SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, strSQL, Nothing)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Fills the view for one kit and item pair, for example to check whether the item is already
    ''' in the kit. It logs and returns the dataset as it stands on failure.
    ''' </summary>
    Public Shared Function AssemblyKitItemGetDatasetByAssemblyKitIDItemID(longAssemblyKitID As Long, longItemID As Long) As DataSet

        Dim ds As New CyrofenInventory.vwAssemblyKitItemByAssemblyKitIDItemIDDataSet
        Dim da As New CyrofenInventory.vwAssemblyKitItemByAssemblyKitIDItemIDDataAdapter

        Try
            da.Fill(ds, longAssemblyKitID, longItemID)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "AssemblyKitItemGetDatasetByAssemblyKitIDItemID: ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Adds an item line to an assembly kit with its quantity, committing only after Update
    ''' succeeds. It logs, shows a message and returns False on any error.
    ''' </summary>
    Public Shared Function AssemblyKitItemInsert(longAssemblyKitID As Long, longItemID As Long, intAssemblyKitItemQty As Integer) As Boolean

        Using tx As New CyrofenInventory.DeklaritTransaction

            Using ds As New CyrofenInventory.iAssemblyKitItemDataSet

                Dim da As New CyrofenInventory.iAssemblyKitItemDataAdapter

                Try
                    With ds.iAssemblyKitItem
                        ' The kit ID is narrowed with CInt. An ID above 2,147,483,647 throws,
                        ' which the Catch turns into False.
                        .AddiAssemblyKitItemRow(CInt(longAssemblyKitID), longItemID, intAssemblyKitItemQty)
                    End With

                    da.Update(ds)
                    tx.Commit()
                    Return True

                Catch ex As Exception
                    clsDbxLoggingError.Insert(Now, ex.Message, "AssemblyKitItemInsert: ", g_strMachine)
                    MsgBox("AssemblyKitItemInsert: ", CType(g_strMachine, MsgBoxStyle))
                    Return False
                End Try
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Loads the kit item by ID, replaces its quantity and commits. A missing ID makes row 0 throw,
    ''' which leads to the log, the message box and False.
    ''' </summary>
    Public Shared Function AssemblyKitItemUpdate(longAssemblyKitItemID As Long, intAssemblyKitItemQty As Integer) As Boolean

        Using tx As New CyrofenInventory.DeklaritTransaction
            Using ds As New CyrofenInventory.iAssemblyKitItemDataSet

                Dim da As New CyrofenInventory.iAssemblyKitItemDataAdapter

                Try
                    da.Fill(ds, longAssemblyKitItemID)
                    ds.iAssemblyKitItem(0).AssemblyKitItemQuantity = intAssemblyKitItemQty
                    da.Update(ds)
                    tx.Commit()

                    Return True

                Catch ex As Exception
                    clsDbxLoggingError.Insert(Now, ex.Message, "AssemblyKitItemUpdate ", g_strMachine)
                    MsgBox("AssemblyKitItemUpdate: ", CType(g_strMachine, MsgBoxStyle))
                    Return False
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Loads the kit item by ID, marks it deleted and commits after Update. The bare Catch returns
    ''' False silently on any error, including a missing row.
    ''' </summary>
    Public Shared Function AssemblyKitItemDelete(longID As Long) As Boolean
        Using tx As New CyrofenInventory.DeklaritTransaction
            Using ds As New CyrofenInventory.iAssemblyKitItemDataSet
                Dim da As New CyrofenInventory.iAssemblyKitItemDataAdapter

                Try
                    da.Fill(ds, longID)
                    ds.iAssemblyKitItem(0).Delete()
                    da.Update(ds)

                    tx.Commit()
                    Return True
                Catch
                    Return False
                End Try
            End Using
        End Using
    End Function

#End Region

#Region "iPreBuiltTransfer"

    ''' <summary>
    ''' Fills the pre-built transfer view with no filter, logging and returning the dataset as it
    ''' stands on failure.
    ''' </summary>
    Public Shared Function PreBuiltTransferGetDataset() As DataSet

        Dim ds As New CyrofenInventory.vwPreBuiltTransferDataSet
        Dim da As New CyrofenInventory.vwPreBuiltTransferDataAdapter

        Try
            da.Fill(ds)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "PreBuiltTransferGetDataset : ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Inserts a pre-built transfer row for an item and quantity within its own transaction. It
    ''' returns False after logging and showing a message if anything throws.
    ''' </summary>
    Public Shared Function PreBuiltTransferInsert(longItemID As Long, intQty As Integer) As Boolean

        Using tx As New CyrofenInventory.DeklaritTransaction

            Using ds As New CyrofenInventory.iPreBuiltTransferDataSet

                Dim da As New CyrofenInventory.iPreBuiltTransferDataAdapter

                Try
                    With ds.iPreBuiltTransfer
                        .AddiPreBuiltTransferRow(longItemID, intQty)
                    End With

                    da.Update(ds)
                    tx.Commit()
                    Return True

                Catch ex As Exception
                    clsDbxLoggingError.Insert(Now, ex.Message, "PreBuiltTransferInsert : ", g_strMachine)
                    MsgBox("PreBuiltTransferInsert : ", CType(g_strMachine, MsgBoxStyle))
                    Return False
                End Try

            End Using
        End Using

    End Function

#End Region

#Region "iTempInventory"

    ''' <summary>
    ''' Fills the temporary inventory view with no filter, logging and returning the dataset as it
    ''' stands on failure.
    ''' </summary>
    Public Shared Function TempInventoryGetDataset() As DataSet

        Dim ds As New CyrofenInventory.vwTempInventoryDataSet
        Dim da As New CyrofenInventory.vwTempInventoryDataAdapter

        Try
            da.Fill(ds)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "TempInventoryGetDataset : ", g_strMachine)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Adds a temporary inventory row holding an inventory ID and its selected flag. It commits
    ''' only after Update succeeds, and logs, shows a message and returns False otherwise.
    ''' </summary>
    Public Shared Function TempInventoryInsert(longInventoryID As Long, blnSelected As Boolean) As Boolean

        Using tx As New CyrofenInventory.DeklaritTransaction

            Using ds As New CyrofenInventory.iTempInventoryDataSet

                Dim da As New CyrofenInventory.iTempInventoryDataAdapter

                Try
                    With ds.iTempInventory
                        .AddiTempInventoryRow(longInventoryID, blnSelected)
                    End With

                    da.Update(ds)
                    tx.Commit()
                    Return True

                Catch ex As Exception
                    clsDbxLoggingError.Insert(Now, ex.Message, "TempInventoryInsert : ", g_strMachine)
                    MsgBox("TempInventoryInsert : ", CType(g_strMachine, MsgBoxStyle))
                    Return False
                End Try

            End Using
        End Using

    End Function

    ''' <summary>
    ''' Fills the temporary inventory item tracking view with no filter. On failure it logs under
    ''' this method name and returns the dataset as it stands.
    ''' </summary>
    Public Shared Function TempInventoryItemTrackingGetDataset() As DataSet

        Dim ds As New CyrofenInventory.vwTempInventoryItemTrackingDataSet
        Dim da As New CyrofenInventory.vwTempInventoryItemTrackingDataAdapter

        Try
            da.Fill(ds)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "TempInventoryItemTrackingGetDataset : ", g_strMachine)
        End Try

        Return ds

    End Function

#End Region

End Class
