' Reads rows of the iTransactionType table over a SqlConnection and returns them as a filled
' DataSet (the GetRecord methods), a single typed row (the GetDataRow methods) or a typed table
' (the GetDataTable methods). Every method starts from the same three-column SELECT. Some then
' append a WHERE clause built from the names of the caller's SqlParameter objects, and the Sort
' methods append an ORDER BY. A SqlDataAdapter then fills a new container. The GetRecord methods
' run without a transaction, while the GetDataRow and GetDataTable methods pass the caller's
' SqlTransaction to the command so the read can join work already pending on that connection. Any
' failure other than a thread abort is rethrown as an ApplicationException that names the method
' and keeps the original exception as its inner exception.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTransactionType


	''' <summary>
	''' Fetches the row whose key equals lngiTransactionTypeID into a new DataSet. If no row
	''' matches, the DataSet is still returned, and the iTransactionType table in it is empty.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType
		Try
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType] " &
								   "WHERE [iTransactionTypeID] = @iTransactionTypeID"

			' No transaction is given to this command, so it fails if the connection has a pending
			' local transaction. Fill opens a closed connection itself and closes it again
			' afterwards, so the connection may be passed in either state.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				' AddWithValue infers the SQL type from the Long argument, so the key travels as a
				' bigint parameter value rather than as text inside the statement.
				scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsiTransactionType

					' The second argument maps the result set to the DataSet table named
					' "iTransactionType", so callers find the rows under that name.
					sdaAdapter.Fill(dsData, "iTransactionType")

					Return dsData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			' The prefix names the method and the table. The original exception, for example a
			' SqlException, is kept as the inner exception for diagnosis.
			Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
	End Function


	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
		Try
			Dim lstWhere As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			' Build WHERE clause
			For Each spParam In aspParams
				' A name without '@' could not act as a placeholder in the statement, so it is
				' rejected before any SQL is built. The ApplicationException thrown here is caught
				' by the general handler below and wrapped a second time.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Trim removes '@' from both ends of the name. So "@iTransactionTypeNo" becomes
				' the bracketed column [iTransactionTypeNo], while the untrimmed name remains as
				' the placeholder.
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstWhere.Count > 0 Then
				' Two parameters give "WHERE [a] = @a AND [b] = @b". Skipping the empty case keeps
				' the statement from ending in a bare WHERE.
				strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' The same parameter objects that named the conditions are attached here, so every
				' placeholder in the text has a matching value in the collection.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsiTransactionType

					sdaAdapter.Fill(dsData, "iTransactionType")

					Return dsData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
    End Function


	''' <summary>
	''' Works like the parameter overload of GetRecord, except that a parameter whose Value is a
	''' String is compared with LIKE. Wildcards in such a value, such as "Pay%", therefore act as
	''' patterns. All other values are compared with "=".
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
		Try
			Dim lstWhere As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			' Build WHERE clause
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' TypeOf ... Is String is False for Nothing and for DBNull.Value, so those
				' parameters fall through to an equality test.
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsiTransactionType

					sdaAdapter.Fill(dsData, "iTransactionType")

					Return dsData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
    End Function


    ''' <summary>
    ''' Returns the first row of the whole table, read inside the given transaction, or Nothing when
    ''' the table is empty. Without an ORDER BY, SQL Server does not define which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDbiTransactionType.clsDriTransactionType
        ' Starts as Nothing so an empty result returns Nothing rather than raising an error.
        Dim driData As clsDriTransactionType = Nothing

        Try
            Dim strSQL As String = "SELECT " &
                                   "[iTransactionTypeID], " &
                                   "[iTransactionTypeNo], " &
                                   "[iTransactionTypeDescription] " &
                                   "FROM [iTransactionType]"

            ' The transaction must belong to scConnection, or SqlCommand rejects it. Passing it
            ' lets this read see changes already made in that transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtiTransactionType
                        sdaAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' Under Option Strict Off, the DataRow from Rows(0) is converted to
                            ' clsDriTransactionType at run time. If the row is not of that type,
                            ' the conversion throws InvalidCastException, which the handler below
                            ' wraps.
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
        End Try

        Return driData
    End Function
	''' <summary>
	''' Same as the parameterless GetDataRow, but filtered by equality on each parameter. The WHERE
	''' clause is built as in GetRecord, and when several rows match only the first is returned.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
										 ByVal stTransaction As SqlTransaction, _
										 ByVal ParamArray aspParams() As SqlParameter) _
										 As clsDbiTransactionType.clsDriTransactionType
		Dim driData As clsDriTransactionType = Nothing

		Try
			Dim lstWhere As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			' Build WHERE clause
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtData As New clsDtiTransactionType
						sdaAdapter.Fill(dtData)
						If dtData.Rows.Count > 0 Then
							driData = dtData.Rows(0)
						End If
					End Using
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try

		Return driData
	End Function


	''' <summary>
	''' The LIKE variant of GetDataRow. A string pattern such as "%" can match many rows, but only
	''' the first row of the result is returned, and Nothing is returned when there is no match.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
										  ByVal stTransaction As SqlTransaction, _
										  ByVal ParamArray aspParams() As SqlParameter) _
										  As clsDbiTransactionType.clsDriTransactionType
		Dim driData As clsDriTransactionType = Nothing

		Try
			Dim lstWhere As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			' Build WHERE clause
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtData As New clsDtiTransactionType
						sdaAdapter.Fill(dtData)
						If dtData.Rows.Count > 0 Then
							driData = dtData.Rows(0)
						End If
					End Using
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try

		Return driData
	End Function


    ''' <summary>
    ''' A key lookup inside the caller's transaction. It returns Nothing when no row has the given
    ''' ID, so callers must test the result before using it.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal lngiTransactionTypeID As Long) _
                                      As clsDbiTransactionType.clsDriTransactionType
        Dim driData As clsDriTransactionType = Nothing

        Try
            Dim strSQL As String = "SELECT " &
                                   "[iTransactionTypeID], " &
                                   "[iTransactionTypeNo], " &
                                   "[iTransactionTypeDescription] " &
                                   "FROM [iTransactionType] " &
                                   "WHERE [iTransactionTypeID] = @iTransactionTypeID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' As in GetRecord, the ID is bound as an inferred bigint parameter.
                scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtiTransactionType
                        sdaAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
        End Try

        Return driData
    End Function


	''' <summary>
	''' Returns every row, read inside the given transaction, as a new typed table. When the table
	''' is empty, an empty table is returned, never Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
										ByVal stTransaction As SqlTransaction) _
										As clsDbiTransactionType.clsDtiTransactionType
		Try
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtiTransactionType

					sdaAdapter.Fill(dtData)

					Return dtData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
	End Function

	''' <summary>
	''' strOrderBy is placed into the statement as SQL text rather than as a parameter. For example,
	''' "[iTransactionTypeNo] DESC" produces "... FROM [iTransactionType] ORDER BY
	''' [iTransactionTypeNo] DESC".
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
										ByVal stTransaction As SqlTransaction) _
										As clsDbiTransactionType.clsDtiTransactionType
		Try
			' CheckOrderBy runs before the text is concatenated. Anything it throws is caught
			' below and wrapped in an ApplicationException like any other failure.
			CheckOrderBy(strOrderBy)

			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType] " &
								   "ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtiTransactionType

					sdaAdapter.Fill(dtData)

					Return dtData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
	End Function


    ''' <summary>
    ''' The equality-filtered version of GetDataTable. It builds the WHERE clause exactly as
    ''' GetRecord does and returns an empty table when no row matches.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                                        As clsDbiTransactionType.clsDtiTransactionType
        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSQL As String = "SELECT " &
                                   "[iTransactionTypeID], " &
                                   "[iTransactionTypeNo], " &
                                   "[iTransactionTypeDescription] " &
                                   "FROM [iTransactionType]"

            ' Build WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtData As New clsDtiTransactionType

                    sdaAdapter.Fill(dtData)

                    Return dtData
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
        End Try
    End Function

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
										ByVal stTransaction As SqlTransaction, _
										ByVal ParamArray aspParams() As SqlParameter) _
										As clsDbiTransactionType.clsDtiTransactionType
		Try
			Dim lstWhere As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			' Build WHERE clause
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
			End If

			' ORDER BY is appended only after the WHERE clause, because SQL requires that order.
			' CheckOrderBy runs after the parameter loop, so a bad parameter name is reported
			' before any problem with the sort text.
			CheckOrderBy(strOrderBy)
			strSQL &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtiTransactionType

					sdaAdapter.Fill(dtData)

					Return dtData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
	End Function

	''' <summary>
	''' The LIKE version of GetDataTable. String values become LIKE conditions and other values
	''' become "=" conditions, and all matching rows are returned rather than only the first.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
											ByVal stTransaction As SqlTransaction, _
											ByVal ParamArray aspParams() As SqlParameter) _
											As clsDbiTransactionType.clsDtiTransactionType
		Try
			Dim lstWhere As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			' Build WHERE clause
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtiTransactionType

					sdaAdapter.Fill(dtData)

					Return dtData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
	End Function


	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
											ByVal stTransaction As SqlTransaction, _
											ByVal ParamArray aspParams() As SqlParameter) _
											As clsDbiTransactionType.clsDtiTransactionType
		Try
			Dim lstWhere As New List(Of String)
			Dim spParam As SqlParameter
			Dim strSQL As String = "SELECT " &
								   "[iTransactionTypeID], " &
								   "[iTransactionTypeNo], " &
								   "[iTransactionTypeDescription] " &
								   "FROM [iTransactionType]"

			' Build WHERE clause
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & Microsoft.VisualBasic.Join(lstWhere.ToArray, " AND ")
			End If

			' As in GetDataTableSort, CheckOrderBy runs after the WHERE clause is built and before
			' the sort text is concatenated.
			CheckOrderBy(strOrderBy)
			strSQL &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtiTransactionType

					sdaAdapter.Fill(dtData)

					Return dtData
				End Using
			End Using
		Catch thrdException As Threading.ThreadAbortException
			Throw
		Catch excException As Exception
			Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & excException.Message, excException)
		End Try
	End Function



End Class
