' Reads rows of the xCompanyTypes table through a connection and transaction supplied by the
' caller and returns them as typed DataTable or DataSet objects; Delete removes one row by ID on a
' connection it opens itself. The read methods share one pattern. Each builds a SELECT over the
' three columns, may add a WHERE clause built from the names of the SqlParameters passed in, may
' add an ORDER BY through ValidateOrderBy, and fills the result with a SqlDataAdapter. Each
' disposes its adapter and command in a Finally block. Failures other than ThreadAbortException
' are rethrown as an ApplicationException that keeps the original as InnerException. The readers
' run inside the caller's transaction and so see its pending changes, while Delete runs outside
' it.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxCompanyTypes

#Region "Generated Code"

	#Region "Methods that Return DataTable using ORDER BY"

		''' <summary>
		''' Returns a typed DataTable filtered by the given parameters, where string values match
		''' with LIKE and other values match exactly, sorted by strOrderBy. With no parameters,
		''' every row is returned in the requested order.
		''' </summary>
		Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtxCompanyTypes
			Try
				' Collects one condition per parameter, to be combined with AND. The list stays
				' empty when aspParams has no elements.
				Dim lstWheres As New List(Of String)()

				Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				For Each spParam As SqlParameter In aspParams
					' Each parameter's name does double duty, as the placeholder in the SQL and,
					' without its '@', as the column name. A name without the prefix is rejected
					' before any SQL is built.
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' The choice between LIKE and = depends only on the runtime type of Value. A
					' DBNull or numeric value therefore gets =, and a String gets LIKE, so the
					' caller puts any % or _ wildcards into the value itself.
					If TypeOf spParam.Value Is String Then
						' Trim removes '@' from both ends of the name. Example: a parameter
						' @CompanyTypeName with value "Sup%" yields "[CompanyTypeName] LIKE
						' @CompanyTypeName".
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next

				If lstWheres.Count > 0 Then
					' Conditions are joined with AND. Example: @CompanyTypeName = "A%" and
					' @CompanyTypeShow = True give " WHERE [CompanyTypeName] LIKE @CompanyTypeName
					' AND [CompanyTypeShow] = @CompanyTypeShow".
					strSQL &= " WHERE " & Join(lstWheres.ToArray(), " AND ")
				End If
				' The ORDER BY text is the one part of the statement that is not parameterized. It
				' comes from ValidateOrderBy rather than from strOrderBy directly, and it is
				' appended after the WHERE clause because SQL requires that order.
				strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

				Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
				Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

				Try
					' The command must carry the transaction. SqlClient refuses to execute a
					' command on a connection with a pending transaction unless Transaction is set
					' to it.
					scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

					' The caller's own SqlParameter objects are attached here, so their names must
					' match the placeholders written into the WHERE clause above.
					scmCommand.Parameters.AddRange(aspParams)

					sdaReader = New SqlClient.SqlDataAdapter(scmCommand)
					Dim dtData As New clsDtxCompanyTypes()
					' Fill opens a closed connection and closes it again afterwards, but it leaves
					' an already open connection open. Connection state therefore stays with the
					' caller.
					sdaReader.Fill(dtData)
					Return dtData
				Finally
					' This inner Finally disposes the adapter and command before the outer Catch
					' wraps any error, so they are released on both the success and the failure
					' path.
					If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
					If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
				End Try
			Catch excError As System.Threading.ThreadAbortException
				' ThreadAbortException is rethrown unchanged so that it is not wrapped in an
				' ApplicationException like the other errors.
				Throw
			Catch excError As Exception
				' The original exception's message is appended and the exception itself is kept as
				' InnerException, so callers can still reach SqlException details.
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			End Try
		End Function

		''' <summary>
		''' Returns a typed DataTable holding the rows whose CompanyTypeID equals the given value.
		''' The table is empty when no row has that ID.
		''' </summary>
		Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngCompanyTypeID As Long) As clsDtxCompanyTypes
			Try
				Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID"
				Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
				Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

				Try
					scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

					' AddWithValue infers the SQL type from the .NET Long, which maps to bigint.
					scmCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)

					sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dtData As New clsDtxCompanyTypes()
					sdaReader.Fill(dtData)
					Return dtData
				Finally
					If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
					If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
				End Try
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			End Try
		End Function

		''' <summary>
		''' Same ID lookup as GetDataTable, with an ORDER BY added from strOrderBy.
		''' </summary>
		Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, lngCompanyTypeID As Long) As clsDtxCompanyTypes
			Try
				' The WHERE clause is fixed, so only the ORDER BY part of this statement is built
				' at run time.
				Dim strSQL As String = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID ORDER BY " & ValidateOrderBy(strOrderBy)
				Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
				Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

				Try
					scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

					scmCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)

					sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
					Dim dtData As New clsDtxCompanyTypes()
					sdaReader.Fill(dtData)
					Return dtData
				Finally
					If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
					If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
				End Try
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataTable: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			End Try
		End Function

	#End Region

	#Region "Methods that Return DataSet without filter"

		''' <summary>
		''' Returns every row of the table, unsorted, in a typed DataSet. It differs from the
		''' ParamArray overload below only in having no third argument. When called with just a
		''' connection and transaction, VB overload resolution prefers this overload over the
		''' expanded ParamArray form.
		''' </summary>
		Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				sdaReader = New SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				' Naming the source table maps the result rows into the DataSet table called
				' xCompanyTypes. The adapter creates that table if the typed DataSet lacks one
				' with that name.
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

		''' <summary>
		''' Returns all rows in a typed DataSet, ordered by the validated strOrderBy.
		''' </summary>
		Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] ORDER BY " & ValidateOrderBy(strOrderBy)
				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

	#End Region

	#Region "Methods that Return DataSet"

		Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				Dim lstWheres As New List(Of String)()

				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' The column name is the parameter name with '@' trimmed, so each parameter
					' must be named after a real column of xCompanyTypes, or the query fails when
					' executed.
					lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				Next

				If lstWheres.Count > 0 Then
					strSQL &= " WHERE " & Join(lstWheres.ToArray(), " AND ")
				End If

				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				' The parameter list is attached only after the SQL text is complete, so the
				' placeholders and the parameter collection describe the same set of names.
				scmCommand.Parameters.AddRange(aspParams)
				sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

		''' <summary>
		''' Combines the exact-match filter of the ParamArray GetDataSet with an ORDER BY. An empty
		''' parameter list yields all rows sorted.
		''' </summary>
		Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				Dim lstWheres As New List(Of String)()

				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				Next

				If lstWheres.Count > 0 Then
					strSQL &= " WHERE " & Join(lstWheres.ToArray(), " AND ")
				End If
				' ORDER BY is appended whether or not a WHERE clause was added, so the result is
				' always sorted.
				strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)
				sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

		''' <summary>
		''' DataSet counterpart of the LIKE filtering. String-valued parameters use LIKE and all
		''' others use =, with no sorting.
		''' </summary>
		Friend Shared Function GetDataSetLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				Dim lstWheres As New List(Of String)()

				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' A string value such as "%Ltd" matches any name ending in "Ltd". A value
					' without wildcards behaves like an exact match, apart from how LIKE treats
					' the characters %, _ and [.
					If TypeOf spParam.Value Is String Then
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next

				If lstWheres.Count > 0 Then
					strSQL &= " WHERE " & Join(lstWheres.ToArray(), " AND ")
				End If

				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)
				sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

		''' <summary>
		''' Same LIKE/= filtering as GetDataSetLike, followed by the validated ORDER BY.
		''' </summary>
		Friend Shared Function GetDataSetLikeSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				Dim lstWheres As New List(Of String)()

				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					If TypeOf spParam.Value Is String Then
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next

				If lstWheres.Count > 0 Then
					strSQL &= " WHERE " & Join(lstWheres.ToArray(), " AND ")
				End If
				' The ORDER BY comes last, after any WHERE clause built from the parameters.
				strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)
				sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

		''' <summary>
		''' ID lookup returning a typed DataSet. A Long argument binds to this overload rather than
		''' the ParamArray one, because a Long cannot convert to SqlParameter.
		''' </summary>
		Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction, lngCompanyTypeID As Long) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID"
				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
				sdaReader = New SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetDataSet: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

	#End Region

	#Region "Methods that Return Record"

		''' <summary>
		''' Runs the same ID query as GetDataSet(Long). Only the method name in the wrapped error
		''' message differs. The DataSet holds no rows when no row matches the ID.
		''' </summary>
		Friend Shared Function GetRecord(scConnection As SqlConnection, stTransaction As SqlTransaction, lngCompanyTypeID As Long) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID"
				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
				sdaReader = New SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

		''' <summary>
		''' Exact-match filter returning a DataSet. Nothing limits the result to one row, so several
		''' matching rows are all returned.
		''' </summary>
		Friend Shared Function GetRecord(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				Dim lstWheres As New List(Of String)()

				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' As in GetDataSet, each parameter becomes "[Column] = @Column" whatever the
					' type of its value.
					lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				Next

				If lstWheres.Count > 0 Then
					strSQL &= " WHERE " & Join(lstWheres.ToArray(), " AND ")
				End If

				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)
				sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

		''' <summary>
		''' LIKE-capable variant of GetRecord. String values use LIKE, so a pattern can return many
		''' rows despite the method's name.
		''' </summary>
		Friend Shared Function GetRecordLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxCompanyTypes
			Dim strSQL As String
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			Dim sdaReader As System.Data.SqlClient.SqlDataAdapter = Nothing

			Try
				Dim lstWheres As New List(Of String)()

				strSQL = "SELECT [CompanyTypeID], [CompanyTypeName], [CompanyTypeShow] FROM [xCompanyTypes]"
				For Each spParam As SqlParameter In aspParams
					If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
					' Same type test as the other Like methods. Only an actual String value
					' switches the comparison to LIKE.
					If TypeOf spParam.Value Is String Then
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				Next

				If lstWheres.Count > 0 Then
					strSQL &= " WHERE " & Join(lstWheres.ToArray(), " AND ")
				End If

				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)
				sdaReader = New System.Data.SqlClient.SqlDataAdapter(scmCommand)
				Dim dsData As New clsDsxCompanyTypes()
				sdaReader.Fill(dsData, "xCompanyTypes")
				Return dsData
			Catch excError As System.Threading.ThreadAbortException
				Throw
			Catch excError As Exception
				Throw New ApplicationException("clsDbxCompanyTypes.GetRecord: Error retrieving data from table ""xCompanyTypes"": " & excError.Message, excError)
			Finally
				If Not (sdaReader Is Nothing) Then CType(sdaReader, IDisposable).Dispose()
				If Not (scmCommand Is Nothing) Then CType(scmCommand, IDisposable).Dispose()
			End Try
		End Function

	#End Region


