' Reads, deletes and summarizes rows of the iJob table, and turns job or task data into one-table
' datasets laid out as invoice lines. The generic routines build a parameterized SELECT whose
' WHERE clause comes from the names of the SqlParameters passed in, so a caller picks filters by
' naming parameters after columns. Those routines run on the caller's connection and transaction,
' wrap failures in ApplicationException and let thread aborts pass through. Most specific routines
' open their own connection from gConnectionString. The invoice builders all produce the same six
' columns (Description, SalePrice, Serial, Comment, Qty, ItemNo), so callers can handle their
' output alike.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiJob

#Region "Common Routines"

	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
		Try
			Dim strCriteria As New List(Of String)

			Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"
			For Each aParam As SqlParameter In aspParams
				' The name serves both as the SQL placeholder and, with "@" removed, as the column
				' name, so a name without it could not be bound.
				If Not aParam.ParameterName.StartsWith("@") Then _
				 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				' Trim removes every leading and trailing '@', so "@JobNo" becomes the bracketed
				' column [JobNo].
				strCriteria.Add("[" & aParam.ParameterName.Trim(CChar("@")) & "] = " & aParam.ParameterName)
			Next
			If strCriteria.Count > 0 Then strSql &= " WHERE " & _
			 Join(strCriteria.ToArray, " AND ")

			Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)
				' The caller's parameter objects themselves are attached here, so they cannot
				' already sit in another command's parameter collection; SqlClient rejects a
				' parameter that does.
				cmdCommand.Parameters.AddRange(aspParams)
				Using adpAdapter As New SqlDataAdapter(cmdCommand)
					GetRecord = New clsDsiJob()
					adpAdapter.Fill(GetRecord, "iJob")
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			' Thread aborts are rethrown as they are, so the general handler below does not wrap
			' them.
			Throw
		Catch ex As Exception
			' Any other failure is wrapped with the table name and the original message, and the
			' original is kept as the inner exception. This includes the missing-'@' check above.
			Throw New ApplicationException("clsDbiJob.GetRecord: Error retrieving data " & _
			 "from table ""iJob"": " & ex.Message, ex)
		End Try

	End Function

	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
		Try
			Dim strCriteria As New List(Of String)

			Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"
			For Each aParam As SqlParameter In aspParams
				If Not aParam.ParameterName.StartsWith("@") Then _
				 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aParam.ParameterName)
				' The runtime type of Value decides the operator, so Long, Boolean, date, Nothing
				' or DBNull values still compare with "=".
				If TypeOf aParam.Value Is String Then
					strCriteria.Add("[" & aParam.ParameterName.Trim(CChar("@")) & "] LIKE " & aParam.ParameterName)
				Else
					strCriteria.Add("[" & aParam.ParameterName.Trim(CChar("@")) & "] = " & aParam.ParameterName)
				End If
			Next
			If strCriteria.Count > 0 Then strSql &= " WHERE " & _
			 Join(strCriteria.ToArray, " AND ")

			Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)
				cmdCommand.Parameters.AddRange(aspParams)
				Using adpAdapter As New SqlDataAdapter(cmdCommand)
					GetRecordLike = New clsDsiJob()
					adpAdapter.Fill(GetRecordLike, "iJob")
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetRecord: Error retrieving data " & _
			 "from table ""iJob"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Deletes by JobID on a connection this method opens and closes itself, so the delete runs
	''' outside any caller transaction. An ID with no matching row deletes nothing and raises no
	''' error.
	''' </summary>
	Friend Shared Sub Delete(ByVal lngJobID As Long)
		Try
			Dim strSql As String = "DELETE FROM [iJob]" & _
			 " WHERE [JobID] = @JobID"
			Using cnn As New SqlConnection(gConnectionString)
				cnn.Open()

				Using cmdCommand As New SqlCommand(strSql, cnn)
					cmdCommand.Parameters.AddWithValue("@JobID", lngJobID)

					cmdCommand.ExecuteNonQuery()
				End Using

				cnn.Close()
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.Delete: Error deleting data " & _
			 "from table ""iJob"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' The caller's connection must already be open. No transaction is set on the command, so the
	''' connection must not have a pending local transaction, or SqlClient rejects the command.
	''' </summary>
	Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal lngJobID As Long)
		Try
			Dim strSql As String = "DELETE FROM [iJob]" & _
			 " WHERE [JobID] = @JobID"
			Using cmdCommand As New SqlCommand(strSql, scConnection)
				cmdCommand.Parameters.AddWithValue("@JobID", lngJobID)

				cmdCommand.ExecuteNonQuery()
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.Delete: Error deleting data " & _
			 "from table ""iJob"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Runs inside the caller's transaction, so the delete commits or rolls back with the rest of
	''' the caller's work.
	''' </summary>
	Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngJobID As Long)
		Try
			Dim strSql As String = "DELETE FROM [iJob]" & _
			 " WHERE [JobID] = @JobID"
			Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)
				cmdCommand.Parameters.AddWithValue("@JobID", lngJobID)

				cmdCommand.ExecuteNonQuery()
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.Delete: Error deleting data " & _
			 "from table ""iJob"": " & ex.Message, ex)
		End Try

	End Sub

#End Region

#Region "Specific Routines"

	''' <summary>
	''' Runs on the caller's connection, which must be open and free of another open reader. Returns
	''' "" when no row matches; if several rows come back, the last one read wins.
	''' </summary>
	Friend Shared Function GetJobNumber(ByVal cnn As SqlConnection, ByVal lngJobID As Long) As String
		GetJobNumber = ""
		Dim strSelect As String = "SELECT JobNo FROM iJob WHERE (JobID = @JobID)"
		Dim cmd As New SqlCommand(strSelect, cnn)
		With cmd
			.Parameters.AddWithValue("@JobID", lngJobID).Value = lngJobID
		End With
		Dim dr As SqlDataReader = cmd.ExecuteReader()
		While dr.Read()
			GetJobNumber = CStr(dr("JobNo"))
		End While
		dr.Close()
	End Function

	''' <summary>
	''' Returns True as soon as the reader yields any row for the job and False otherwise. Opens and
	''' closes its own connection.
	''' </summary>
	Friend Shared Function CheckRecertificationTask(ByVal lngJobID As Long) As Boolean
		Dim strSQL As String
		strSQL = "SELECT iTaskID, TaskNumber, TaskDate, JobID, TaskDescription, TaskPriorityID, TaskOrder, TaskDuration, TaskStatusID, TaskStartDate, TaskCompleteDate, TaskAssignToID, TaskPercentageComplete, TaskComment, TaskIsInvoiced, TaskDurationHours, TaskDurationMins, TaskIsFabrication, TaskIsEmailNotification" & " FROM iTask" & " WHERE(JobID = @JobID) AND ()"
		Dim check As Boolean = False
		Using cnn As New SqlConnection(gConnectionString)
			Dim cmd As New SqlCommand(strSQL, cnn)
			cnn.Open()
			With cmd
				.Parameters.AddWithValue("@JobID", lngJobID).Value = lngJobID
			End With
			Dim dr As SqlDataReader = cmd.ExecuteReader()
			While dr.Read()
				check = True
			End While
			dr.Close()
			cnn.Close()
		End Using
		Return check
	End Function

	''' <summary>
	''' True only when the job has at least one item with a quantity above zero; items with zero or
	''' negative quantities do not count. TOP (1) limits the result to one row, so the read loop
	''' runs at most once.
	''' </summary>
	Friend Shared Function CheckItemRemove(ByVal lngJobID As Long) As Boolean
		Dim strSQL As String
		strSQL = "SELECT TOP (1) JobItemID FROM iJobItem WHERE (JobID = @JobID) AND (JobItemQty > 0)"
		Dim check As Boolean = False
		Using cnn As New SqlConnection(gConnectionString)
			Dim cmd As New SqlCommand(strSQL, cnn)
			cnn.Open()
			With cmd
				.Parameters.AddWithValue("@JobID", lngJobID).Value = lngJobID
			End With
			Dim dr As SqlDataReader = cmd.ExecuteReader()
			While dr.Read()
				check = True
			End While
			dr.Close()
			cnn.Close()
		End Using
		Return check
	End Function

	''' <summary>
	''' Makes sure a job for returned items exists, owned by the first employee contact. Nothing
	''' happens when no employee ID above zero is found.
	''' </summary>
	Friend Shared Sub CreateReturnJob()
		Dim contactid As Long = clsDbContacts.GetFirstEmployeeID()
		Dim checkjob As Boolean
		If contactid > 0 Then
			' A nonzero ID from GetID is taken to mean the job already exists, so Insert below
			' runs only when GetID returns 0.
			Dim joblast As Long = clsDbiJob.GetID(" Return")
			If joblast <> 0 Then
				checkjob = True
			Else
				checkjob = False
			End If
			If checkjob = False Then
				clsDbiJob.Insert("Items with out job is returned to this job.", "Return", Now, Now, True, 0, True, contactid, "", "", "", "", Nothing, Nothing, "", Nothing, Nothing, Nothing, "", Nothing)
			End If
		End If
	End Sub

	''' <summary>
	''' Returns 0 when the job is not found or its JobQuotedPrice is NULL. Otherwise the stored
	''' value is converted to Double.
	''' </summary>
	Friend Shared Function GetQuotedPrice(ByVal lngJobID As Long) As Double
		GetQuotedPrice = 0
		Dim strSQL As String
		strSQL = "SELECT JobQuotedPrice FROM iJob WHERE (JobID = @JobID)"
		Using cnn As New SqlConnection(gConnectionString)
			Dim cmd As New SqlCommand(strSQL, cnn)
			cnn.Open()
			With cmd
				.Parameters.AddWithValue("@JobID", lngJobID).Value = lngJobID
			End With
			Dim dr As SqlDataReader = cmd.ExecuteReader()
			While dr.Read()
				If dr(0) IsNot DBNull.Value Then
					GetQuotedPrice = CDbl(dr(0))
				End If
			End While
			dr.Close()
			cnn.Close()
		End Using
	End Function

	''' <summary>
	''' Builds a one-row invoice table from free input without touching the database. For example,
	''' ("Call-out", 2, 85.5) gives Description "Call-out", Qty 2 and SalePrice 85.5, with Serial,
	''' Comment and ItemNo left blank.
	''' </summary>
	Friend Shared Function GetDataSetInvoiceByInput(ByVal strDescription As String, ByVal intQty As Integer, ByVal dblAmount As Double) As DataSet
		Dim ds As New DataSet
		Dim dt As New DataTable

		Dim newDescription As New DataColumn("Description", Type.GetType("System.String"))
		Dim newSalePrice As New DataColumn("SalePrice", Type.GetType("System.Double"))
		Dim newSerial As New DataColumn("Serial", Type.GetType("System.String"))
		Dim newComment As New DataColumn("Comment", Type.GetType("System.String"))
		Dim newQty As New DataColumn("Qty", Type.GetType("System.Int32"))
		Dim newItemNo As New DataColumn("ItemNo", Type.GetType("System.String"))

		dt.Columns.Add(newDescription)
		dt.Columns.Add(newSalePrice)
		dt.Columns.Add(newSerial)
		dt.Columns.Add(newComment)
		dt.Columns.Add(newQty)
		dt.Columns.Add(newItemNo)
		Dim dr As DataRow
		dr = dt.NewRow()
		dr("Description") = strDescription
		dr("SalePrice") = dblAmount
		dr("Serial") = ""
		dr("Comment") = ""
		dr("Qty") = intQty
		dr("ItemNo") = ""

		dt.Rows.Add(dr)
		ds.Tables.Add(dt)

		Return ds
	End Function

	Friend Shared Function GetDataSetInvoiceByJob(ByVal lngJobID As Long, ByVal blnComplete As Boolean) As DataSet
		Dim ds As New DataSet
		Dim db As New DataSet

		Dim spa(0) As SqlParameter
		spa(0) = New SqlParameter("@JobID", lngJobID)

		ds = GetDataSet(spa)

		'fill invoice table
		Dim dtInvoice As New DataTable

		Dim newDescription As New DataColumn("Description", Type.GetType("System.String"))
		Dim newSalePrice As New DataColumn("SalePrice", Type.GetType("System.Double"))
		Dim newSerial As New DataColumn("Serial", Type.GetType("System.String"))
		Dim newComment As New DataColumn("Comment", Type.GetType("System.String"))
		Dim newQty As New DataColumn("Qty", Type.GetType("System.Int32"))
		Dim newItemNo As New DataColumn("ItemNo", Type.GetType("System.String"))

		dtInvoice.Columns.Add(newDescription)
		dtInvoice.Columns.Add(newSalePrice)
		dtInvoice.Columns.Add(newSerial)
		dtInvoice.Columns.Add(newComment)
		dtInvoice.Columns.Add(newQty)
		dtInvoice.Columns.Add(newItemNo)

		For I As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
			Dim dr As DataRow
			dr = dtInvoice.NewRow()
			dr("Description") = ds.Tables(0).Rows(I)("JobDescription")
			' The value is copied as it is, so a NULL quoted price reaches the invoice line as
			' DBNull.
			dr("SalePrice") = ds.Tables(0).Rows(I)("JobQuotedPrice")
			dr("Serial") = ""
			dr("Comment") = ""
			dr("Qty") = 1
			dr("ItemNo") = ""
			dtInvoice.Rows.Add(dr)
		Next
		db.Tables.Add(dtInvoice)
		Return db
	End Function

	Friend Shared Function GetDataSetInvoiceByTask(ByVal lngJobID As Long, ByVal blnComplete As Boolean) As DataSet
		Dim ds As New DataSet
		Dim db As New DataSet

		' spa(1) declares an array with upper bound 1, holding the two parameters set below.
		Dim spa(1) As SqlParameter
		spa(0) = New SqlParameter("@JobID", lngJobID)

		spa(1) = New SqlParameter("@TaskIsInvoiced", False)
		ds = clsDbiTask.GetDataSet(spa)

		'fill invoice table
		Dim dtInvoice As New DataTable

		Dim newDescription As New DataColumn("Description", Type.GetType("System.String"))
		Dim newSalePrice As New DataColumn("SalePrice", Type.GetType("System.Double"))
		Dim newSerial As New DataColumn("Serial", Type.GetType("System.String"))
		Dim newComment As New DataColumn("Comment", Type.GetType("System.String"))
		Dim newQty As New DataColumn("Qty", Type.GetType("System.Int32"))
		Dim newItemNo As New DataColumn("ItemNo", Type.GetType("System.String"))

		dtInvoice.Columns.Add(newDescription)
		dtInvoice.Columns.Add(newSalePrice)
		dtInvoice.Columns.Add(newSerial)
		dtInvoice.Columns.Add(newComment)
		dtInvoice.Columns.Add(newQty)
		dtInvoice.Columns.Add(newItemNo)

		For I As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
			Dim dr As DataRow
			dr = dtInvoice.NewRow()
			dr("Description") = ds.Tables(0).Rows(I)("TaskDescription")
			' Only the final row index gets the price, so the job's quote is counted once however
			' many tasks there are.
			If I = ds.Tables(0).Rows.Count - 1 Then
				dr("SalePrice") = GetQuotedPrice(lngJobID)
			Else
				dr("SalePrice") = 0
			End If
			dr("Serial") = ""
			dr("Comment") = ""
			dr("Qty") = 1
			dr("ItemNo") = ""
			dtInvoice.Rows.Add(dr)
		Next
		db.Tables.Add(dtInvoice)
		Return db

	End Function

	''' <summary>
	''' Filters jobs by the two flags and by substring matches on number and description, ordered by
	''' start date. A contact ID of 0 selects the query without a contact filter, so jobs of every
	''' employee are returned. For example, strJobNumber "12" becomes "%12%" and matches "J120" and
	''' "A512". A % or _ typed by the user also acts as a wildcard.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal lngContactID As Long, ByVal strJobNumber As String, ByVal strJobDescription As String, ByVal blnIsComplete As Boolean, ByVal blnIsInactive As Boolean) As DataSet
		Dim ds As New DataSet
		Dim strSelect As String
		If lngContactID = 0 Then
			strSelect = "SELECT JobID, JobNo, JobDescription, JobStartDate, JobFinishDate, JobIsInactive, JobPercentageComplete, JobIsComplete, iEmployeeContactContactID, JobContact, JobSite, JobLocation, JobCustomerName, JobIsSentToMYOB, JobSentToMYOBDate, JobAdditionalNote, JobIsProgress, JobIsPending, JobIsSignOff, JobOrderNumber, JobQuotedPrice" & " FROM iJob" & " WHERE (JobIsInactive = @JobIsInactive) AND (JobIsComplete = @JobIsComplete) AND (JobNo LIKE @JobNo) AND (JobDescription LIKE @JobDescription)" & " ORDER BY JobStartDate"
		Else
			strSelect = "SELECT JobID, JobNo, JobDescription, JobStartDate, JobFinishDate, JobIsInactive, JobPercentageComplete, JobIsComplete, iEmployeeContactContactID, JobContact, JobSite, JobLocation, JobCustomerName, JobIsSentToMYOB, JobSentToMYOBDate, JobAdditionalNote, JobIsProgress, JobIsPending, JobIsSignOff, JobOrderNumber, JobQuotedPrice" & " FROM iJob" & " WHERE (JobIsInactive = @JobIsInactive) AND (JobIsComplete = @JobIsComplete) AND (JobNo LIKE @JobNo) AND (JobDescription LIKE @JobDescription) AND (iEmployeeContactContactID = @iEmployeeContactContactID)" & " ORDER BY JobStartDate"
		End If

		Using cnn As New SqlConnection(gConnectionString)
			Dim cmd As New SqlCommand(strSelect, cnn)
			cnn.Open()

			With cmd
				.Parameters.AddWithValue("@JobIsInactive", blnIsInactive).Value = blnIsInactive
				.Parameters.AddWithValue("@JobIsComplete", blnIsComplete).Value = blnIsComplete
				.Parameters.AddWithValue("@JobNo", "%" & strJobNumber & "%").Value = "%" & strJobNumber & "%"
				.Parameters.AddWithValue("@JobDescription", "%" & strJobDescription & "%").Value = "%" & strJobDescription & "%"
				' Added for both query forms, so one parameter block serves both; the contact-free
				' query simply does not refer to it.
				.Parameters.AddWithValue("@iEmployeeContactContactID", lngContactID).Value = lngContactID
			End With

			Dim da As New SqlDataAdapter(cmd)
			da.Fill(ds, "iJob")
			cnn.Close()

		End Using
		Return ds
	End Function

	''' <summary>
	''' Adds clsDbiTimeSheet.CalculateTotalTime for each task ID that clsDbiTask.GetTasksID returns
	''' for the job, so the unit is whatever that method returns. A job with no tasks gives 0. With
	''' Option Strict Off, the row value is converted to Guid implicitly.
	''' </summary>
	Friend Shared Function GetTotalTimeSpent(ByVal lngJobID As Long) As Double
		GetTotalTimeSpent = 0
		Dim ds As DataSet
		Dim iTaskID As Guid
		ds = clsDbiTask.GetTasksID(lngJobID)
		For I As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
			iTaskID = ds.Tables(0).Rows(I)("iTaskID")
			GetTotalTimeSpent += clsDbiTimeSheet.CalculateTotalTime(iTaskID)
		Next
	End Function

	''' <summary>
	''' Lists jobs that have at least one task, because of the inner join. GROUP BY collapses the
	''' join so each job appears once, however many tasks it has. The number and description
	''' substring filters sit in HAVING on grouped columns. A contact ID of 0 drops the employee
	''' filter.
	''' </summary>
	Friend Shared Function GetDataSetTimeSheet(ByVal strJobNumber As String, ByVal strJobDescription As String, ByVal lngContactID As Long, ByVal blnIsComplete As Boolean) As DataSet
		Dim ds As New DataSet
		Dim strSelect As String
		If lngContactID = 0 Then
			strSelect = "SELECT iJob.JobID, iJob.JobNo, iJob.JobDescription, iJob.JobStartDate" & " FROM iJob" & " INNER JOIN iTask ON iJob.JobID = iTask.JobID" & " WHERE (iJob.JobIsComplete = @JobIsComplete) AND (iJob.JobIsInactive = @JobIsInactive)" & "GROUP BY iJob.JobID, iJob.JobNo, iJob.JobDescription, iJob.JobStartDate" & " HAVING (iJob.JobNo LIKE @JobNo) AND (iJob.JobDescription LIKE @JobDescription) "
		Else
			strSelect = "SELECT iJob.JobID, iJob.JobNo, iJob.JobDescription, iJob.JobStartDate" & " FROM iJob" & " INNER JOIN iTask ON iJob.JobID = iTask.JobID" & " WHERE (iJob.JobIsComplete = @JobIsComplete) AND (iJob.iEmployeeContactContactID = @ContactID) AND (iJob.JobIsInactive = @JobIsInactive)" & "GROUP BY iJob.JobID, iJob.JobNo, iJob.JobDescription, iJob.JobStartDate" & " HAVING (iJob.JobNo LIKE @JobNo) AND (iJob.JobDescription LIKE @JobDescription) "
		End If

		Using cnn As New SqlConnection(gConnectionString)
			Dim cmd As New SqlCommand(strSelect, cnn)
			cnn.Open()
			With cmd
				.Parameters.AddWithValue("@JobNo", "%" & strJobNumber & "%").Value = "%" & strJobNumber & "%"
				.Parameters.AddWithValue("@JobIsComplete", blnIsComplete).Value = blnIsComplete
				' Fixed to False, so inactive jobs never appear in this list whatever the caller
				' passes.
				.Parameters.AddWithValue("@JobIsInactive", False).Value = False
				.Parameters.AddWithValue("@ContactID", lngContactID).Value = lngContactID
				.Parameters.AddWithValue("@JobDescription", "%" & strJobDescription & "%").Value = "%" & strJobDescription & "%"
			End With

			Dim da As New SqlDataAdapter(cmd)
			da.Fill(ds, "iJob")
			cnn.Close()

		End Using
		Return ds
	End Function

#End Region


End Class
