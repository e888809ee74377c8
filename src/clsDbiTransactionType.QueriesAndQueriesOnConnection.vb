Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiTransactionType

#Region "Select Functions"

#Region "GetData... Functions"

    ''' <summary>
    ''' Returns every matching row, with strings matched by LIKE and all other values by =. Each
    ''' parameter name without its '@' must be a column of iTransactionType.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            'Build a list of conditions
            Dim lstConditions As List(Of String) = New List(Of String)

            'Build the where clause
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"
            'Add each parameter to the where clause
            For Each spParameter As SqlParameter In aspParams
                ' This check runs inside the Try, so its exception is caught below and rethrown
                ' wrapped, with the table message in front of this text. A Nothing entry or a
                ' Nothing ParameterName also ends up there, as a wrapped NullReferenceException.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    If TypeOf spParameter.Value Is String Then
                        ' The column name is the parameter name with the '@' trimmed, so
                        ' "@iTransactionTypeDescription" becomes "[iTransactionTypeDescription]
                        ' LIKE @iTransactionTypeDescription". The caller supplies any wildcards. A
                        ' value of "Adj%" matches descriptions beginning with "Adj", and a value
                        ' with no wildcard matches only that text.
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                    Else
                        ' Every value that is not a String, DBNull included, is compared with =.
                        ' Under the default ANSI_NULLS setting "= NULL" matches no rows, so a
                        ' DBNull value here returns nothing.
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                    End If
                End If
            Next
            'Append the where statement if any conditions were generated
            If lstConditions.Count > 0 Then
                ' With conditions for @iTransactionTypeNo = 5 and @iTransactionTypeDescription =
                ' "Adj%", this appends " WHERE [iTransactionTypeNo] = @iTransactionTypeNo AND
                ' [iTransactionTypeDescription] LIKE @iTransactionTypeDescription". With no
                ' parameters no WHERE is added and every row is returned. Two parameters with the
                ' same name make SQL Server reject the batch.
                strSQL &= " WHERE " & Join(lstConditions.ToArray(), " AND ")
            End If

            'Return the data set resulting by the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' A SqlParameter can belong to only one parameter collection at a time. Each
                    ' call therefore needs newly created parameter objects. If the same ones are
                    ' passed to a second call, the error surfaces wrapped in an
                    ' ApplicationException.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiTransactionType
                        ' Rows land in the table named "iTransactionType". If the data set has no
                        ' table by that name, Fill adds a new one rather than failing.
                        sdaAdapter.Fill(dsDataSet, "iTransactionType")
                        ' The data set is disconnected, so it stays usable after the Using blocks
                        ' dispose the command and the connection on the way out.
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' This catch must stay ahead of the general one, or the abort would be wrapped in an
            ' ApplicationException instead of propagating as itself.
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            ' Wraps the failure with the table name and keeps the original exception as
            ' InnerException.
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

    ''' <summary>
    ''' Same as GetDataSetLike, then sorted. strOrderBy is appended as-is after " ORDER BY ", so it
    ''' must be valid sort text such as "[iTransactionTypeNo] DESC". An empty string leaves a bare
    ''' ORDER BY, and the query fails with a wrapped exception.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            'Build a list of conditions
            Dim lstConditions As List(Of String) = New List(Of String)

            'Build the where clause
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"
            'Add each parameter to the where clause
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    If TypeOf spParameter.Value Is String Then
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                    Else
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                    End If
                End If
            Next
            'Append the where statement if any conditions were generated
            If lstConditions.Count > 0 Then
                ' The WHERE must be appended before the ORDER BY added next, or the statement is
                ' not valid SQL.
                strSQL &= " WHERE " & Join(lstConditions.ToArray(), " AND ")
            End If

            'Apply the sort
            strSQL &= " ORDER BY " & strOrderBy

            'Return the data set resulting by the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiTransactionType
                        sdaAdapter.Fill(dsDataSet, "iTransactionType")
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

    ''' <summary>
    ''' Returns a data set holding the row whose ID matches, or an empty table if none does.
    ''' AddWithValue with a Long sends the value as bigint.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType
        Try
            'Build the select string
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

            'Return the data set resulting by the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiTransactionType
                        sdaAdapter.Fill(dsDataSet, "iTransactionType")
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

    ''' <summary>
    ''' Same as GetDataSet, with strOrderBy appended after " ORDER BY " under the same rules as
    ''' GetDataSetLikeSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType
        Try
            'Build the select string
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID ORDER BY " & strOrderBy

            'Return the data set resulting by the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiTransactionType
                        sdaAdapter.Fill(dsDataSet, "iTransactionType")
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

    ''' <summary>
    ''' Same query as GetDataSet(Long). The result is a data set, not a single row, and it is empty
    ''' when the ID is not found.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType
        Try
            'Build the select string
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

            'Return the data set resulting by the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiTransactionType
                        sdaAdapter.Fill(dsDataSet, "iTransactionType")
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

    ''' <summary>
    ''' Unlike GetRecordLike, every parameter is compared with =, strings included, so "Adj%"
    ''' matches only the literal text "Adj%".
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            'Build a list of conditions
            Dim lstConditions As List(Of String) = New List(Of String)

            'Build the where clause
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"
            'Add each parameter to the where clause
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' The column name is the parameter name minus '@': "@iTransactionTypeNo" gives
                    ' "[iTransactionTypeNo] = @iTransactionTypeNo".
                    lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            'Append the where statement if any conditions were generated
            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConditions.ToArray(), " AND ")
            End If

            'Return the data set resulting by the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiTransactionType
                        sdaAdapter.Fill(dsDataSet, "iTransactionType")
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

    ''' <summary>
    ''' Uses the same matching rules as GetDataSetLike: strings use LIKE and other values use =.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType
        Try
            'Build a list of conditions
            Dim lstConditions As List(Of String) = New List(Of String)

            'Build the where clause
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"
            'Add each parameter to the where clause
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    If TypeOf spParameter.Value Is String Then
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                    Else
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                    End If
                End If
            Next
            'Append the where statement if any conditions were generated
            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConditions.ToArray(), " AND ")
            End If

            'Return the data set resulting by the query
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiTransactionType
                        sdaAdapter.Fill(dsDataSet, "iTransactionType")
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

#End Region

#Region "GetDataRow Functions"

    ''' <summary>
    ''' The caller owns scConnection, and it is not disposed here. Fill opens it if it is closed and
    ''' closes it again afterwards, while an open connection is left open. Returns the first row of
    ''' the whole table, or Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriTransactionType
        Dim drRecord As clsDriTransactionType = Nothing
        Try
            'Build the select string
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            'Retrieve the data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiTransactionType
                        ' The whole table is read even though only one row is kept.
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drRecord = CType(dtTable.Rows(0), clsDriTransactionType)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Every value, strings included, is compared with =. Returns Nothing when no row matches.
    ''' Connection handling is as in GetDataRow(SqlConnection).
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDriTransactionType
        Dim drRecord As clsDriTransactionType = Nothing
        Try
            'Build a list of conditions
            Dim lstConditions As List(Of String) = New List(Of String)

            'Build the where clause
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"
            'Add each parameter to the where clause
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            'Append the where statement if any conditions were generated
            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConditions.ToArray(), " AND ")
            End If

            'Retrieve the data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiTransactionType
                        sdaAdapter.Fill(dtTable)
                        ' There is no ORDER BY, so SQL Server does not promise which matching row
                        ' comes first. Callers that want a particular row should pass conditions
                        ' that match at most one.
                        If dtTable.Rows.Count > 0 Then
                            drRecord = CType(dtTable.Rows(0), clsDriTransactionType)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Same as the parameter GetDataRow, except that string values use LIKE. A pattern such as
    ''' "Adj%" can match several rows, and only the first is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDriTransactionType
        Dim drRecord As clsDriTransactionType = Nothing
        Try
            'Build a list of conditions
            Dim lstConditions As List(Of String) = New List(Of String)

            'Build the where clause
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"
            'Add each parameter to the where clause
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    If TypeOf spParameter.Value Is String Then
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                    Else
                        lstConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                    End If
                End If
            Next
            'Append the where statement if any conditions were generated
            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConditions.ToArray(), " AND ")
            End If

            'Retrieve the data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiTransactionType
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drRecord = CType(dtTable.Rows(0), clsDriTransactionType)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Returns the row with that ID, or Nothing if there is none. Connection handling is the same
    ''' as in the other GetDataRow overloads.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal lngiTransactionTypeID As Long) As clsDriTransactionType
        Dim drRecord As clsDriTransactionType = Nothing
        Try
            'Build the select string
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

            'Retrieve the data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiTransactionType
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            drRecord = CType(dtTable.Rows(0), clsDriTransactionType)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataRow: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

#End Region

#Region "GetDataTable Functions"

    ''' <summary>
    ''' Returns every row of iTransactionType. When there are no rows the table is empty, not
    ''' Nothing. The connection follows the same open/close rule as GetDataRow.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiTransactionType
        Try
            'Build the select string
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType]"

            'Retrieve the data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDtiTransactionType
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

    ''' <summary>
    ''' strOrderBy is appended as-is after " ORDER BY " and must be non-empty, valid sort text. The
    ''' connection is handled as in GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiTransactionType
        Try

            'Build the select string
            Dim strSQL As String = "SELECT [iTransactionTypeID], [iTransactionTypeNo], [iTransactionTypeDescription] FROM [iTransactionType] ORDER BY " & strOrderBy

            'Retrieve the data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDtiTransactionType
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw       'Rethrow these - the program is being shut down.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & ex.Message, ex)
        End Try
        Return Nothing      'This will never execute, but it keeps the compiler from erring
    End Function

#End Region

#End Region

End Class
