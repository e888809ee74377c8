' Reads and writes rows of the iRecertification table in SQL Server, always through parameterized
' commands. The Update overloads come in two shapes. One sets every non-key column from typed
' arguments. The other builds its SET list from the names of the SqlParameter objects passed in.
' Each shape is offered three ways: with its own connection built from
' ApplicationVariables.gConnectionString, with a caller's open connection, or with a caller's
' connection plus transaction. The query methods select the same thirteen columns into a
' clsDtiRecertification and return either its first row as clsDriRecertification or the whole
' table.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
#Region " clsDbiRecertification (Partial) "
Partial Friend Class clsDbiRecertification

#Region " Update Command "

	''' <summary>
	''' Opens its own connection and updates only the columns named by aspParams, keyed by
	''' RecertificationID. Each parameter name, without its '@', must equal a column name, because
	''' that name becomes both the column and the placeholder. With no parameters the text becomes
	''' "SET  WHERE", which SQL Server rejects, and that surfaces as the wrapped
	''' ApplicationException below.
	''' </summary>
	Friend Shared Sub Update(ByVal guidRecertificationID As Guid, ByVal ParamArray aspParams() As SqlParameter)
		Dim alsFields As New List(Of String)
		Try
			' Build field value expressions
			For Each spThis As SqlParameter In aspParams
				' The name is reused verbatim as the SQL placeholder, so a name without '@' would
				' produce invalid text; it is refused before any SQL is built.
				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If
				' For a parameter named "@RecertificationNote" this adds "[RecertificationNote] =
				' @RecertificationNote", and the pieces are later joined with ", ".
				alsFields.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
			Next

			' The key placeholder in the WHERE clause is not taken from aspParams; it is bound
			' separately once the command exists.
			Dim strUpdate As String = _
			 ("UPDATE [iRecertification] SET " & _
			   String.Join(", ", alsFields.ToArray()) & _
			   " WHERE [RecertificationID] = @RecertificationID")

			' Execute Update statement
			Using cmdUpdate As New SqlConnection(ApplicationVariables.gConnectionString)
				cmdUpdate.Open()
				Using cmdAccess As New SqlCommand(strUpdate, cmdUpdate)
					' The key is added as UniqueIdentifier ahead of the caller's parameters so
					' that @RecertificationID in the WHERE clause always has a value.
					cmdAccess.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
					' AddRange moves the caller's SqlParameter objects into this command's
					' collection. A parameter already held by another command's collection is
					' refused, so each call needs fresh parameter objects.
					cmdAccess.Parameters.AddRange(aspParams)
					cmdAccess.ExecuteNonQuery()
				End Using
				cmdUpdate.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			' A thread abort is passed on unchanged rather than wrapped, so callers still see the
			' real abort.
			Throw

		Catch ex As Exception
			' Any failure, including the missing '@' check above, is wrapped with the table name
			' while the original stays as InnerException. An update that matches no row does not
			' fail and changes nothing.
			Throw New ApplicationException("clsDbiRecertification.Update: Error updating record in table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Sub


	''' <summary>
	''' Sets every non-key column of one row using the caller's connection, which must already be
	''' open because Open is never called here. The command has no transaction, so it cannot run
	''' while that connection has a pending local transaction; the stTransaction overload covers
	''' that case.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationID As Guid, ByVal dtRecertificationDate As DateTime, ByVal decJobID As Decimal?, ByVal strRecertificationSerialNumber As String, ByVal decContactID As Decimal, ByVal strRecertificationBuildingName As String, ByVal guidRecertificationConnectionToStructureID As Guid, ByVal guidRecertificationConditionID As Guid, ByVal guidRecertificationLayoutQualityID As Guid, ByVal guidRecertificationSignageID As Guid, ByVal decRecertificationLatitude As Decimal, ByVal decRecertificationLongitutde As Decimal, ByVal strRecertificationNote As String)
		Try
			' Build SQL Update statement
			Dim strUpdate As String = _
			 ("UPDATE [iRecertification] SET " & _
			   "[RecertificationDate] = @RecertificationDate, " & _
			   "[JobID] = @JobID, " & _
			   "[RecertificationSerialNumber] = @RecertificationSerialNumber, " & _
			   "[ContactID] = @ContactID, " & _
			   "[RecertificationBuildingName] = @RecertificationBuildingName, " & _
			   "[RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID, " & _
			   "[RecertificationConditionID] = @RecertificationConditionID, " & _
			   "[RecertificationLayoutQualityID] = @RecertificationLayoutQualityID, " & _
			   "[RecertificationSignageID] = @RecertificationSignageID, " & _
			   "[RecertificationLatitude] = @RecertificationLatitude, " & _
			   "[RecertificationLongitutde] = @RecertificationLongitutde, " & _
			   "[RecertificationNote] = @RecertificationNote " & _
			   "WHERE [RecertificationID] = @RecertificationID")


			Using cmdUpdate As New SqlCommand(strUpdate, scConnection)
				cmdUpdate.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				cmdUpdate.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
				' Nothing is turned into DBNull so the column is written as NULL. A null parameter
				' Value would instead leave @JobID unsupplied and make the statement fail.
				If decJobID Is Nothing Then
					cmdUpdate.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					cmdUpdate.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				' No size is given for NVarChar parameters, so SqlClient infers the size from the
				' string passed.
				cmdUpdate.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
				cmdUpdate.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				cmdUpdate.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
				cmdUpdate.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
				cmdUpdate.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
				cmdUpdate.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
				cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				' Latitude and longitude are bound as Decimal without precision or scale;
				' SqlClient derives both from the value supplied.
				cmdUpdate.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
				cmdUpdate.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
				cmdUpdate.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
				' The affected-row count is discarded, so a RecertificationID that matches nothing
				' ends quietly with no change.
				cmdUpdate.ExecuteNonQuery()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.Update: Error updating record in table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Sub
	''' <summary>
	''' Same dynamic SET building as the first overload, but it runs on the caller's already open
	''' connection and leaves it open afterward.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationID As Guid, ByVal ParamArray aspParams() As SqlParameter)
		Dim alsFields As New List(Of String)
		Try
			' Build field value expressions
			For Each spThis As SqlParameter In aspParams
				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If
				alsFields.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
			Next

			Dim strUpdate As String = _
			 ("UPDATE [iRecertification] SET " & _
			   String.Join(", ", alsFields.ToArray()) & _
			   " WHERE [RecertificationID] = @RecertificationID")

			' Execute Update statement
			Using cmdAccess As New SqlCommand(strUpdate, scConnection)
				' The key parameter goes in first so the fixed WHERE placeholder is always bound,
				' whatever the caller passes.
				cmdAccess.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				cmdAccess.Parameters.AddRange(aspParams)
				cmdAccess.ExecuteNonQuery()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.Update: Error updating record in table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Sets every non-key column inside the caller's transaction, so the change commits or rolls
	''' back with that transaction. stTransaction must belong to scConnection.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationID As Guid, ByVal dtRecertificationDate As DateTime, ByVal decJobID As Decimal?, ByVal strRecertificationSerialNumber As String, ByVal decContactID As Decimal, ByVal strRecertificationBuildingName As String, ByVal guidRecertificationConnectionToStructureID As Guid, ByVal guidRecertificationConditionID As Guid, ByVal guidRecertificationLayoutQualityID As Guid, ByVal guidRecertificationSignageID As Guid, ByVal decRecertificationLatitude As Decimal, ByVal decRecertificationLongitutde As Decimal, ByVal strRecertificationNote As String)
		Try
			' Build SQL Update statement
			Dim strUpdate As String = _
			 ("UPDATE [iRecertification] SET " & _
			   "[RecertificationDate] = @RecertificationDate, " & _
			   "[JobID] = @JobID, " & _
			   "[RecertificationSerialNumber] = @RecertificationSerialNumber, " & _
			   "[ContactID] = @ContactID, " & _
			   "[RecertificationBuildingName] = @RecertificationBuildingName, " & _
			   "[RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID, " & _
			   "[RecertificationConditionID] = @RecertificationConditionID, " & _
			   "[RecertificationLayoutQualityID] = @RecertificationLayoutQualityID, " & _
			   "[RecertificationSignageID] = @RecertificationSignageID, " & _
			   "[RecertificationLatitude] = @RecertificationLatitude, " & _
			   "[RecertificationLongitutde] = @RecertificationLongitutde, " & _
			   "[RecertificationNote] = @RecertificationNote " & _
			   "WHERE [RecertificationID] = @RecertificationID")


			' Passing stTransaction enlists the command; without it SqlClient refuses to execute
			' on a connection with a pending local transaction.
			Using cmdUpdate As New SqlCommand(strUpdate, scConnection, stTransaction)
				cmdUpdate.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				cmdUpdate.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
				' As in the other fixed overload, a missing job ID is written as NULL through
				' DBNull.
				If decJobID Is Nothing Then
					cmdUpdate.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					cmdUpdate.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				cmdUpdate.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
				cmdUpdate.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				cmdUpdate.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
				cmdUpdate.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
				cmdUpdate.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
				cmdUpdate.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
				cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdUpdate.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
				cmdUpdate.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
				cmdUpdate.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
				cmdUpdate.ExecuteNonQuery()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.Update: Error updating record in table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Sub
	''' <summary>
	''' Dynamic SET building inside the caller's transaction. The names in aspParams must still
	''' match column names exactly, and the parameter objects must not belong to another command.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationID As Guid, ByVal ParamArray aspParams() As SqlParameter)
		Dim alsFields As New List(Of String)
		Try
			' Build field value expressions
			For Each spThis As SqlParameter In aspParams
				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If
				alsFields.Add("[" & spThis.ParameterName.TrimStart("@"c) & "] = " & spThis.ParameterName)
			Next

			Dim strUpdate As String = _
			 ("UPDATE [iRecertification] SET " & _
			   String.Join(", ", alsFields.ToArray()) & _
			   " WHERE [RecertificationID] = @RecertificationID")

			' Execute Update statement
			Using cmdAccess As New SqlCommand(strUpdate, scConnection, stTransaction)
				' The key is bound as UniqueIdentifier before the caller's parameters are
				' attached.
				cmdAccess.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				cmdAccess.Parameters.AddRange(aspParams)
				cmdAccess.ExecuteNonQuery()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.Update: Error updating record in table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Sub

#End Region


#Region " Select Command "

	''' <summary>
	''' Reads the whole table and keeps only the first row it gets. With no ORDER BY, SQL does not
	''' define which row comes first. Returns Nothing when the table is empty.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDriRecertification
		Dim driThis As clsDriRecertification = Nothing
		Try
			' Build SQL Query statement
			Const strSelect As String = _
			 ("SELECT [RecertificationID], " & _
			   "[RecertificationDate], " & _
			   "[JobID], " & _
			   "[RecertificationSerialNumber], " & _
			   "[ContactID], " & _
			   "[RecertificationBuildingName], " & _
			   "[RecertificationConnectionToStructureID], " & _
			   "[RecertificationConditionID], " & _
			   "[RecertificationLayoutQualityID], " & _
			   "[RecertificationSignageID], " & _
			   "[RecertificationLatitude], " & _
			   "[RecertificationLongitutde], " & _
			   "[RecertificationNote] " & _
			   "FROM [iRecertification]")

			' Create required ADO Objects 
			Using cnAccess As New SqlConnection(ApplicationVariables.gConnectionString)
				cnAccess.Open()
				Using cmdAccess As New SqlCommand(strSelect, cnAccess)
					Using daAccess As New SqlDataAdapter(cmdAccess)
						' The filled table is disposed at the end of this block, while the row
						' taken from it is still referenced by driThis and returned.
						Using dtiFill As New clsDtiRecertification
							daAccess.Fill(dtiFill)
							' An empty result leaves driThis as Nothing, which callers must check
							' before use.
							If dtiFill.Rows.Count > 0 Then
								' The cast expects the typed table to hold clsDriRecertification
								' rows. An InvalidCastException here would be wrapped like any
								' other error.
								driThis = CType(dtiFill.Rows(0), clsDriRecertification)
							End If
						End Using
					End Using
				End Using
				cnAccess.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return data entity
		Return driThis
	End Function


	''' <summary>
	''' Returns the first row matching every given column = value pair, joined with AND. With no
	''' parameters it behaves like the parameterless GetDataRow. A DBNull value matches no row,
	''' since "= NULL" is not true in SQL.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertification
		Dim driThis As clsDriRecertification = Nothing
		Try
			' Allocate field value expressions
			Dim alsFields As New List(Of String)

			' Build SQL Query statement
			Dim strSelect As String = _
			 ("SELECT [RecertificationID], " & _
			   "[RecertificationDate], " & _
			   "[JobID], " & _
			   "[RecertificationSerialNumber], " & _
			   "[ContactID], " & _
			   "[RecertificationBuildingName], " & _
			   "[RecertificationConnectionToStructureID], " & _
			   "[RecertificationConditionID], " & _
			   "[RecertificationLayoutQualityID], " & _
			   "[RecertificationSignageID], " & _
			   "[RecertificationLatitude], " & _
			   "[RecertificationLongitutde], " & _
			   "[RecertificationNote] " & _
			   "FROM [iRecertification]")

			' Build field value expressions
			For Each spThis As SqlParameter In aspParams
				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If
				' Trim strips '@' from both ends of the name to get the column. The remaining name
				' must match a column exactly, or SQL Server reports an invalid column.
				alsFields.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
			Next
			If alsFields.Count > 0 Then
				' For "@JobID" and "@ContactID" this appends " WHERE [JobID] = @JobID AND
				' [ContactID] = @ContactID"; VB's Join takes the array first and the separator
				' second.
				strSelect += " WHERE " & Join(alsFields.ToArray, " AND ")
			End If

			' Create required ADO objects
			Using cnAccess As New SqlConnection(ApplicationVariables.gConnectionString)
				cnAccess.Open()
				Using cmdAccess As New SqlCommand(strSelect, cnAccess)
					' The same parameter objects that named the columns are bound here, so each
					' placeholder in the WHERE text has a value.
					cmdAccess.Parameters.AddRange(aspParams)
					Using daAccess As New SqlDataAdapter(cmdAccess)
						Using dtiFill As New clsDtiRecertification
							daAccess.Fill(dtiFill)
							If dtiFill.Rows.Count > 0 Then
								driThis = CType(dtiFill.Rows(0), clsDriRecertification)
							End If
						End Using
					End Using
				End Using
				cnAccess.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return data entity
		Return driThis
	End Function

	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertification
		Dim driThis As clsDriRecertification = Nothing
		Try
			' Allocate field value expressions
			Dim alsFields As New List(Of String)

			' Build SQL Query statement
			Dim strSelect As String = _
			 ("SELECT [RecertificationID], " & _
			   "[RecertificationDate], " & _
			   "[JobID], " & _
			   "[RecertificationSerialNumber], " & _
			   "[ContactID], " & _
			   "[RecertificationBuildingName], " & _
			   "[RecertificationConnectionToStructureID], " & _
			   "[RecertificationConditionID], " & _
			   "[RecertificationLayoutQualityID], " & _
			   "[RecertificationSignageID], " & _
			   "[RecertificationLatitude], " & _
			   "[RecertificationLongitutde], " & _
			   "[RecertificationNote] " & _
			   "FROM [iRecertification]")

			' Build field value expressions
			For Each spThis As SqlParameter In aspParams
				If Not spThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spThis.ParameterName)
				End If
				' The choice depends on the runtime type of Value, so DBNull, Guid, Date and
				' numeric values take the equality branch.
				If TypeOf spThis.Value Is String Then
					alsFields.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
				Else
					alsFields.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
				End If
			Next
			If alsFields.Count > 0 Then
				' All conditions are combined with AND, so every LIKE and equality test must hold
				' for a row to be returned.
				strSelect += " WHERE " & Join(alsFields.ToArray, " AND ")
			End If

			' Create required ADO objects
			Using cnAccess As New SqlConnection(ApplicationVariables.gConnectionString)
				cnAccess.Open()
				Using cmdAccess As New SqlCommand(strSelect, cnAccess)
					cmdAccess.Parameters.AddRange(aspParams)
					Using daAccess As New SqlDataAdapter(cmdAccess)
						Using dtiFill As New clsDtiRecertification
							daAccess.Fill(dtiFill)
							If dtiFill.Rows.Count > 0 Then
								driThis = CType(dtiFill.Rows(0), clsDriRecertification)
							End If
						End Using
					End Using
				End Using
				cnAccess.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return data entity
		Return driThis
	End Function

	''' <summary>
	''' Looks up a single row by its key and returns Nothing when no row has that RecertificationID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal guidRecertificationID As Guid) As clsDriRecertification
		Dim driThis As clsDriRecertification = Nothing
		Try
			' Build SQL Query statement
			Const strSelect As String = _
			 ("SELECT [RecertificationID], " & _
			   "[RecertificationDate], " & _
			   "[JobID], " & _
			   "[RecertificationSerialNumber], " & _
			   "[ContactID], " & _
			   "[RecertificationBuildingName], " & _
			   "[RecertificationConnectionToStructureID], " & _
			   "[RecertificationConditionID], " & _
			   "[RecertificationLayoutQualityID], " & _
			   "[RecertificationSignageID], " & _
			   "[RecertificationLatitude], " & _
			   "[RecertificationLongitutde], " & _
			   "[RecertificationNote] " & _
			   "FROM [iRecertification] " & _
			   "WHERE [RecertificationID] = @RecertificationID")

			' Create required ADO objects
			Using cnAccess As New SqlConnection(ApplicationVariables.gConnectionString)
				cnAccess.Open()
				Using cmdAccess As New SqlCommand(strSelect, cnAccess)
					' AddWithValue infers UniqueIdentifier from the Guid argument, matching the
					' type the Update overloads bind explicitly.
					cmdAccess.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)
					Using daAccess As New SqlDataAdapter(cmdAccess)
						Using dtiFill As New clsDtiRecertification
							daAccess.Fill(dtiFill)
							If dtiFill.Rows.Count > 0 Then
								driThis = CType(dtiFill.Rows(0), clsDriRecertification)
							End If
						End Using
					End Using
				End Using
				cnAccess.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return data entity
		Return driThis
	End Function

	''' <summary>
	''' Returns every row in a new typed table. On success the result is never Nothing, only
	''' possibly empty. The caller owns the table and must dispose it.
	''' </summary>
	Friend Shared Function GetDataTable() As clsDtiRecertification
		Dim dtiThis As clsDtiRecertification
		Try
			' Build SQL Query statement
			Const strSelect As String = _
			 ("SELECT [RecertificationID], " & _
			   "[RecertificationDate], " & _
			   "[JobID], " & _
			   "[RecertificationSerialNumber], " & _
			   "[ContactID], " & _
			   "[RecertificationBuildingName], " & _
			   "[RecertificationConnectionToStructureID], " & _
			   "[RecertificationConditionID], " & _
			   "[RecertificationLayoutQualityID], " & _
			   "[RecertificationSignageID], " & _
			   "[RecertificationLatitude], " & _
			   "[RecertificationLongitutde], " & _
			   "[RecertificationNote] " & _
			   "FROM [iRecertification]")

			' Create required ADO objects
			Using cnAccess As New SqlConnection(ApplicationVariables.gConnectionString)
				cnAccess.Open()
				Using cmdAccess As New SqlCommand(strSelect, cnAccess)
					Using daAccess As New SqlDataAdapter(cmdAccess)
						' The table is created here and not placed in a Using block because it is
						' returned to the caller.
						dtiThis = New clsDtiRecertification
						daAccess.Fill(dtiThis)
					End Using
				End Using
				cnAccess.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return the table
		Return dtiThis
	End Function

	''' <summary>
	''' Returns all rows ordered by strOrderBy, which is appended to the SQL text as is. That is why
	''' its characters are restricted first: only word characters, brackets, whitespace, commas and
	''' dots are allowed.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiRecertification
		Dim dtiThis As clsDtiRecertification
		Try
			' Allow only column names, brackets, commas and sort keywords in the sort clause
			If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				' "[RecertificationDate] DESC, [JobID]" passes the check, while any text
				' containing ';', quotes, parentheses or '-' is refused. An empty string passes
				' but leaves "ORDER BY" with nothing after it, which SQL Server rejects. Nothing
				' makes Regex.IsMatch throw; both failures are wrapped below.
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			End If

			' Build SQL Query statement
			Dim strSelect As String = _
			 ("SELECT [RecertificationID], " & _
			   "[RecertificationDate], " & _
			   "[JobID], " & _
			   "[RecertificationSerialNumber], " & _
			   "[ContactID], " & _
			   "[RecertificationBuildingName], " & _
			   "[RecertificationConnectionToStructureID], " & _
			   "[RecertificationConditionID], " & _
			   "[RecertificationLayoutQualityID], " & _
			   "[RecertificationSignageID], " & _
			   "[RecertificationLatitude], " & _
			   "[RecertificationLongitutde], " & _
			   "[RecertificationNote] " & _
			   "FROM [iRecertification] " & _
			   "ORDER BY " & strOrderBy)

			' Create required ADO Objects
			Using cnAccess As New SqlConnection(ApplicationVariables.gConnectionString)
				cnAccess.Open()
				Using cmdAccess As New SqlCommand(strSelect, cnAccess)
					Using daAccess As New SqlDataAdapter(cmdAccess)
						dtiThis = New clsDtiRecertification
						' As in GetDataTable, the new table goes to the caller undisposed, filled
						' in the order the ORDER BY clause produced.
						daAccess.Fill(dtiThis)
					End Using
				End Using
				cnAccess.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return the table
		Return dtiThis
	End Function

#End Region

End Class
#End Region
