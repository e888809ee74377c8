' Static data-access helpers for locations, departments, contact attachments, attachment types and
' maintenance-occurrence records, plus two scheduling helpers. Every write method follows one
' sequence: create a DeklaritTransaction, a typed dataset and its adapter; add a new row or Fill
' by ID and then edit or delete row 0; push the change with the adapter's Update; then Commit. The
' dataset and transaction are disposed in Finally whatever the outcome. Read methods fill a typed
' view dataset and hand it to the caller. Failures are caught and logged through
' clsDbxLoggingError with g_strMachine, shown in a message box, or signalled only by a False or
' default result, so callers must check return values rather than expect exceptions.
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports Microsoft.Office.Interop
Imports CyrofenInventory

Partial Public Class clsDatabaseFunctions


    ''' <summary>
    '''   Location Delete
    ''' </summary>
    Public Shared Function LocationDelete(ByVal intLocationID As Int64) As Boolean
        ' The transaction is created before the dataset and adapter. Commit is reached only after
        ' Update returns, so a failure at Fill, at row indexing or at Update leaves it uncommitted
        ' when Finally disposes it.
        Dim trnTransaction As DeklaritTransaction
        Dim dsLocation As iLocationDataSet
        Dim daLocation As iLocationDataAdapter


        trnTransaction = New DeklaritTransaction
        dsLocation = New iLocationDataSet
        daLocation = New iLocationDataAdapter

        Try
            ' Fill loads the location with this ID. If nothing matches, iLocation(0) throws and
            ' the method returns False. Delete only marks row 0 as deleted in memory; nothing
            ' reaches the database until Update.
            daLocation.Fill(dsLocation, intLocationID)
            dsLocation.iLocation(0).Delete()

            daLocation.Update(dsLocation)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception

            ' Nothing is logged on this path; the False result is the caller's only signal that
            ' the delete did not happen.
            Return False
        Finally
            dsLocation.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the Department ID for the specified Department Name.
    ''' </summary>
    Public Shared Function DepartmentGetIDByName(ByVal strName As String) As Long
        ' Stays 0 when no department matches or the query throws, so 0 means "not found" to
        ' callers.
        Dim lngReturn As Long = 0
        Dim dsTable As DataSet
        Dim strSQL As String
        Try
            ' Single quotes are doubled so the name stays inside the SQL literal, for example St
            ' John's becomes St John''s. The trailing % makes this a prefix match: Sales also
            ' matches Sales East, so several rows can come back.
            strSQL = "SELECT DepartmentID FROM xDepartment WHERE (DepartmentName LIKE '" & Replace(strName, "'", "''") & "%')"

            ' The statement runs as plain command text with no parameter list against the shared
            ' gConnectionString.
            dsTable = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, strSQL, Nothing)

            ' When the prefix matches several departments only the first returned row is used. The
            ' query has no ORDER BY, so the database decides which row that is.
            If dsTable.Tables(0).Rows.Count > 0 Then
                lngReturn = dsTable.Tables(0).Rows(0).Item("DepartmentID")
            End If
        Catch ex As Exception
            ' The error is logged under the generic source name Function rather than this method's
            ' name.
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try
        Return (lngReturn)
    End Function

    ''' <summary>
    '''   Department Get Dataset
    ''' </summary>
    Public Shared Function DepartmentGetDataset() As DataSet
        Dim dsTable As vwDepartmentDataSet
        Dim daTable As vwDepartmentDataAdapter

        ' If Fill throws, the error is logged and the dataset is still returned with whatever rows
        ' were loaded. The result is Nothing only if constructing the dataset or adapter itself
        ' threw.
        Try
            dsTable = New vwDepartmentDataSet
            daTable = New vwDepartmentDataAdapter

            ' Fill is called with no filter, so the dataset holds every row the department view
            ' yields; getDepartmentID depends on this full set.
            daTable.Fill(dsTable)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "DepartmentGetDataset", g_strMachine)
        End Try

        Return dsTable
    End Function

    ''' <summary>
    ''' Same read pattern as DepartmentGetDataset, but the name is handed to the adapter's Fill as
    ''' its filter. How the name is matched is decided inside that adapter. On failure the error is
    ''' logged and the dataset is returned as far as it got.
    ''' </summary>
    Public Shared Function DepartmentGetDatasetByName(ByVal strName As String) As DataSet
        Dim dsTable As vwDepartmentByNameDataSet
        Dim daTable As vwDepartmentByNameDataAdapter

        Try
            dsTable = New vwDepartmentByNameDataSet
            daTable = New vwDepartmentByNameDataAdapter

            daTable.Fill(dsTable, strName)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "DepartmentGetDatasetByName", g_strMachine)
        End Try

        Return dsTable
    End Function

    ''' <summary>
    '''   Department Insert
    ''' </summary>
    Public Shared Function DepartmentInsert(ByVal strDepartmentCode As String, ByVal strDepartmentName As String) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xDepartmentDataAdapter
        Dim dsTable As xDepartmentDataSet

        ' A new row is built in memory and Update inserts it. The row method takes only code and
        ' name, so no department ID is supplied here.
        trnTransaction = New DeklaritTransaction
        dsTable = New xDepartmentDataSet
        daTable = New xDepartmentDataAdapter

        Try
            ' Arguments are positional in the generated row method's order: code first, then name.
            dsTable.xDepartment.AddxDepartmentRow(strDepartmentCode, strDepartmentName)

            ' Update sends the added row to the database, and Commit runs only if that succeeded.
            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True

        Catch ex As Exception
            ' Unlike most methods here, the error is logged under the method's own name.
            clsDbxLoggingError.Insert(Now, ex.Message, "DepartmentInsert", g_strMachine)
            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    '''   Department Update
    ''' </summary>
    ''' <param name="intDepartmentID">intDepartmentID</param>
    Public Shared Function DepartmentUpdate(ByVal intDepartmentID As Int64, _
                                                 ByVal strDepartmentCode As String, _
                                                 ByVal strDepartmentName As String) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xDepartmentDataAdapter
        Dim dsTable As xDepartmentDataSet

        ' Same load, edit and Update sequence as LocationDelete, with the row edited instead of
        ' deleted.
        trnTransaction = New DeklaritTransaction
        dsTable = New xDepartmentDataSet
        daTable = New xDepartmentDataAdapter

        Try
            ' Fill by department ID is expected to yield one row. With no match, xDepartment(0)
            ' throws and False is returned before anything is written.
            daTable.Fill(dsTable, intDepartmentID)

            ' Only code and name are assigned. Update then writes the modified row back by its
            ' key.
            dsTable.xDepartment(0).DepartmentCode = strDepartmentCode
            dsTable.xDepartment(0).DepartmentName = strDepartmentName

            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Returns the DepartmentID only when the full department view holds exactly one row. It
    ''' returns -1 when the view holds zero or several rows, for example -1 with three departments,
    ''' and 0 when an exception shows the message box.
    ''' </summary>
    Public Shared Function getDepartmentID(ByVal strDepartmentCode As String) As Int64
        Dim dsTempData As DataSet
        Dim intDepartmentID As Int64 = 0
        Try
            dsTempData = DepartmentGetDataset()
            ' The test is Count = 1, not > 0, so a table with two departments gives -1 rather than
            ' the first ID.
            If dsTempData.Tables(0).Rows.Count = 1 Then
                intDepartmentID = dsTempData.Tables(0).Rows(0)("DepartmentID")
            Else
                intDepartmentID = -1
            End If
        Catch ex As Exception
            MessageBox.Show("Error getDepartmentID ", g_strMachine)
        Finally
            dsTempData.Dispose()
        End Try
        Return intDepartmentID
    End Function

    ''' <summary>
    '''   Department Delete
    ''' </summary>
    ''' <param name="longID">DepartmentID</param>
    Public Shared Function DepartmentDelete(ByVal longID As Int64) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xDepartmentDataAdapter
        Dim dsTable As xDepartmentDataSet

        ' Delete counterpart of DepartmentUpdate. Like LocationDelete, failures are reported only
        ' by the False result and are not logged.
        trnTransaction = New DeklaritTransaction
        dsTable = New xDepartmentDataSet
        daTable = New xDepartmentDataAdapter

        Try
            ' With no row for this ID, xDepartment(0) throws and the method returns False.
            ' Otherwise row 0 is marked deleted and Update removes it.
            daTable.Fill(dsTable, longID)
            dsTable.xDepartment(0).Delete()

            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    '''   Contact Attachment Get Dataset
    ''' </summary>
    Public Shared Function ContactAttachmentGetDataset(ByVal intForeignID As Int64) As DataSet
        Dim dsTable As vwContactAttachmentDataSet
        Dim daTable As vwContactAttachmentDataAdapter

        ' Reads attachments for one owning record; the ID is the adapter's filter.
        Try
            dsTable = New vwContactAttachmentDataSet
            daTable = New vwContactAttachmentDataAdapter

            ' CInt narrows the Int64 ID to Int32. An ID outside the Int32 range throws
            ' OverflowException, which is logged, and the still-empty dataset is returned.
            daTable.Fill(dsTable, CInt(intForeignID))

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return dsTable
    End Function

    ''' <summary>
    '''   Contact Attachment Insert
    ''' </summary>
    Public Shared Function ContactAttachmentInsert(ByVal strAttachmentFileName As String, _
                                                ByVal intAttachmentTypeID As Int64, _
                                                ByVal intForeignID As Int64) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xContactAttachmentDataAdapter
        Dim dsTable As xContactAttachmentDataSet

        ' Insert follows the same sequence as DepartmentInsert, but against the attachment table.
        trnTransaction = New DeklaritTransaction
        dsTable = New xContactAttachmentDataSet
        daTable = New xContactAttachmentDataAdapter

        Try
            ' The generated row method takes the foreign ID first, then the file name, then the
            ' type ID. That order differs from this method's parameter order, so keep it in step
            ' if either side changes.
            dsTable.xAttachment.AddxAttachmentRow(intForeignID, strAttachmentFileName, intAttachmentTypeID)

            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads one attachment by its own ID and overwrites its file name and type ID on row 0. No
    ''' other column is assigned.
    ''' </summary>
    Public Shared Function ContactAttachmentUpdate(ByVal intAttachmentID As Int64, _
                                                 ByVal strAttachmentFileName As String, _
                                                 ByVal intAttachmentTypeID As Int64, _
                                                 ByVal intForeignID As Int64) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xContactAttachmentDataAdapter
        Dim dsTable As xContactAttachmentDataSet

        trnTransaction = New DeklaritTransaction
        dsTable = New xContactAttachmentDataSet
        daTable = New xContactAttachmentDataAdapter

        Try
            ' With no matching attachment, xAttachment(0) throws and the method returns False
            ' without writing.
            daTable.Fill(dsTable, intAttachmentID)

            dsTable.xAttachment(0).AttachmentFileName = strAttachmentFileName
            dsTable.xAttachment(0).AttachmentTypeID = intAttachmentTypeID

            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Narrower update that assigns only the file name of an existing attachment. The stored type
    ''' ID is left as it is.
    ''' </summary>
    Public Shared Function ContactAttachmentUpdateFileName(ByVal intAttachmentID As Int64, _
                                                ByVal strAttachmentFileName As String) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xContactAttachmentDataAdapter
        Dim dsTable As xContactAttachmentDataSet

        trnTransaction = New DeklaritTransaction
        dsTable = New xContactAttachmentDataSet
        daTable = New xContactAttachmentDataAdapter

        Try
            ' As in ContactAttachmentUpdate, an unknown ID makes the row index throw and the
            ' result False.
            daTable.Fill(dsTable, intAttachmentID)

            dsTable.xAttachment(0).AttachmentFileName = strAttachmentFileName

            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    '''   Attachment Type Get Dataset
    ''' </summary>
    Public Shared Function AttachmentTypeGetDataset(ByVal strTypeDescription As String) As DataSet
        Dim dsTable As vwContactAttachmentTypeDataSet
        Dim daTable As vwContactAttachmentTypeDataAdapter

        ' The description is passed to Fill as its filter; how it matches is decided by the
        ' adapter. Errors are logged and the dataset is returned as far as it was filled.
        Try
            dsTable = New vwContactAttachmentTypeDataSet
            daTable = New vwContactAttachmentTypeDataAdapter

            daTable.Fill(dsTable, strTypeDescription)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return dsTable
    End Function

    ''' <summary>
    '''   Attachment Type Insert
    ''' </summary>
    Public Shared Function AttachmentTypeInsert(ByVal strTypeDescription As String) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xContactAttachmentTypeDataAdapter
        Dim dsTable As xContactAttachmentTypeDataSet

        trnTransaction = New DeklaritTransaction
        dsTable = New xContactAttachmentTypeDataSet
        daTable = New xContactAttachmentTypeDataAdapter

        Try
            ' The new row is built from the description alone; no type ID is supplied here.
            dsTable.xAttachmentType.AddxAttachmentTypeRow(strTypeDescription)

            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    '''   Attachment Type Update
    ''' </summary>
    Public Shared Function AttachmentTypeUpdate(ByVal intAttachmentTypeID As Int64, _
                                ByVal strTypeDescription As String) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As xContactAttachmentTypeDataAdapter
        Dim dsTable As xContactAttachmentTypeDataSet

        trnTransaction = New DeklaritTransaction
        dsTable = New xContactAttachmentTypeDataSet
        daTable = New xContactAttachmentTypeDataAdapter

        Try
            ' Fill by type ID, then only the description of row 0 is replaced. A missing ID throws
            ' at the index and returns False.
            daTable.Fill(dsTable, intAttachmentTypeID)

            dsTable.xAttachmentType(0).AttachmentTypeDescription = strTypeDescription


            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    '''   Maintenance Occurs Get Dataset
    ''' </summary>
    Public Shared Function MaintenanceOccursGetDataset(ByVal strMaintenanceOccursDescription As String) As DataSet
        Dim dsTable As vwMaintenanceOccursDataSet
        Dim daTable As vwMaintenanceOccursDataAdapter

        ' Same read pattern as AttachmentTypeGetDataset, filtered by occurrence description.
        Try
            dsTable = New vwMaintenanceOccursDataSet
            daTable = New vwMaintenanceOccursDataAdapter

            daTable.Fill(dsTable, strMaintenanceOccursDescription)

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
        End Try

        Return dsTable
    End Function

    ''' <summary>
    '''   Maintenance Occurs Insert
    ''' </summary>
    ''' <param name="strDescription">strDescription</param>
    Public Shared Function MaintenanceOccursInsert(ByVal strDescription As String, ByVal intDays As Int64, _
                                            ByVal intMonths As Int64, ByVal intDayOfTheWeek As Int64, ByVal intNoOfWeeks As Int64, ByVal boolUseFirstMonthMethod As Boolean, _
                                             ByVal boolIsActive As Boolean, ByVal intSelectedTab As Int64) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As eaMaintenanceOccursDataAdapter
        Dim dsTable As eaMaintenanceOccursDataSet

        trnTransaction = New DeklaritTransaction
        dsTable = New eaMaintenanceOccursDataSet
        daTable = New eaMaintenanceOccursDataAdapter

        Try
            ' Each Int64 argument is narrowed with CInt. A value outside the Int32 range throws
            ' OverflowException, so the insert returns False before Update runs. The row method's
            ' order differs from this signature: IsActive goes fourth, after months, and the
            ' selected tab goes last.
            dsTable.eaMaintenanceOccurs.AddeaMaintenanceOccursRow(strDescription, CInt(intDays), CInt(intMonths), boolIsActive, CInt(intDayOfTheWeek), CInt(intNoOfWeeks), boolUseFirstMonthMethod, CInt(intSelectedTab))
            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function


    ''' <summary>
    '''   Maintenance Occurs Update
    ''' </summary>
    ''' <param name="intMaintenanceOccursID">intMaintenanceOccursID</param>
    Public Shared Function MaintenanceOccursUpdate(ByVal intMaintenanceOccursID As Int64, ByVal strDescription As String, _
                                             ByVal intDays As Int64, ByVal intMonths As Int64, ByVal intDayOfTheWeek As Int64, ByVal intNoOfWeeks As Int64, _
                                              ByVal boolUseFirstMonthMethod As Boolean, ByVal intTabSelected As Int64, _
                                              ByVal boolIsActive As Boolean) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As eaMaintenanceOccursDataAdapter
        Dim dsTable As eaMaintenanceOccursDataSet

        trnTransaction = New DeklaritTransaction
        dsTable = New eaMaintenanceOccursDataSet
        daTable = New eaMaintenanceOccursDataAdapter

        Try
            ' Fill by occurrence ID. With no match, eaMaintenanceOccurs(0) throws and False is
            ' returned before any column changes.
            daTable.Fill(dsTable, intMaintenanceOccursID)

            ' Every editable column is overwritten, so callers must pass the current values of
            ' fields they do not intend to change. This signature puts the tab before IsActive,
            ' the reverse of MaintenanceOccursInsert.
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursDescription = strDescription
            ' CInt narrowing applies to every integer column. Any value beyond the Int32 range
            ' aborts the whole update with False.
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursNoOfDays = CInt(intDays)
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursNoOfMonths = CInt(intMonths)
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursDayOfTheWeek = CInt(intDayOfTheWeek)
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursNoOfWeeks = CInt(intNoOfWeeks)
            ' The first-month flag is stored in the column named MaintenanceOccursUseMonthMethod1.
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursUseMonthMethod1 = boolUseFirstMonthMethod
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursTabSelected = CInt(intTabSelected)
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursIsActive = boolIsActive

            daTable.Update(dsTable)
            trnTransaction.Commit()

            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The value is written to MaintenanceOccursDescription. GetMaintenanceEntry parses a column of
    ''' that name with CDate, so text stored there must be a date string that CDate can read under
    ''' the current culture, or date filtering there will fail.
    ''' </summary>
    Public Shared Function MaintenanceOccursUpdateDate(ByVal intMaintenanceOccursID As Int64, ByVal strDescription As String) As Boolean
        Dim trnTransaction As DeklaritTransaction
        Dim daTable As eaMaintenanceOccursDataAdapter
        Dim dsTable As eaMaintenanceOccursDataSet

        trnTransaction = New DeklaritTransaction
        dsTable = New eaMaintenanceOccursDataSet
        daTable = New eaMaintenanceOccursDataAdapter

        Try
            daTable.Fill(dsTable, intMaintenanceOccursID)
            dsTable.eaMaintenanceOccurs(0).MaintenanceOccursDescription = strDescription
            daTable.Update(dsTable)
            trnTransaction.Commit()
            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)
            Return False
        Finally
            dsTable.Dispose()
            trnTransaction.Dispose()
        End Try
    End Function

    Public Shared Function GetMaintenanceEntry(ByVal strLocationName As String, ByVal strSiteName As String, ByVal strSerialNo As String, _
                                               ByVal strDepartmentName As String, ByVal strCategoryDescription As String, ByVal strAssetNo As String, _
                                               ByVal strAssetTypeDescription As String, _
                                               ByVal boolIsChecked As Boolean, ByVal boolSelected As Boolean, ByVal boolDoDate As Boolean) As DataSet
        Dim dsTable As sMaintenanceEntryDataSet
        Dim daTable As sMaintenanceEntryDataAdapter
        ' A second, initially empty dataset of the same typed schema that collects the filtered
        ' rows. It is replaced by dsTable itself when no date filter is requested.
        Dim daTableFinal As sMaintenanceEntryDataSet
        dsTable = New sMaintenanceEntryDataSet
        daTable = New sMaintenanceEntryDataAdapter
        daTableFinal = New sMaintenanceEntryDataSet

        Try

            ' The adapter receives the seven text filters and boolIsChecked. The date filter
            ' controlled by boolDoDate is applied afterwards in memory, not by the query.
            daTable.Fill(dsTable, strLocationName, strSiteName, strSerialNo, strDepartmentName, strCategoryDescription, strAssetNo, strAssetTypeDescription, boolIsChecked)
            If boolDoDate Then
                Dim dteOccurs As DateTime
                Dim lngResult As Long
                For Each row As DataRow In dsTable.Tables(0).Rows
                    ' CDate parses the description text with the current culture. A value it
                    ' cannot read throws, which ends the loop, shows the message box and returns
                    ' only the rows imported so far.
                    dteOccurs = CDate(row("MaintenanceOccursDescription"))
                    ' Date.Compare yields zero or less when the occurrence is at or before the
                    ' current moment, so only due or overdue entries are kept. For example, a row
                    ' dated yesterday is imported and one dated tomorrow is skipped.
                    lngResult = Date.Compare(dteOccurs, Date.Now)
                    If lngResult <= 0 Then
                        ' ImportRow copies the row's values and row state into the result's first
                        ' table. The source row stays in dsTable.
                        daTableFinal.Tables(0).ImportRow(row)
                    Else
                    End If
                Next row
            Else

                ' Without the date filter, the filled dataset itself is returned rather than a
                ' copy.
                daTableFinal = dsTable
            End If

        Catch ex As Exception
            ' After an error the caller still receives daTableFinal, which may be empty or partly
            ' filled depending on where the failure happened.
            MessageBox.Show("Error GetMaintenanceEntry ", g_strMachine)
        End Try
        Return daTableFinal
    End Function

    ''' <summary>
    ''' Returns how many days forward from the current weekday reach the desired one, always 0 to 6.
    ''' Every case equals (desired - current + 7) Mod 7, with 0 = Sunday through 6 = Saturday as in
    ''' System.DayOfWeek. Example: current 5 (Friday) and desired 1 (Monday) give (1 - 5 + 7) Mod 7
    ''' = 3. The same day gives 0, not 7.
    ''' </summary>
    Public Shared Function GetDaysOfWeekToAdd(ByVal intCurrentDayofWeek As Int64, ByVal intDesiredDayOfWeek As Int64) As Int64

        ' Inputs outside 0 to 6 match no Case and leave the result at 0, which cannot be told
        ' apart from the same-day answer.
        Dim intDays As Int64 = 0
        Try
            Select Case intCurrentDayofWeek
                Case 0 'Sunday'
                    Select Case intDesiredDayOfWeek
                        Case 0 'Sunday Sunday
                            intDays = 0
                        Case 1 'Sunday Monday
                            intDays = 1
                        Case 2 'Sunday Tuesday
                            intDays = 2
                        Case 3 'Sunday Wednesday
                            intDays = 3
                        Case 4 'Sunday Thursday
                            intDays = 4
                        Case 5 'Sunday Friday
                            intDays = 5
                        Case 6 'Sunday Saturday
                            intDays = 6
                    End Select
                Case 1 'Monday'
                    Select Case intDesiredDayOfWeek
                        Case 0 'Monday Sunday
                            intDays = 6
                        Case 1 'Monday Monday
                            intDays = 0
                        Case 2 'Monday Tuesday
                            intDays = 1
                        Case 3 'Monday Wednesday
                            intDays = 2
                        Case 4 'Monday Thursday
                            intDays = 3
                        Case 5 'Monday Friday
                            intDays = 4
                        Case 6 'Monday Saturday
                            intDays = 5
                    End Select
                Case 2 'Tuesday'
                    Select Case intDesiredDayOfWeek
                        Case 0 'Tuesday Sunday
                            intDays = 5
                        Case 1 'Tuesday Monday
                            intDays = 6
                        Case 2 'Tuesday Tuesday
                            intDays = 0
                        Case 3 'Tuesday Wednesday
                            intDays = 1
                        Case 4 'Tuesday Thursday
                            intDays = 2
                        Case 5 'Tuesday Friday
                            intDays = 3
                        Case 6 'Tuesday Saturday
                            intDays = 4
                    End Select
                Case 3 'Wednesday'
                    Select Case intDesiredDayOfWeek
                        Case 0 'Wednesday Sunday
                            intDays = 4
                        Case 1 'Wednesday Monday
                            intDays = 5
                        Case 2 'Wednesday Tuesday
                            intDays = 6
                        Case 3 'Wednesday Wednesday
                            intDays = 0
                        Case 4 'Wednesday Thursday
                            intDays = 1
                        Case 5 'Wednesday Friday
                            intDays = 2
                        Case 6 'Wednesday Saturday
                            intDays = 3
                    End Select
                Case 4 'Thursday'
                    Select Case intDesiredDayOfWeek
                        Case 0 'Thursday Sunday
                            intDays = 3
                        Case 1 'Thursday Monday
                            intDays = 4
                        Case 2 'Thursday Tuesday
                            intDays = 5
                        Case 3 'Thursday Wednesday
                            intDays = 6
                        Case 4 'Thursday Thursday
                            intDays = 0
                        Case 5 'Thursday Friday
                            intDays = 1
                        Case 6 'Thursday Saturday
                            intDays = 2
                    End Select
                Case 5 'Friday'
                    Select Case intDesiredDayOfWeek
                        Case 0 'Friday Sunday
                            intDays = 2
                        Case 1 'Friday Monday
                            intDays = 3
                        Case 2 'Friday Tuesday
                            intDays = 4
                        Case 3 'Friday Wednesday
                            intDays = 5
                        Case 4 'Friday Thursday
                            intDays = 6
                        Case 5 'Friday Friday
                            intDays = 0
                        Case 6 'Friday Saturday
                            intDays = 1
                    End Select
                Case 6 'Saturday'
                    Select Case intDesiredDayOfWeek
                        Case 0 'Saturday Sunday
                            intDays = 1
                        Case 1 'Saturday Monday
                            intDays = 2
                        Case 2 'Saturday Tuesday
                            intDays = 3
                        Case 3 'Saturday Wednesday
                            intDays = 4
                        Case 4 'Saturday Thursday
                            intDays = 5
                        Case 5 'Saturday Friday
                            intDays = 6
                        Case 6 'Saturday Saturday
                            intDays = 0
                    End Select

            End Select
        Catch ex As Exception
            MessageBox.Show("Error GetDaysToAdd ", g_strMachine)
        End Try
        Return intDays
    End Function

End Class
