Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Data.Common

Partial Friend NotInheritable Class clsDbiTask
	''' <summary>
	''' Select records from the database; auto-fill a DataTable using a user-defined Where clause and Order By.
	''' </summary>
	''' <param name="strOrderBy">SQL Order By expression, if any (exclude the "Order By" text itself).</param>
	''' <returns>clsDtiTask</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTask
		' Purpose:  Select records from the database; auto-fill a DataTable using a user-defined Order By.

		Dim dtiTask As clsDtiTask
		Dim lstWhere As New List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
			strSQL &= " ORDER BY " & strOrderBy

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					' Add parameters to command.
					cmd.Parameters.AddRange(aspParams)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						' Adapter manages opening and closing connection if connection is not already open.
						dtiTask = New clsDtiTask
						da.Fill(dtiTask)
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the DataTable
		' back to the calling routine.
		Return dtiTask

	End Function
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTask
		' Purpose:  Select records from the database; auto-fill a DataTable with no Order By.

		Dim dtiTask As clsDtiTask
		Dim lstWhere As New List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					' Add parameters to command.
					cmd.Parameters.AddRange(aspParams)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						' Adapter manages opening and closing connection if connection is not already open.
						dtiTask = New clsDtiTask
						da.Fill(dtiTask)
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the DataTable
		' back to the calling routine.
		Return dtiTask

	End Function
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTask
		' Purpose:  Select records from the database; auto-fill a DataTable using a user-defined Order By.

		Dim dtiTask As clsDtiTask
		Dim lstWhere As New List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
			strSQL &= " ORDER BY " & strOrderBy

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					' Add parameters to command.
					cmd.Parameters.AddRange(aspParams)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						' Adapter manages opening and closing connection if connection is not already open.
						dtiTask = New clsDtiTask
						da.Fill(dtiTask)
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the DataTable
		' back to the calling routine.
		Return dtiTask

	End Function

	''' <summary>
	''' Select records from the database; auto-fill a DataTable by Primary Key(s).
	''' </summary>
	''' <param name="guidiTaskID">Member of primary key.</param>
	''' <returns>clsDtiTask</returns>
	Friend Shared Function GetDataTable(ByVal guidiTaskID As System.Guid) As clsDtiTask
		' Purpose:  Select records from the database; auto-fill a DataTable.

		Dim dtiTask As clsDtiTask
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask] " & _
				"WHERE [iTaskID] = @iTaskID"

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					' Add parameter to command.
					cmd.Parameters.AddWithValue("@iTaskID", guidiTaskID)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						' Adapter manages opening and closing connection if connection is not already open.
						dtiTask = New clsDtiTask
						da.Fill(dtiTask)
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the DataTable
		' back to the calling routine.
		Return dtiTask

	End Function
	''' <summary>
	''' Select records from the database; auto-fill a DataTable by Primary Key(s); uses a user-specified Order By.
	''' </summary>
	''' <param name="strOrderBy">SQL Order By expression, if any (exclude the "Order By" text itself).</param>
	''' <param name="guidiTaskID">Member of primary key.</param>
	''' <returns>clsDtiTask</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidiTaskID As System.Guid) As clsDtiTask
		' Purpose:  Select records from the database; auto-fill a DataTable using a user-defined Order By.

		Dim dtiTask As clsDtiTask
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask] " & _
				"WHERE [iTaskID] = @iTaskID " & _
				"ORDER BY " & strOrderBy

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					' Add parameter to command.
					cmd.Parameters.AddWithValue("@iTaskID", guidiTaskID)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						' Adapter manages opening and closing connection if connection is not already open.
						dtiTask = New clsDtiTask
						da.Fill(dtiTask)
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataTable: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the DataTable
		' back to the calling routine.
		Return dtiTask

	End Function

	''' <summary>
	''' Select records from the database; auto-fill a Dataset.
	''' </summary>
	''' <returns>clsDsiTask</returns>
	Friend Shared Function GetDataSet() As clsDsiTask
		' Purpose:  Select records from the database; auto-fill a Dataset.

		Dim dsiTask As clsDsiTask
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						' Adapter manages opening and closing connection if connection is not already open.
						dsiTask = New clsDsiTask
						da.Fill(dsiTask, "iTask")
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the Dataset
		' back to the calling routine.
		Return dsiTask

	End Function
	''' <summary>
	''' Select records from the database; auto-fill a Dataset; uses a user-specified Order By.
	''' </summary>
	''' <returns>clsDsiTask</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTask
		' Purpose:  Select records from the database; auto-fill a Dataset; sort.

		Dim dsiTask As clsDsiTask
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask] " & _
				"ORDER BY " & strOrderBy

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						' Adapter manages opening and closing connection if connection is not already open.
						dsiTask = New clsDsiTask
						da.Fill(dsiTask, "iTask")
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the Dataset
		' back to the calling routine.
		Return dsiTask

	End Function
	''' <summary>
	''' Select records from the database; auto-fill a Dataset; uses a user-defined Where clause.
	''' </summary>
	''' <returns>clsDsiTask</returns>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask
		' Purpose:  Select records from the database; auto-fill a Dataset; use a user-defined Where clause.

		Dim dsiTask As clsDsiTask
		Dim lstWhere As New List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					cmd.Parameters.AddRange(aspParams)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						dsiTask = New clsDsiTask
						da.Fill(dsiTask, "iTask")
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the Dataset
		' back to the calling routine.
		Return dsiTask

	End Function
	''' <summary>
	''' Select records from the database; auto-fill a Dataset; uses a user-defined Where clause and Order By.
	''' </summary>
	''' <returns>clsDsiTask</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask
		' Purpose:  Select records from the database; auto-fill a Dataset; use a user-defined Where clause.

		Dim dsiTask As clsDsiTask
		Dim lstWhere As New List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
			strSQL &= " ORDER BY " & strOrderBy

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					cmd.Parameters.AddRange(aspParams)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						dsiTask = New clsDsiTask
						da.Fill(dsiTask, "iTask")
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the Dataset
		' back to the calling routine.
		Return dsiTask

	End Function
	''' <summary>
	''' Select records from the database; auto-fill a Dataset; uses a user-defined Where clause, with Like for string values.
	''' </summary>
	''' <returns>clsDsiTask</returns>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask
		' Purpose:  Select records from the database; auto-fill a Dataset; use a user-defined Where clause.

		Dim dsiTask As clsDsiTask
		Dim lstWhere As New List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					cmd.Parameters.AddRange(aspParams)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						dsiTask = New clsDsiTask
						da.Fill(dsiTask, "iTask")
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the Dataset
		' back to the calling routine.
		Return dsiTask

	End Function
	''' <summary>
	''' Select records from the database; auto-fill a Dataset; uses a user-defined Where clause and Order By.
	''' </summary>
	''' <returns>clsDsiTask</returns>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTask
		' Purpose:  Select records from the database; auto-fill a Dataset; use a user-defined Where clause.

		Dim dsiTask As clsDsiTask
		Dim lstWhere As New List(Of String)
		Dim spParam As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT [iTaskID], [TaskNumber], [TaskDate], [JobID], [TaskDescription], [TaskPriorityID], [TaskOrder], [TaskDuration], [TaskStatusID], [TaskStartDate], [TaskCompleteDate], [TaskAssignToID], [TaskPercentageComplete], [TaskComment], [TaskIsInvoiced], [TaskDurationHours], [TaskDurationMins], [TaskIsFabrication], [TaskIsEmailNotification], [TaskNote], [TaskFixCost] " & _
				"FROM [iTask]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
			strSQL &= " ORDER BY " & strOrderBy

			' Create and open the connection in a using block. This
			' ensures that all resources will be closed and disposed
			' when the code exits.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the connection.
				cnx.Open()

				' Define the command in a using block.
				Using cmd As New SqlCommand(strSQL, cnx)
					cmd.Parameters.AddRange(aspParams)

					' Define the data adapter in a using block.
					Using da As New SqlDataAdapter(cmd)
						dsiTask = New clsDsiTask
						da.Fill(dsiTask, "iTask")
					End Using
				End Using

				' Close the connection.
				cnx.Close()
			End Using
		Catch ex1 As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiTask.GetDataSet: Error retrieving data from table ""iTask"": " & ex.Message, ex)
		End Try

		' Pass the rows that we filled in the Dataset
		' back to the calling routine.
		Return dsiTask

	End Function

End Class
