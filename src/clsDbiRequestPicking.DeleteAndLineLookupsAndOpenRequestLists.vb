Partial Friend NotInheritable Class clsDbiRequestPicking

    ''' <summary>
    ''' Deletes one request line on a connection of its own. An ID with no row deletes nothing.
    ''' </summary>
    Friend Shared Sub Delete(ByVal guidRequestPickingID As Guid)
        Try
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                cnConnection.Open()
                Using cmdDelete As New SqlClient.SqlCommand("DELETE FROM [iRequestPicking] WHERE [RequestPickingID] = @RequestPickingID", cnConnection)
                    cmdDelete.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)
                    cmdDelete.ExecuteNonQuery()
                End Using
                cnConnection.Close()
            End Using
        Catch excError As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiRequestPicking.Delete: Error deleting data from table ""iRequestPicking"": " & excError.Message, excError)
        End Try
    End Sub

    ''' <summary>
    ''' The line of request guidRequestPickingKey for the item; Guid.Empty when the request has no
    ''' line for it.
    ''' </summary>
    Friend Shared Function GetID(ByVal guidRequestPickingKey As Guid, ByVal lngItemID As Long) As Guid
        Dim objID As Object = GetRequestLineValue("RequestPickingID", guidRequestPickingKey, lngItemID)
        If objID Is Nothing OrElse objID Is DBNull.Value Then Return Guid.Empty
        Return CType(objID, Guid)
    End Function

    ''' <summary>
    ''' The quantity request guidRequestPickingKey asks of the item; 0 when it has no line for it.
    ''' </summary>
    Friend Shared Function GetRequestedQty(ByVal guidRequestPickingKey As Guid, ByVal lngItemID As Long) As Integer
        Dim objQuantity As Object = GetRequestLineValue("RequestPickingQuantity", guidRequestPickingKey, lngItemID)
        If objQuantity Is Nothing OrElse objQuantity Is DBNull.Value Then Return 0
        Return CInt(objQuantity)
    End Function

    Private Shared Function GetRequestLineValue(ByVal strColumn As String, ByVal guidRequestPickingKey As Guid, ByVal lngItemID As Long) As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT " & strColumn & " FROM iRequestPicking WHERE (RequestPickingKey = @RequestPickingKey) AND (ItemID = @ItemID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@RequestPickingKey", guidRequestPickingKey)
                cmdSelect.Parameters.AddWithValue("@ItemID", lngItemID)
                Return cmdSelect.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' When request guidRequestPickingKey was made (dtIssue) and for when it is wanted
    ''' (dtRequired). Both are left as they are when the request is not found or a date is empty.
    ''' </summary>
    Friend Shared Sub GetIssueDate(ByVal guidRequestPickingKey As Guid, ByRef dtIssue As Date, ByRef dtRequired As Date)
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT RequestPickingDate, RequestPickingRequiredDate FROM iRequestPicking WHERE (RequestPickingKey = @RequestPickingKey) ORDER BY RequestPickingDate", cnConnection)
                cmdSelect.Parameters.AddWithValue("@RequestPickingKey", guidRequestPickingKey)
                Using rdrRequest As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    If rdrRequest.Read() Then
                        If rdrRequest("RequestPickingDate") IsNot DBNull.Value Then dtIssue = CDate(rdrRequest("RequestPickingDate"))
                        If rdrRequest("RequestPickingRequiredDate") IsNot DBNull.Value Then dtRequired = CDate(rdrRequest("RequestPickingRequiredDate"))
                    End If
                End Using
            End Using
            cnConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The notes of the job's intCount latest requests (one note per request, newest first, one
    ''' per line); "" when the job has no request.
    ''' </summary>
    Friend Shared Function GetNote(ByVal lngJobID As Long, ByVal intCount As Integer) As String
        Dim lstKeys As New List(Of String)
        Dim lstNotes As New List(Of String)
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT RequestPickingKey, RequestPickingNote FROM iRequestPicking WHERE (JobID = @JobID) ORDER BY RequestPickingDate DESC", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                Using rdrRequest As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    While rdrRequest.Read() AndAlso lstKeys.Count < intCount
                        If Not lstKeys.Contains(rdrRequest("RequestPickingKey").ToString) Then
                            lstKeys.Add(rdrRequest("RequestPickingKey").ToString)
                            If rdrRequest("RequestPickingNote") IsNot DBNull.Value Then lstNotes.Add(CStr(rdrRequest("RequestPickingNote")))
                        End If
                    End While
                End Using
            End Using
            cnConnection.Close()
        End Using
        Return String.Join(vbCrLf, lstNotes.ToArray)
    End Function

    ''' <summary>
    ''' The open (neither marked complete nor given a complete date) request lines of the job for the item, oldest first, with every
    ''' iRequestPicking column.
    ''' </summary>
    Friend Shared Function GetPickingDataSet(ByVal lngJobID As Long, ByVal lngItemID As Long) As DataSet
        Return FillRequestDataSet("SELECT RequestPickingID, JobID, TaskID, ItemID, RequestPickingDate, RequestPickingNote, RequestPickingRequiredDate, RequestPickingQuantity, " &
                                  "RequestPickingRequestedBy, RequestPickingPickedBy, RequestPickingQtyPicked, RequestPickingCompleteDate, RequestPickingCourier, RequestPickingKey, " &
                                  "RequestPickingIsComplete FROM iRequestPicking WHERE (JobID = @JobID) AND (ItemID = @ItemID) " &
                                  "AND ((RequestPickingIsComplete = 0) OR (RequestPickingIsComplete IS NULL)) AND (RequestPickingCompleteDate IS NULL) ORDER BY RequestPickingDate",
                                  New SqlClient.SqlParameter("@JobID", lngJobID), New SqlClient.SqlParameter("@ItemID", lngItemID))
    End Function

    ''' <summary>
    ''' The lines of request guidRequestPickingKey for its printed pick list: ItemNo,
    ''' ItemDescription, ItemTrackedBySerialNumber, RequestPickingNote, RequestPickingQuantity,
    ''' RequestPickingQtyPicked.
    ''' </summary>
    Friend Shared Function GetRequestReportDataSet(ByVal guidRequestPickingKey As Guid) As DataSet
        Return FillRequestDataSet("SELECT iItem.ItemNo, iItem.ItemDescription, iItem.ItemTrackedBySerialNumber, iRequestPicking.RequestPickingNote, " &
                                  "iRequestPicking.RequestPickingQuantity, iRequestPicking.RequestPickingQtyPicked FROM iRequestPicking " &
                                  "INNER JOIN iItem ON iRequestPicking.ItemID = iItem.ItemID WHERE (iRequestPicking.RequestPickingKey = @RequestPickingKey) ORDER BY iItem.ItemNo",
                                  New SqlClient.SqlParameter("@RequestPickingKey", guidRequestPickingKey))
    End Function

    ''' <summary>
    ''' The pick requests that still have open (not complete) lines, one row per request key, for
    ''' jobs whose number and description contain the given texts:
    ''' JobID, JobNo, JobDescription, Request By, RequestPickingNote, RequestPickingRequiredDate,
    ''' Picked By, RequestPickingCompleteDate, RequestPickingCourier, RequestPickingKey.
    ''' GetDataSetItem gives the lines of the same requests.
    ''' </summary>
    Friend Shared Function GetDataSetViewWarning(ByVal strJobNo As String, ByVal strJobDescription As String) As DataSet
        Dim dsRequests As DataSet = FillRequestDataSet("SELECT iRequestPicking.JobID, iJob.JobNo, iJob.JobDescription, " &
                                  "xRequestBy.ContactFirstName + ' ' + xRequestBy.ContactLastName AS [Request By], iRequestPicking.RequestPickingNote, " &
                                  "iRequestPicking.RequestPickingRequiredDate, xPickedBy.ContactFirstName + ' ' + xPickedBy.ContactLastName AS [Picked By], " &
                                  "iRequestPicking.RequestPickingCompleteDate, iRequestPicking.RequestPickingCourier, iRequestPicking.RequestPickingKey " &
                                  "FROM iRequestPicking INNER JOIN iJob ON iRequestPicking.JobID = iJob.JobID " &
                                  "LEFT OUTER JOIN xContacts xRequestBy ON iRequestPicking.RequestPickingRequestedBy = xRequestBy.ContactID " &
                                  "LEFT OUTER JOIN xContacts xPickedBy ON iRequestPicking.RequestPickingPickedBy = xPickedBy.ContactID " &
                                  "WHERE ((iRequestPicking.RequestPickingIsComplete = 0) OR (iRequestPicking.RequestPickingIsComplete IS NULL)) " &
                                  "AND (iJob.JobNo LIKE @JobNo) AND (iJob.JobDescription LIKE @JobDescription) " &
                                  "ORDER BY iRequestPicking.RequestPickingRequiredDate, iRequestPicking.RequestPickingKey",
                                  New SqlClient.SqlParameter("@JobNo", "%" & strJobNo & "%"), New SqlClient.SqlParameter("@JobDescription", "%" & strJobDescription & "%"))
        ' The query gives one row per line; only the first row of each request is kept.
        Dim lstKeys As New List(Of String)
        For Each drRequest As DataRow In dsRequests.Tables(0).Select()
            If lstKeys.Contains(drRequest("RequestPickingKey").ToString) Then
                dsRequests.Tables(0).Rows.Remove(drRequest)
            Else
                lstKeys.Add(drRequest("RequestPickingKey").ToString)
            End If
        Next
        Return dsRequests
    End Function

    ''' <summary>
    ''' The open lines of the requests GetDataSetViewWarning lists for the same texts:
    ''' RequestPickingID, ItemNo, ItemDescription, RequestPickingQuantity, RequestPickingQtyPicked,
    ''' RequestPickingKey.
    ''' </summary>
    Friend Shared Function GetDataSetItem(ByVal strJobNo As String, ByVal strJobDescription As String) As DataSet
        GetDataSetItem = FillRequestDataSet("SELECT iRequestPicking.RequestPickingID, iItem.ItemNo, iItem.ItemDescription, iRequestPicking.RequestPickingQuantity, " &
                                  "iRequestPicking.RequestPickingQtyPicked, iRequestPicking.RequestPickingKey " &
                                  "FROM iRequestPicking INNER JOIN iJob ON iRequestPicking.JobID = iJob.JobID INNER JOIN iItem ON iRequestPicking.ItemID = iItem.ItemID " &
                                  "WHERE ((iRequestPicking.RequestPickingIsComplete = 0) OR (iRequestPicking.RequestPickingIsComplete IS NULL)) " &
                                  "AND (iJob.JobNo LIKE @JobNo) AND (iJob.JobDescription LIKE @JobDescription) ORDER BY iItem.ItemNo",
                                  New SqlClient.SqlParameter("@JobNo", "%" & strJobNo & "%"), New SqlClient.SqlParameter("@JobDescription", "%" & strJobDescription & "%"))
        GetDataSetItem.Tables(0).TableName = "iRequestPickingItem"
    End Function

    Private Shared Function FillRequestDataSet(ByVal strSQLStatement As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Dim dsRequest As New DataSet
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            Using cmdSelect As New SqlClient.SqlCommand(strSQLStatement, cnConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adpRequest As New SqlClient.SqlDataAdapter(cmdSelect)
                    adpRequest.Fill(dsRequest, "iRequestPicking")
                End Using
            End Using
        End Using
        Return dsRequest
    End Function

End Class
