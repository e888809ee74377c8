Option Strict On
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationStatus
#Region " Get Methods "


	''' <summary>
	''' Returns a data row containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="aspParams">The parameters for the select statement</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataRowLike(New SqlParameter("@FieldName",FieldValue))</CodeExample></remarks>
	Friend Shared Function GetDataRowLike( _
	 ByVal ParamArray aspParams() As SqlParameter _
	) _
	 As clsDriRecertificationStatus

		' This stays Nothing unless a matching row is found.
		Dim drTemp As clsDriRecertificationStatus = Nothing

		Try
			Dim lstrConditions As New List(Of String)()
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus]"

			' loop through the parameters and build the conditional part of the sql statement
			' also, trim the parameter name of the "@" symbol, just in case it was included
			For Each spmParameter As SqlParameter In aspParams
				' The '@' is required, because the same name is used both as the placeholder in
				' the SQL and as the column name once the '@' is removed.
				If Not (spmParameter.ParameterName.StartsWith("@")) Then _
				 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)

				If TypeOf (spmParameter.Value) Is String Then
					' The column name is the parameter name with its '@' removed, so the names
					' must match real columns. For example, "@RecertificationStatus" with "Act%"
					' becomes "[RecertificationStatus] LIKE @RecertificationStatus". String values
					' use LIKE, so % and _ in the value act as wildcards.
					lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] LIKE " & spmParameter.ParameterName)
				Else
					' Any value that is not a String, such as a Guid, an Integer or a Boolean, is
					' compared with '=' instead of LIKE.
					lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
				End If
			Next

			If lstrConditions.Count > 0 Then
				' With no parameters, no WHERE clause is added and the whole table is read.
				strSql &= " WHERE " & Join(lstrConditions.ToArray(), " AND ")
			End If

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					' A SqlParameter can belong to only one command's collection at a time, so the
					' caller's parameter objects cannot be passed to a second call while this one
					' still holds them.
					sqlCmd.Parameters.AddRange(aspParams)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						Using dtiData As New clsDtiRecertificationStatus()
							sqlDad.Fill(dtiData)

							' The first row is returned with no ORDER BY, so when several rows
							' match, which one comes back is not fixed. Nothing is returned when
							' no rows match.
							If dtiData.Rows.Count > 0 Then _
							 drTemp = DirectCast(dtiData.Rows(0), clsDriRecertificationStatus)

						End Using ' dtiData
					End Using ' sqlDad
				End Using ' sqlCmd

				' The Using block closes the connection even when Fill throws, so this explicit
				' Close only runs on the success path.
				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			' Every other failure, including the validation errors thrown above, is wrapped with
			' the table name, and the original exception is kept as InnerException.
			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return drTemp

	End Function ' GetDataRowLike


	''' <summary>
	''' Returns a data row containing data for the record with the specified ID.
	''' </summary>
	''' <param name="guidRecertificationStatusID">Identity column, primary key</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	Friend Shared Function GetDataRow( _
	 ByVal guidRecertificationStatusID As Guid _
	) _
	 As clsDriRecertificationStatus

		Dim drTemp As clsDriRecertificationStatus = Nothing

		Try
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID"


			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					' The ID always travels as a parameter, so the statement text stays the same
					' for every ID.
					sqlCmd.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						Using dtiData As New clsDtiRecertificationStatus()
							sqlDad.Fill(dtiData)

							' When no row has this ID, the method returns Nothing instead of
							' throwing.
							If dtiData.Rows.Count > 0 Then _
							 drTemp = DirectCast(dtiData.Rows(0), clsDriRecertificationStatus)

						End Using ' dtiData
					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return drTemp

	End Function ' GetDataRow


	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataTable()</CodeExample></remarks>
	Friend Shared Function GetDataTable() As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus]"

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					Using sqlDad As New SqlDataAdapter(sqlCmd)
						' The table is created inside the Try block, so it is only returned after
						' Fill completes. A failure throws before anything reaches Return.
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn


		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTable


	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="strOrderBy">A comma delimited string of field names and optionally "ASC" or "DESC"</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataTableSort("LastName ASC, PhoneNumber DESC")</CodeExample></remarks>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String _
	) _
	 As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			' This check runs inside the Try block, so a rejected sort expression reaches the
			' caller wrapped in the ApplicationException below, and its text ends up inside that
			' message.
			If Not IsValidOrderBy(strOrderBy) Then _
			 Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus] ORDER BY " & strOrderBy


			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTableSort


	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="aspParams">The parameters for the select statement</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataTable(New SqlParameter("@FieldName",FieldValue))</CodeExample></remarks>
	Friend Shared Function GetDataTable( _
	 ByVal ParamArray aspParams() As SqlParameter _
	) _
	 As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			Dim lstrConditions As New List(Of String)()
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus]"

			' loop through the parameters and build the conditional part of the sql statement
			' also, trim the parameter name of the "@" symbol, just in case it was included
			For Each spmParameter As SqlParameter In aspParams
				If Not (spmParameter.ParameterName.StartsWith("@")) Then _
				 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)

				' Unlike the Like variants, this compares every parameter with '=', including
				' strings, so wildcard characters in a value are matched literally.
				lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
			Next

			If lstrConditions.Count > 0 Then
				strSql &= " WHERE " & Join(lstrConditions.ToArray(), " AND ")
			End If

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					sqlCmd.Parameters.AddRange(aspParams)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTable


	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="strOrderBy">A comma delimited string of field names and optionally "ASC" or "DESC"</param>
	''' <param name="aspParams">The parameters for the select statement</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataTableSort("LastName ASC, PhoneNumber DESC", New SqlParameter("@FieldName",FieldValue))</CodeExample></remarks>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String, _
	 ByVal ParamArray aspParams() As SqlParameter _
	) _
	 As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			If Not IsValidOrderBy(strOrderBy) Then _
			 Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

			Dim lstrConditions As New List(Of String)()
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus]"

			' loop through the parameters and build the conditional part of the sql statement
			' also, trim the parameter name of the "@" symbol, just in case it was included
			For Each spmParameter As SqlParameter In aspParams
				If Not (spmParameter.ParameterName.StartsWith("@")) Then _
				 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)

				' Several parameters are joined with AND, so each one narrows the result further.
				lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
			Next

			If lstrConditions.Count > 0 Then
				strSql &= " WHERE " & Join(lstrConditions.ToArray(), " AND ")
			End If

			' ORDER BY has to come after the WHERE clause, so it is appended only once the
			' conditions are joined.
			strSql &= " ORDER BY " & strOrderBy

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					sqlCmd.Parameters.AddRange(aspParams)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTableSort


	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="aspParams">The parameters for the select statement</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataTableLike(New SqlParameter("@FieldName",FieldValue))</CodeExample></remarks>
	Friend Shared Function GetDataTableLike( _
	 ByVal ParamArray aspParams() As SqlParameter _
	) _
	 As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			Dim lstrConditions As New List(Of String)()
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus]"

			' loop through the parameters and build the conditional part of the sql statement
			' also, trim the parameter name of the "@" symbol, just in case it was included
			For Each spmParameter As SqlParameter In aspParams
				If Not (spmParameter.ParameterName.StartsWith("@")) Then _
				 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)

				' This matches GetDataRowLike's rule: strings use LIKE and everything else uses
				' '='. The difference is that every matching row is returned.
				If TypeOf (spmParameter.Value) Is String Then
					lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] LIKE " & spmParameter.ParameterName)
				Else
					lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
				End If
			Next

			If lstrConditions.Count > 0 Then
				strSql &= " WHERE " & Join(lstrConditions.ToArray(), " AND ")
			End If

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					sqlCmd.Parameters.AddRange(aspParams)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTableLike

	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="strOrderBy">A comma delimited string of field names and optionally "ASC" or "DESC"</param>
	''' <param name="aspParams">The parameters for the select statement</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataTableLikeSort("LastName ASC, PhoneNumber DESC", New SqlParameter("@FieldName",FieldValue))</CodeExample></remarks>
	Friend Shared Function GetDataTableLikeSort( _
	 ByVal strOrderBy As String, _
	 ByVal ParamArray aspParams() As SqlParameter _
	) _
	 As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			If Not IsValidOrderBy(strOrderBy) Then _
			 Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

			Dim lstrConditions As New List(Of String)()
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus]"

			' loop through the parameters and build the conditional part of the sql statement
			' also, trim the parameter name of the "@" symbol, just in case it was included
			For Each spmParameter As SqlParameter In aspParams
				If Not (spmParameter.ParameterName.StartsWith("@")) Then _
				 Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)

				If TypeOf (spmParameter.Value) Is String Then
					' The conditions and the ORDER BY follow the same rules as GetDataTableLike
					' and GetDataTableSort combined, and the WHERE clause is built before the sort
					' is appended.
					lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] LIKE " & spmParameter.ParameterName)
				Else
					lstrConditions.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
				End If
			Next

			If lstrConditions.Count > 0 Then
				strSql &= " WHERE " & Join(lstrConditions.ToArray(), " AND ")
			End If

			strSql &= " ORDER BY " & strOrderBy

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					sqlCmd.Parameters.AddRange(aspParams)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTableLikeSort


	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="guidRecertificationStatusID">Identity column, primary key</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	Friend Shared Function GetDataTable( _
	 ByVal guidRecertificationStatusID As Guid _
	) _
	 As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID"

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					sqlCmd.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTable


	''' <summary>
	''' Returns a data table containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="strOrderBy">A comma delimited string of field names and optionally "ASC" or "DESC"</param>
	''' <param name="guidRecertificationStatusID">Identity column, primary key</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	''' <remarks>Example:  <CodeExample>clsDbiRecertificationStatus.GetDataTableSort("LastName ASC, PhoneNumber DESC", guidRecertificationStatusID)</CodeExample></remarks>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String, _
	 ByVal guidRecertificationStatusID As Guid _
	) _
	 As clsDtiRecertificationStatus

		Dim dtiTemp As clsDtiRecertificationStatus

		Try
			If Not IsValidOrderBy(strOrderBy) Then _
			 Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

			' The WHERE clause is fixed on the ID and only the sort text varies, which is why the
			' sort text alone is validated.
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID ORDER BY " & strOrderBy

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					sqlCmd.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dtiTemp = New clsDtiRecertificationStatus()
						sqlDad.Fill(dtiTemp)

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dtiTemp

	End Function ' GetDataTableSort


	''' <summary>
	''' Returns a data set containing data for records that meet specified criteria.
	''' </summary>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	Friend Shared Function GetDataSet() As clsDsiRecertificationStatus

		Dim dsiTemp As clsDsiRecertificationStatus

		Try
			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus]"

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dsiTemp = New clsDsiRecertificationStatus()
						' The source table name decides which table in the data set receives the
						' rows. It has to match the typed data set's table name, or Fill adds a
						' separate table.
						sqlDad.Fill(dsiTemp, "iRecertificationStatus")

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dsiTemp

	End Function ' GetDataSet

	''' <summary>
	''' Returns a data set containing data for records that meet specified criteria.
	''' </summary>
	''' <param name="strOrderBy">A comma delimited string of field names and optionally "ASC" or "DESC"</param>
	''' <exception cref="System.ApplicationException">Thrown if method encounters a handled error</exception>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String _
	) _
	 As clsDsiRecertificationStatus

		Dim dsiTemp As clsDsiRecertificationStatus

		' As with the table variants, the data set is only assigned once the sort expression has
		' passed validation.
		Try
			If Not IsValidOrderBy(strOrderBy) Then _
			 Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

			Dim strSql As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] " & _
			 "FROM [iRecertificationStatus] ORDER BY " & strOrderBy

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlCmd As New SqlCommand(strSql, sqlConn)
					Using sqlDad As New SqlDataAdapter(sqlCmd)
						dsiTemp = New clsDsiRecertificationStatus()
						sqlDad.Fill(dsiTemp, "iRecertificationStatus")

					End Using ' sqlDad
				End Using ' sqlCmd

				sqlConn.Close()
			End Using ' sqlConn

		Catch ex As System.Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)

		End Try

		Return dsiTemp

	End Function ' GetDataSetSort


	''' <summary>
	''' Returns True if the sort expression consists only of column names, each optionally followed by "ASC" or "DESC".
	''' </summary>
	''' <param name="strOrderBy">A comma delimited string of field names and optionally "ASC" or "DESC"</param>
	Private Shared Function IsValidOrderBy( _
	 ByVal strOrderBy As String _
	) _
	 As Boolean

		' An empty or missing sort expression is accepted here without checking any items.
		If String.IsNullOrEmpty(strOrderBy) Then Return True

		' Splitting on every comma means a bracketed name that contains a comma is cut in two, and
		' both pieces fail the pattern.
		For Each strItem As String In strOrderBy.Split(","c)
			' Each comma-separated item must be a plain or bracketed column name, optionally
			' dot-qualified, followed by an optional ASC or DESC in any case. For example,
			' "RecertificationStatusOrder DESC, [RecertificationStatus]" passes, while
			' "RecertificationStatus; x" fails. This check is the only thing standing between
			' strOrderBy and the SQL text, because ORDER BY cannot be passed as a parameter.
			If Not Regex.IsMatch(strItem, "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then _
			 Return False
		Next

		Return True

	End Function ' IsValidOrderBy


#End Region ' Get Methods

End Class
