Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbiRequestPicking

#Region "GetDataSet"
	''' <summary>
	''' Returns every row of iRequestPicking that matches all the given parameters. With no
	''' parameters there is no WHERE clause, so the whole table comes back. String values are
	''' patterns, so '%', '_' and '[' in them act as wildcards and are not matched literally.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
							ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking

		Try
			'Comment each part of the WHERE statement and append it to this list.
			'Later we'll use Join to concatenate the entire WHERE statement
			Dim oLst As New List(Of String)

			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

			' Each parameter name, with its '@' removed, becomes the column name, so it must match
			' a column of iRequestPicking. A String value gives a LIKE test and any other type an
			' equality test, and all tests are joined with AND. For example, @ItemID holding a
			' Guid and @RequestPickingNote holding "%late%" give "WHERE [ItemID] = @ItemID AND
			' [RequestPickingNote] LIKE @RequestPickingNote".
			For Each oParam As SqlParameter In aspParams
				' This is checked before any SQL is built because one name serves twice: as the
				' placeholder in the text, and as the column name once the '@' is removed. Trim
				' strips '@' from both ends of the name.
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If

				'-------------------------------------------------
				'BEGIN parameter-list-controlled WHERE statements

				If TypeOf oParam.Value Is String Then
					'LIKE statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
				Else
					'Equals statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
				End If

				'END parameter-list controlled WHERE statements
				'-------------------------------------------------
			Next

			'-------------------------------------------------------------------------------
			'BEGIN unconditional WHERE statements


			'END unconditional WHERE statements
			'-------------------------------------------------------------------------------

			'Concatenate the list of WHERE statements if any exist
			If oLst.Count > 0 Then strSQL &= " WHERE " & Join(oLst.ToArray(), " AND ")

			'Create a command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add the parameters if any exist
				cmdSelect.Parameters.AddRange(aspParams)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim tblData As New clsDsiRequestPicking

					'Fill the datatable
					daTrans.Fill(tblData, "iRequestPicking")

					' Fill opens the connection if it was closed and closes it afterwards. A
					' connection that was already open is left open. The rows go into the set's
					' table named "iRequestPicking".
					Return tblData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			' Rethrown unchanged so a thread abort keeps its own type instead of being wrapped by
			' the handler below.
			Throw
		Catch ex As Exception
			' Wraps any other failure and keeps the original as InnerException, so the
			' SqlException details stay reachable.
			Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function
	''' <summary>
	''' Works the same as GetDataSetLike, then appends strOrderBy unchanged after ORDER BY. It must
	''' be valid clause text such as "[RequestPickingDate] DESC". An empty string leaves a bare
	''' ORDER BY, which SQL Server rejects.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
							ByVal scConnection As SqlClient.SqlConnection, _
							ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking

		Try
			'Comment each part of the WHERE statement and append it to this list.
			'Later we'll use Join to concatenate the entire WHERE statement
			Dim oLst As New List(Of String)

			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

			' A DBNull.Value parameter becomes "= @Name", which matches no rows under the default
			' ANSI_NULLS setting.
			For Each oParam As SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If

				'-------------------------------------------------
				'BEGIN parameter-list-controlled WHERE statements

				If TypeOf oParam.Value Is String Then
					'LIKE statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
				Else
					'Equals statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
				End If

				'END parameter-list controlled WHERE statements
				'-------------------------------------------------
			Next

			'-------------------------------------------------------------------------------
			'BEGIN unconditional WHERE statements


			'END unconditional WHERE statements
			'-------------------------------------------------------------------------------

			'Concatenate the list of WHERE statements if any exist
			If oLst.Count > 0 Then strSQL &= " WHERE " & Join(oLst.ToArray(), " AND ")

			'Append the ORDER BY statement to the end of the command
			strSQL &= " ORDER BY " & strOrderBy

			'Create a command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add the parameters if any exist
				cmdSelect.Parameters.AddRange(aspParams)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim tblData As New clsDsiRequestPicking

					'Fill the datatable
					daTrans.Fill(tblData, "iRequestPicking")

					Return tblData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Keeps the original exception as InnerException, as in the other overloads.
			Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function
	''' <summary>
	''' Looks up requests by RequestPickingID and returns an empty set when no row has that ID.
	''' AddWithValue sends the Guid as a uniqueidentifier.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRequestPickingID As Guid) As clsDsiRequestPicking

		Try
			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] WHERE [RequestPickingID] = @RequestPickingID"


			'Create a new command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add parameters to the command object

				cmdSelect.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim dsiData As New clsDsiRequestPicking

					'Fill the datatable
					daTrans.Fill(dsiData, "iRequestPicking")

					Return dsiData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function
	''' <summary>
	''' Filters by ID like GetDataSet and appends strOrderBy after ORDER BY. The same rule on
	''' strOrderBy applies as in GetDataSetLikeSort.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
							ByVal scConnection As SqlClient.SqlConnection, ByVal guidRequestPickingID As Guid) As clsDsiRequestPicking

		Try
			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] WHERE [RequestPickingID] = @RequestPickingID ORDER BY " & strOrderBy


			'Create a new command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add parameters to the command object

				cmdSelect.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim dsiData As New clsDsiRequestPicking

					'Fill the datatable
					daTrans.Fill(dsiData, "iRequestPicking")

					Return dsiData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region "GetRecord"

	''' <summary>
	''' Runs the same query as GetDataSet and returns a data set, not a single row.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRequestPickingID As Guid) As clsDsiRequestPicking

		Try
			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] WHERE [RequestPickingID] = @RequestPickingID"


			'Create a new command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add parameters to the command object

				cmdSelect.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim dsiData As New clsDsiRequestPicking

					'Fill the datatable
					daTrans.Fill(dsiData, "iRequestPicking")

					Return dsiData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetRecord: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function
	''' <summary>
	''' Unlike GetRecordLike, every parameter here is an equality test, even when the value is a
	''' String. Wildcard characters in a value are therefore matched literally.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
							ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking

		Try
			'Comment each part of the WHERE statement and append it to this list.
			'Later we'll use Join to concatenate the entire WHERE statement
			Dim oLst As New List(Of String)

			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

			' Each name becomes "[Column] = @Name". For example, @JobID gives "[JobID] = @JobID".
			For Each oParam As SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If

				'-------------------------------------------------
				'BEGIN parameter-list-controlled WHERE statements

				'Equals statement
				oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)

				'END parameter-list controlled WHERE statements
				'-------------------------------------------------
			Next

			'-------------------------------------------------------------------------------
			'BEGIN unconditional WHERE statements


			'END unconditional WHERE statements
			'-------------------------------------------------------------------------------

			'Concatenate the list of WHERE statements if any exist
			If oLst.Count > 0 Then strSQL &= " WHERE " & Join(oLst.ToArray(), " AND ")

			'Create a command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add the parameters if any exist
				cmdSelect.Parameters.AddRange(aspParams)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim tblData As New clsDsiRequestPicking

					'Fill the datatable
					daTrans.Fill(tblData, "iRequestPicking")

					Return tblData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetRecord: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function
	''' <summary>
	''' A String value gives a LIKE test and any other type an equality test, as in GetDataSetLike.
	''' With no parameters, the whole table is returned.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
							ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking

		Try
			'Comment each part of the WHERE statement and append it to this list.
			'Later we'll use Join to concatenate the entire WHERE statement
			Dim oLst As New List(Of String)

			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

			For Each oParam As SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If

				'-------------------------------------------------
				'BEGIN parameter-list-controlled WHERE statements

				If TypeOf oParam.Value Is String Then
					'LIKE statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
				Else
					'Equals statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
				End If

				'END parameter-list controlled WHERE statements
				'-------------------------------------------------
			Next

			'-------------------------------------------------------------------------------
			'BEGIN unconditional WHERE statements


			'END unconditional WHERE statements
			'-------------------------------------------------------------------------------

			'Concatenate the list of WHERE statements if any exist
			If oLst.Count > 0 Then strSQL &= " WHERE " & Join(oLst.ToArray(), " AND ")

			'Create a command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add the parameters if any exist
				cmdSelect.Parameters.AddRange(aspParams)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim tblData As New clsDsiRequestPicking

					'Fill the datatable
					daTrans.Fill(tblData, "iRequestPicking")

					Return tblData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetRecord: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region "GetDataRow overloads"

	''' <summary>
	''' Reads the whole table and keeps only the first row, or returns Nothing when the table is
	''' empty. There is no ORDER BY, so which row comes first is up to the server.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
							ByVal stTransaction As SqlClient.SqlTransaction) As clsDriRequestPicking
		' stTransaction must be the connection's pending transaction when one is open, because
		' SqlClient will not run a command on that connection without it. When no transaction is
		' open, Nothing is accepted.
		Dim driData As clsDriRequestPicking = Nothing

		Try
			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"


			'Create a new command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)


				'Create a dataadapter to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Using tblData As New clsDtiRequestPicking

						'Fill the datatable
						daTrans.Fill(tblData)

						'Return the first row if it was retrieved
						If tblData.Rows.Count > 0 Then
							' Only the first row is kept; any further matches are dropped.
							driData = tblData.Rows(0)
						End If
					End Using
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

		' Nothing here means no row was found. Errors never reach this line because they are
		' thrown above.
		Return driData

	End Function
	''' <summary>
	''' Every parameter is an equality test, as in GetRecord, and the query runs inside
	''' stTransaction. Returns the first matching row or Nothing. When several rows match, the one
	''' returned is not fixed because there is no ORDER BY.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
							ByVal stTransaction As SqlClient.SqlTransaction, _
							ByVal ParamArray aspParams() As SqlParameter) As clsDriRequestPicking
		' Stays Nothing unless a row is found, so callers must test for Nothing rather than expect
		' an exception on no match.
		Dim driData As clsDriRequestPicking = Nothing

		Try
			'Comment each part of the WHERE statement and append it to this list.
			'Later we'll use Join to concatenate the entire WHERE statement
			Dim oLst As New List(Of String)

			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

			' Each name becomes "[Column] = @Name", joined with AND. An empty list leaves no WHERE
			' clause, and the first row of the whole table is returned.
			For Each oParam As SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If

				'-------------------------------------------------
				'BEGIN parameter-list-controlled WHERE statements

				'Equals statement
				oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)

				'END parameter-list controlled WHERE statements
				'-------------------------------------------------
			Next

			'-------------------------------------------------------------------------------
			'BEGIN unconditional WHERE statements


			'END unconditional WHERE statements
			'-------------------------------------------------------------------------------

			'Concatenate the list of WHERE statements if any exist
			If oLst.Count > 0 Then strSQL &= " WHERE " & Join(oLst.ToArray(), " AND ")

			'Create a command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				'Add the parameters if any exist
				cmdSelect.Parameters.AddRange(aspParams)

				'Create a dataadapter to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Using tblData As New clsDtiRequestPicking

						'Fill the datatable
						daTrans.Fill(tblData)

						'Return the first row if it was retrieved
						If tblData.Rows.Count > 0 Then
							driData = tblData.Rows(0)
						End If
					End Using
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

		Return driData

	End Function
	''' <summary>
	''' Applies the same LIKE-or-equality rules as GetDataSetLike, runs inside stTransaction, and
	''' returns the first matching row or Nothing.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
							ByVal stTransaction As SqlClient.SqlTransaction, _
							ByVal ParamArray aspParams() As SqlParameter) As clsDriRequestPicking
		Dim driData As clsDriRequestPicking = Nothing

		Try
			'Comment each part of the WHERE statement and append it to this list.
			'Later we'll use Join to concatenate the entire WHERE statement
			Dim oLst As New List(Of String)

			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

			For Each oParam As SqlParameter In aspParams
				If Not oParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
				End If

				'-------------------------------------------------
				'BEGIN parameter-list-controlled WHERE statements

				If TypeOf oParam.Value Is String Then
					'LIKE statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
				Else
					'Equals statement
					oLst.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
				End If

				'END parameter-list controlled WHERE statements
				'-------------------------------------------------
			Next

			'-------------------------------------------------------------------------------
			'BEGIN unconditional WHERE statements


			'END unconditional WHERE statements
			'-------------------------------------------------------------------------------

			'Concatenate the list of WHERE statements if any exist
			If oLst.Count > 0 Then strSQL &= " WHERE " & Join(oLst.ToArray(), " AND ")

			'Create a command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				'Add the parameters if any exist
				cmdSelect.Parameters.AddRange(aspParams)

				'Create a dataadapter to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Using tblData As New clsDtiRequestPicking

						'Fill the datatable
						daTrans.Fill(tblData)

						'Return the first row if it was retrieved
						If tblData.Rows.Count > 0 Then
							driData = tblData.Rows(0)
						End If
					End Using
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

		Return driData

	End Function
	''' <summary>
	''' Looks up a row by ID inside stTransaction and returns Nothing when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
							ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidRequestPickingID As Guid) As clsDriRequestPicking
		Dim driData As clsDriRequestPicking = Nothing

		Try
			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] WHERE [RequestPickingID] = @RequestPickingID"


			'Create a new command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				'Add parameters to the command object

				cmdSelect.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

				'Create a dataadapted to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Using dtiData As New clsDtiRequestPicking

						'Fill the datatable
						daTrans.Fill(dtiData)

						' An empty table means no match, and Rows(0) would throw, so the count is
						' checked first.
						If dtiData.Rows.Count > 0 Then
							driData = dtiData.Rows(0)
						End If

					End Using
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

		Return driData

	End Function
#End Region

#Region "GetDataTable"

	''' <summary>
	''' Returns the whole table, read inside stTransaction. The table is not disposed here, so the
	''' caller owns it.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiRequestPicking

		Try
			'Begin building the text of the command
			Dim strSQL As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

			'Create a new command object 
			Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				'Create a dataadapter to retrieve data and fill a datatable
				Using daTrans As New SqlClient.SqlDataAdapter(cmdSelect)
					'Instantiate a new DataTable
					Dim tblData As New clsDtiRequestPicking

					'Fill the datatable
					daTrans.Fill(tblData)

					' The Using blocks dispose the command and adapter after the return value is
					' taken, and the table itself is left intact.
					Return tblData
				End Using
			End Using

		Catch thex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & ex.Message, ex)
		End Try

	End Function

#End Region


End Class