#End Region

	#Region "Custom Code"

	''' <summary>
	''' Deletes the row with the given CompanyTypeID. Unlike the readers, it takes no connection or
	''' transaction, so it commits on its own and is not rolled back with a caller's transaction. A
	''' missing ID deletes nothing and raises no error, since the affected-row count is discarded.
	''' </summary>
	Friend Shared Sub Delete(lngCompanyTypeID As Long)
		Try
			Dim strSQL As String
			Dim scsConnection As SqlConnection
			Dim scmCommand As System.Data.SqlClient.SqlCommand = Nothing
			strSQL = "DELETE FROM [xCompanyTypes] WHERE [CompanyTypeID] = @CompanyTypeID"

			' The connection string comes from ApplicationVariables.gConnectionString. The
			' connection is created outside the inner Try so that its Finally can always dispose
			' it.
			scsConnection = New SqlConnection(ApplicationVariables.gConnectionString)
			Try
				scsConnection.Open()
				scmCommand = New System.Data.SqlClient.SqlCommand(strSQL, scsConnection)
				scmCommand.Parameters.AddWithValue("@CompanyTypeID", lngCompanyTypeID)
				' The return value of ExecuteNonQuery, the number of deleted rows, is not
				' examined.
				scmCommand.ExecuteNonQuery()
				' Close runs only on success. On failure, the Dispose in the Finally closes the
				' connection instead.
				scsConnection.Close()
			Finally
				' The command is disposed before the connection that it uses.
				If Not (scmCommand Is Nothing) Then scmCommand.Dispose()
				If Not (scsConnection Is Nothing) Then scsConnection.Dispose()
			End Try

		Catch excError As System.Threading.ThreadAbortException
			Throw
		Catch excError As Exception
			' A failure to open the connection or to execute the delete surfaces as an
			' ApplicationException naming Delete, with the original exception as InnerException.
			Throw New ApplicationException("clsDbxCompanyTypes.Delete: Error deleting data from table ""xCompanyTypes"": " & excError.Message, excError)
		End Try
	End Sub

	#End Region

End Class
