' Runs read-only SELECT queries against the xLoggingError table over a connection the caller
' supplies, always reading the same five columns. Every method builds its SQL text first,
' optionally adding a WHERE clause built from the names of the SqlParameter objects and an ORDER
' BY clause taken verbatim from the caller. It then fills either the typed dataset
' clsDsxLoggingError or, in the GetDataRow overloads, a clsDtxLoggingError table whose first row
' is returned. Only the GetDataRow overloads attach a SqlTransaction to the command. Any failure
' other than a ThreadAbortException is rethrown as an ApplicationException whose message starts
' with a method label and keeps the original as InnerException.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbxLoggingError

    ''' <summary>
    ''' Returns every row of the table with no filter and no ordering, so row order is whatever the
    ''' server produces.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsxLoggingError

        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' and leaves an already open connection open; the rows land in the dataset
                    ' table named "xLoggingError".
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged so it is not wrapped by the general handler
            ' below, which would otherwise catch it as an ordinary Exception.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException and its message is appended, so the
            ' server's error text survives the wrapping.
            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Same query as the unfiltered GetDataSet, with strOrderBy appended after ORDER BY exactly as
    ''' given. For example "[LoggingErrorDate] DESC" yields newest first, while an empty string
    ''' leaves a bare "ORDER BY " that the server rejects, surfacing here as an
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection) As clsDsxLoggingError

        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Builds an equality filter from the parameters, matching each column whose name equals the
    ''' parameter name without its '@'. With no parameters the WHERE clause is skipped and all rows
    ''' are returned.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError

        Try
            Dim listClauses As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            ' Validation happens inside the Try, so the ApplicationException thrown for a name
            ' without '@' is caught by the general handler below and rethrown again with the
            ' "GetDataSet" prefix in front of its message.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim('@'c) strips '@' from both ends of the name, so "@LoggingErrorMachine"
                ' becomes the column reference [LoggingErrorMachine] compared with the parameter
                ' of the same name.
                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The clauses are joined with AND, so every condition must hold. For example,
            ' @LoggingErrorMachine and @LoggingErrorFunction give " WHERE [LoggingErrorMachine] =
            ' @LoggingErrorMachine AND [LoggingErrorFunction] = @LoggingErrorFunction".
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(listClauses.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same parameter objects that named the clauses are bound here, so each
                ' placeholder in the text has a matching value and the values never enter the SQL
                ' string itself.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Combines the equality filter with caller-supplied ordering. The ORDER BY text is appended
    ''' after the WHERE clause, which is the order SQL requires, and is included even when no
    ''' parameters were passed.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError

        Try
            Dim listClauses As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(listClauses.ToArray, " AND ")
            End If
            ' strOrderBy is appended verbatim and is not parameterised, so it must already be
            ' valid ORDER BY syntax naming existing columns.
            strSQL &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Like the parameterised GetDataSet, except that a parameter whose Value is a String is
    ''' compared with LIKE instead of equality. The caller supplies any wildcards in the value
    ''' itself, so "%timeout%" matches messages containing "timeout" and a value without wildcards
    ''' behaves like equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError

        Try
            Dim listClauses As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A Guid or Date value therefore still gets "=", and so does a value
                ' left as Nothing or DBNull, because neither is a String.
                If TypeOf spParam.Value Is String Then
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(listClauses.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' The message prefix reads "GetDataSet" here even though this method is
            ' GetDataSetLike.
            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError

        Try
            Dim listClauses As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(listClauses.ToArray, " AND ")
            End If
            strSQL &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Fetches rows whose LoggingErrorID equals the given GUID, using a fixed query text with a
    ''' single named placeholder.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
    ByVal guidLoggingErrorID As System.Guid) As clsDsxLoggingError

        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid value, so the parameter is sent
                ' as uniqueidentifier.
                scCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Same GUID filter, with strOrderBy placed after the WHERE clause in the fixed text. The same
    ''' empty-string rule as the other Sort methods applies.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlClient.SqlConnection, _
    ByVal guidLoggingErrorID As System.Guid) As clsDsxLoggingError

        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Runs exactly the same SQL and parameter as the GUID overload of GetDataSet and also returns
    ''' a whole dataset rather than a single row; only the error-message prefix differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal guidLoggingErrorID As System.Guid) As clsDsxLoggingError

        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetRecord: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Same equality-filter construction as the parameterised GetDataSet, returning the filled
    ''' dataset; only the message prefix in the error handler differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
    ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError

        Try
            Dim listClauses As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(listClauses.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetRecord: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Same LIKE-for-strings rule as GetDataSetLike, returning the filled dataset under the
    ''' "GetRecord" message prefix.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
    ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError

        Try
            Dim listClauses As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(listClauses.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsReturn As New clsDsxLoggingError
                    sdaAdapter.Fill(dsReturn, "xLoggingError")
                    Return dsReturn
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetRecord: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns only the first row of an unfiltered, unordered read of the whole table, or Nothing
    ''' when the table is empty. Which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction) As clsDrxLoggingError

        ' Starts as Nothing so that an empty result falls through the Try and is returned as
        ' Nothing, rather than raising an error.
        Dim drReturn As clsDrxLoggingError = Nothing

        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            ' The transaction is passed to the command. When the connection has an open
            ' transaction, SqlClient requires commands on it to be enlisted, which is why these
            ' overloads take stTransaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtData As New clsDtxLoggingError
                        ' Filling a bare table needs no table name, unlike the dataset fills
                        ' above.
                        sdaAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' Option Strict Off allows the row from Rows(0) to be assigned to the
                            ' clsDrxLoggingError variable without an explicit cast.
                            drReturn = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

        ' The return sits after the Try block, so drReturn is whatever the Using block set, or
        ' Nothing if no rows were read.
        Return drReturn

    End Function

    ''' <summary>
    ''' Same equality-filter construction as GetDataSet, run inside the caller's transaction, and
    ''' keeping only the first matching row. With no parameters it behaves like the two-argument
    ''' GetDataRow.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
       ByVal stTransaction As SqlClient.SqlTransaction, _
       ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxLoggingError

        Dim drReturn As clsDrxLoggingError = Nothing

        Try
            Dim listClauses As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(listClauses.ToArray, " AND ")
            End If
            ' Both the transaction and the parameters are bound to the same command, so the
            ' filtered read sees data written earlier in that transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtData As New clsDtxLoggingError
                        sdaAdapter.Fill(dtData)
                        ' Extra matching rows beyond the first are read but discarded, so filters
                        ' that match several rows return an arbitrary one of them.
                        If dtData.Rows.Count > 0 Then
                            drReturn = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)

        End Try

        Return drReturn

    End Function


End Class
