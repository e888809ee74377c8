Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxCompanies

#Region " Insert "

	''' <summary>
	''' Insert a record into table "dbo.xCompanies".
	''' Excludes Identity columns.
	''' </summary>
	''' <returns>The newly generated 64-bit integer identity of the record.</returns>
	Friend Shared Function Insert( _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	) As Int64

		Const strSQL As String = "" _
		& "INSERT INTO [xCompanies] (" _
		 & "[CompanyCode], " _
		 & "[CompanyName], " _
		 & "[CompanyABN], " _
		 & "[CompanyDate], " _
		 & "[CompanyIsActive], " _
		 & "[CompanyNote], " _
		 & "[CompanyTypeID], " _
		 & "[CompanyWebsite], " _
		 & "[CompanyPricingLevel]" _
		 & ") VALUES (" _
		 & "@CompanyCode, " _
		 & "@CompanyName, " _
		 & "@CompanyABN, " _
		 & "@CompanyDate, " _
		 & "@CompanyIsActive, " _
		 & "@CompanyNote, " _
		 & "@CompanyTypeID, " _
		 & "@CompanyWebsite, " _
		 & "@CompanyPricingLevel)" _
		 & ""

		Dim lngReturnID As Int64
		Try

			' Each call opens and disposes its own connection, so this insert cannot take part in
			' a caller's transaction. The overloads taking a connection or transaction serve that
			' case.
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
					scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
					scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
					' SqlDbType.DateTime covers a narrower range than Date. An unset Date
					' (Date.MinValue) falls outside it and the command throws.
					scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
					scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
					scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
					scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
					scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

					' Only this column maps Nothing to NULL. The other string arguments are bound
					' as given, and a parameter whose Value is Nothing is not sent, so the command
					' then fails.
					If strCompanyPricingLevel Is Nothing Then
						scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
					End If

					scCommand.ExecuteNonQuery()
				End Using

				' @@Identity is kept per session, so this query must run on the same connection
				' straight after the insert. A separate connection would not see the new value.
				Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
					' ExecuteScalar returns an Object holding a Decimal, which is converted
					' implicitly to Int64. If the conversion fails, the error is wrapped below.
					lngReturnId = scCommand.ExecuteScalar
				End Using

				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			' Every failure surfaces as ApplicationException carrying this method name, with the
			' original exception kept as InnerException.
			Throw New ApplicationException("clsDbxCompanies.Insert: Error inserting record to table ""xCompanies"": " & ex.Message, ex)
		End Try

		' Reached only when the Try block completed, so the value always comes from the identity
		' query.
		Insert = lngReturnId

	End Function

	''' <summary>
	''' Insert a record into table "dbo.xCompanies".
	''' Includes Identity columns.
	''' </summary>
	Friend Shared Sub Insert( _
		ByVal lngCompanyID As Int64, _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	)

		Const strSQL As String = "" _
		& "INSERT INTO [xCompanies] (" _
		 & "[CompanyID], " _
		 & "[CompanyCode], " _
		 & "[CompanyName], " _
		 & "[CompanyABN], " _
		 & "[CompanyDate], " _
		 & "[CompanyIsActive], " _
		 & "[CompanyNote], " _
		 & "[CompanyTypeID], " _
		 & "[CompanyWebsite], " _
		 & "[CompanyPricingLevel]" _
		 & ") VALUES (" _
		 & "@CompanyID, " _
		 & "@CompanyCode, " _
		 & "@CompanyName, " _
		 & "@CompanyABN, " _
		 & "@CompanyDate, " _
		 & "@CompanyIsActive, " _
		 & "@CompanyNote, " _
		 & "@CompanyTypeID, " _
		 & "@CompanyWebsite, " _
		 & "@CompanyPricingLevel)" _
		 & ""

		Try

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
					scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
					scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
					scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
					scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
					scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
					scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
					scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
					scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

					If strCompanyPricingLevel Is Nothing Then
						scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
					End If

					' With no identity query, nothing is returned. The caller already knows the
					' CompanyID it supplied.
					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Insert: Error inserting record to table ""xCompanies"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Insert a record into table "dbo.xCompanies".
	''' Excludes Identity columns.
	''' </summary>
	''' <returns>The newly generated 64-bit integer identity of the record.</returns>
	Friend Shared Function Insert( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	) As Int64

		Const strSQL As String = "" _
		& "INSERT INTO [xCompanies] (" _
		 & "[CompanyCode], " _
		 & "[CompanyName], " _
		 & "[CompanyABN], " _
		 & "[CompanyDate], " _
		 & "[CompanyIsActive], " _
		 & "[CompanyNote], " _
		 & "[CompanyTypeID], " _
		 & "[CompanyWebsite], " _
		 & "[CompanyPricingLevel]" _
		 & ") VALUES (" _
		 & "@CompanyCode, " _
		 & "@CompanyName, " _
		 & "@CompanyABN, " _
		 & "@CompanyDate, " _
		 & "@CompanyIsActive, " _
		 & "@CompanyNote, " _
		 & "@CompanyTypeID, " _
		 & "@CompanyWebsite, " _
		 & "@CompanyPricingLevel)" _
		 & ""

		Dim lngReturnID As Int64
		Try

			' scConnection must already be open. It is neither opened nor closed here, so the
			' caller owns its lifetime.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
				scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
				scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
				scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
				scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
				scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
				scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
				scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

				If strCompanyPricingLevel Is Nothing Then
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
				End If

				scCommand.ExecuteNonQuery()
			End Using

			' Runs on the caller's connection for the same reason: @@Identity belongs to the
			' session that did the insert.
			Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
				lngReturnId = scCommand.ExecuteScalar
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Insert: Error inserting record to table ""xCompanies"": " & ex.Message, ex)
		End Try

		' Assigned only after a successful insert and identity query.
		Insert = lngReturnId

	End Function

	''' <summary>
	''' Insert a record into table "dbo.xCompanies".
	''' Includes Identity columns.
	''' </summary>
	Friend Shared Sub Insert( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal lngCompanyID As Int64, _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	)

		Const strSQL As String = "" _
		& "INSERT INTO [xCompanies] (" _
		 & "[CompanyID], " _
		 & "[CompanyCode], " _
		 & "[CompanyName], " _
		 & "[CompanyABN], " _
		 & "[CompanyDate], " _
		 & "[CompanyIsActive], " _
		 & "[CompanyNote], " _
		 & "[CompanyTypeID], " _
		 & "[CompanyWebsite], " _
		 & "[CompanyPricingLevel]" _
		 & ") VALUES (" _
		 & "@CompanyID, " _
		 & "@CompanyCode, " _
		 & "@CompanyName, " _
		 & "@CompanyABN, " _
		 & "@CompanyDate, " _
		 & "@CompanyIsActive, " _
		 & "@CompanyNote, " _
		 & "@CompanyTypeID, " _
		 & "@CompanyWebsite, " _
		 & "@CompanyPricingLevel)" _
		 & ""

		Try

			' The caller's connection must be open and stays open afterwards.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				' SQL Server accepts a value for an identity column only while IDENTITY_INSERT is
				' on for this table in the same session. The caller has to arrange that on
				' scConnection.
				scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
				scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
				scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
				scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
				scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
				scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
				scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
				scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
				scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

				If strCompanyPricingLevel Is Nothing Then
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
				End If

				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Insert: Error inserting record to table ""xCompanies"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Insert a record into table "dbo.xCompanies".
	''' Excludes Identity columns.
	''' </summary>
	''' <returns>The newly generated 64-bit integer identity of the record.</returns>
	Friend Shared Function Insert( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	) As Int64

		Const strSQL As String = "" _
		& "INSERT INTO [xCompanies] (" _
		 & "[CompanyCode], " _
		 & "[CompanyName], " _
		 & "[CompanyABN], " _
		 & "[CompanyDate], " _
		 & "[CompanyIsActive], " _
		 & "[CompanyNote], " _
		 & "[CompanyTypeID], " _
		 & "[CompanyWebsite], " _
		 & "[CompanyPricingLevel]" _
		 & ") VALUES (" _
		 & "@CompanyCode, " _
		 & "@CompanyName, " _
		 & "@CompanyABN, " _
		 & "@CompanyDate, " _
		 & "@CompanyIsActive, " _
		 & "@CompanyNote, " _
		 & "@CompanyTypeID, " _
		 & "@CompanyWebsite, " _
		 & "@CompanyPricingLevel)" _
		 & ""

		Dim lngReturnID As Int64
		Try

			' stTransaction must be the transaction currently open on scConnection; any other
			' value makes execution throw InvalidOperationException.
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
				scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
				scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
				scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
				scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
				scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
				scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
				scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

				If strCompanyPricingLevel Is Nothing Then
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
				End If

				scCommand.ExecuteNonQuery()
			End Using

			' A command on a connection with a pending transaction must carry that transaction, so
			' the identity query gets stTransaction too.
			Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
				lngReturnId = scCommand.ExecuteScalar
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Insert: Error inserting record to table ""xCompanies"": " & ex.Message, ex)
		End Try

		' Assigned only after both commands ran inside the caller's transaction. The row stays
		' uncommitted until the caller commits.
		Insert = lngReturnId

	End Function

	''' <summary>
	''' Insert a record into table "dbo.xCompanies".
	''' Includes Identity columns.
	''' </summary>
	Friend Shared Sub Insert( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
		ByVal lngCompanyID As Int64, _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	)

		Const strSQL As String = "" _
		& "INSERT INTO [xCompanies] (" _
		 & "[CompanyID], " _
		 & "[CompanyCode], " _
		 & "[CompanyName], " _
		 & "[CompanyABN], " _
		 & "[CompanyDate], " _
		 & "[CompanyIsActive], " _
		 & "[CompanyNote], " _
		 & "[CompanyTypeID], " _
		 & "[CompanyWebsite], " _
		 & "[CompanyPricingLevel]" _
		 & ") VALUES (" _
		 & "@CompanyID, " _
		 & "@CompanyCode, " _
		 & "@CompanyName, " _
		 & "@CompanyABN, " _
		 & "@CompanyDate, " _
		 & "@CompanyIsActive, " _
		 & "@CompanyNote, " _
		 & "@CompanyTypeID, " _
		 & "@CompanyWebsite, " _
		 & "@CompanyPricingLevel)" _
		 & ""

		Try

			' stTransaction must be the transaction open on scConnection, or execution throws.
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				' As with the connection overload, IDENTITY_INSERT has to be on for this table in
				' this session for an explicit CompanyID to be accepted.
				scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
				scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
				scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
				scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
				scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
				scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
				scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
				scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
				scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

				If strCompanyPricingLevel Is Nothing Then
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
				End If

				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Insert: Error inserting record to table ""xCompanies"": " & ex.Message, ex)
		End Try

	End Sub

#End Region

#Region " Update "

	''' <summary>
	''' Update a record in the database table "dbo.xCompanies".
	''' </summary>
	Friend Shared Sub Update( _
		ByVal lngCompanyID As Int64, _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	)

		' Every column is overwritten, so callers must pass the current values of fields they do
		' not mean to change. The ParamArray overload touches only the columns given.
		Const strSQL As String = "" _
		& "UPDATE [xCompanies] SET " _
		 & "[CompanyCode] = @CompanyCode, " _
		 & "[CompanyName] = @CompanyName, " _
		 & "[CompanyABN] = @CompanyABN, " _
		 & "[CompanyDate] = @CompanyDate, " _
		 & "[CompanyIsActive] = @CompanyIsActive, " _
		 & "[CompanyNote] = @CompanyNote, " _
		 & "[CompanyTypeID] = @CompanyTypeID, " _
		 & "[CompanyWebsite] = @CompanyWebsite, " _
		 & "[CompanyPricingLevel] = @CompanyPricingLevel " _
		 & "WHERE [CompanyID] = @CompanyID" _
		 & ""

		Try

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
					scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
					scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
					scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
					scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
					scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
					scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
					scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
					scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

					If strCompanyPricingLevel Is Nothing Then
						scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
					End If

					' The row count is discarded, so an unknown CompanyID changes nothing and
					' raises no error.
					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Update: Error updating record in table ""xCompanies"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Update specified columns in a record of the database table "dbo.xCompanies".
	''' </summary>
	''' <remarks>
	''' Use this method only to UPDATE specified columns of the record.
	''' Each parameter name must be "@" followed by the column name.
	''' </remarks>
	Friend Shared Sub Update(ByVal lngCompanyID As Int64, _
		ByVal ParamArray aspParams As SqlParameter() _
	)

		Dim slstColumns As New List(Of String)

		Try

			For Each spParam As SqlParameter In aspParams
				' Only the first character is checked for "@". TrimStart strips it later to form
				' the column name.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' The name goes into the SQL text, not just into a parameter value, so anything
				' other than a letter, digit or underscore is refused. IsLetterOrDigit also
				' accepts non-ASCII letters. A bare "@" passes both checks and yields "[] = @",
				' which the server rejects.
				For Each chrName As Char In spParam.ParameterName.Substring(1)
					If Not (Char.IsLetterOrDigit(chrName) OrElse chrName = "_"c) Then
						Throw New ApplicationException("Parameter name contains invalid characters. Parameter: " & spParam.ParameterName)
					End If
				Next
				' The name after "@" is spliced into the SQL text as the column name. For example,
				' "@CompanyNote" becomes "[CompanyNote] = @CompanyNote", so it must be an exact
				' column name of xCompanies.
				slstColumns.Add("[" & spParam.ParameterName.TrimStart("@") & "] = " & spParam.ParameterName)
			Next

			' With no parameters passed, the SET list is empty and the server rejects the
			' statement; that error comes back wrapped below. @CompanyID is always bound
			' separately, so it must not also appear among the passed parameters.
			Dim strSQL As String = "UPDATE [xCompanies] SET " _
				 & String.Join(", ", slstColumns.ToArray) & " WHERE [CompanyID] = @CompanyID" _
				 & ""

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
					' A SqlParameter can belong to only one parameter collection. Each call
					' therefore needs new parameter objects, and objects already added to another
					' command make this throw.
					scCommand.Parameters.AddRange(aspParams)

					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			' The ApplicationExceptions thrown above for bad parameter names are also caught here,
			' so they reach the caller wrapped a second time.
			Throw New ApplicationException("clsDbxCompanies.Update: Error updating record in table ""xCompanies"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Update a record in the database table "dbo.xCompanies".
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal lngCompanyID As Int64, _
		ByVal strCompanyCode As String, _
		ByVal strCompanyName As String, _
		ByVal strCompanyABN As String, _
		ByVal dtCompanyDate As Date, _
		ByVal blnCompanyIsActive As Boolean, _
		ByVal strCompanyNote As String, _
		ByVal lngCompanyTypeID As Int64, _
		ByVal strCompanyWebsite As String, _
		ByVal strCompanyPricingLevel As String _
	)

		Const strSQL As String = "" _
		& "UPDATE [xCompanies] SET " _
		 & "[CompanyCode] = @CompanyCode, " _
		 & "[CompanyName] = @CompanyName, " _
		 & "[CompanyABN] = @CompanyABN, " _
		 & "[CompanyDate] = @CompanyDate, " _
		 & "[CompanyIsActive] = @CompanyIsActive, " _
		 & "[CompanyNote] = @CompanyNote, " _
		 & "[CompanyTypeID] = @CompanyTypeID, " _
		 & "[CompanyWebsite] = @CompanyWebsite, " _
		 & "[CompanyPricingLevel] = @CompanyPricingLevel " _
		 & "WHERE [CompanyID] = @CompanyID" _
		 & ""

		Try

			' The caller's connection must be open. It is left open for further work by the
			' caller.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
				scCommand.Parameters.Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
				scCommand.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
				scCommand.Parameters.Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
				scCommand.Parameters.Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
				scCommand.Parameters.Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
				scCommand.Parameters.Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
				scCommand.Parameters.Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
				scCommand.Parameters.Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite

				If strCompanyPricingLevel Is Nothing Then
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
				End If

				' As above, an unknown CompanyID updates no rows without any error.
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Update: Error updating record in table ""xCompanies"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Update specified columns in a record of the database table "dbo.xCompanies".
	''' </summary>
	''' <remarks>
	''' Use this method only to UPDATE specified columns of the record.
	''' Each parameter name must be "@" followed by the column name.
	''' </remarks>
	Friend Shared Sub Update( _
		ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal lngCompanyID As Int64, _
		ByVal ParamArray aspParams As SqlParameter() _
	)

		Dim slstColumns As New List(Of String)

		Try

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				For Each chrName As Char In spParam.ParameterName.Substring(1)
					If Not (Char.IsLetterOrDigit(chrName) OrElse chrName = "_"c) Then
						Throw New ApplicationException("Parameter name contains invalid characters. Parameter: " & spParam.ParameterName)
					End If
				Next
				' For example, "@CompanyName" becomes "[CompanyName] = @CompanyName". Only the
				' checked characters can reach the SQL text.
				slstColumns.Add("[" & spParam.ParameterName.TrimStart("@") & "] = " & spParam.ParameterName)
			Next

			' Same rules as the other column-list update: an empty list fails at the server, and
			' @CompanyID must not be among the passed parameters.
			Dim strSQL As String = "UPDATE [xCompanies] SET " _
				 & String.Join(", ", slstColumns.ToArray) & " WHERE [CompanyID] = @CompanyID" _
				 & ""

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
				' The passed parameter objects must not already belong to another command's
				' collection.
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Re-throw exceptions raised by a Response.Redirect() 
			' Do not add code that will "swallow" these exceptions
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxCompanies.Update: Error updating record in table ""xCompanies"": " & ex.Message, ex)
		End Try

	End Sub

#End Region

End Class
