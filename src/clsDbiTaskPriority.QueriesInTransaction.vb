#Region "Namespaces"

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#End Region

Partial Friend NotInheritable Class clsDbiTaskPriority

#Region "clsDbiTaskPriority - Methods - Private - Helpers"

    '*****
    'CheckOrderByClause - Accepts only column names with an optional ASC/DESC per item
    '*****
    Private Shared Function CheckOrderByClause(ByVal strOrderBy As String) As String
        ' Nothing becomes an empty string, which fails the pattern, so a missing sort always
        ' throws. A trailing comma leaves an empty item and throws the same way.
        For Each strItem As String In If(strOrderBy, "").Split(","c)
            ' Each comma-separated item must be one column name, bare or in brackets, with at most
            ' one dotted prefix and an optional ASC or DESC. "TaskPriorityOrder DESC,
            ' [TaskPriorityDescription]" passes, while parentheses, quotes, semicolons, functions
            ' or extra words fail.
            If Not Regex.IsMatch(strItem, "^\s*(\[\w+\]|\w+)(\.(\[\w+\]|\w+))?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                ' Every caller runs this inside its Try block, so this exception reaches the
                ' caller wrapped in that method's own ApplicationException.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next
        ' Once every item passes, the caller's text is returned untouched, with its spacing and
        ' case.
        Return strOrderBy
    End Function

#End Region

#Region "clsDbiTaskPriority - Methods - Public - GetDataTables"

#Region "clsDbiTaskPriority - Methods - Public - GetDataTables - Custom"

    '*****
    'GetDataTable - Generic function for accessing the whole iTaskPriority table
    ' Returns an iTaskPriority datatable
    '*****
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
        ' The connection may be closed, because Fill opens it and closes it again. If a
        ' transaction is pending on the connection, stTransaction must be that transaction.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            ' An empty parameter list adds no WHERE clause, and every row is returned.
            For Each spParam As SqlParameter In aspParams
                ' The parameter name doubles as the column name, so it must start with "@" or the
                ' query cannot refer to it.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If

                ' Trim strips "@" from both ends of the name. "@TaskPriorityOrder" gives
                ' "[TaskPriorityOrder] = @TaskPriorityOrder", so the parameter name must be the
                ' exact column name.
                strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                               spParam.ParameterName)
            Next
            ' The same parameter objects are added to the command afterwards. Each one must not
            ' already belong to another command's parameter collection.
            If strFilter.Count > 0 Then
                ' Conditions are joined with AND, so a row is returned only when it matches every
                ' parameter.
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the data table; NOTE: Call to clsDtiTaskPriority type
                    Dim dtiData As New clsDtiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dtiData)

                    'Return the data table
                    Return dtiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort passes through as itself rather than being wrapped into an
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with this class's name, including the "@" check, and
            ' the original is kept as InnerException.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataTableSort - Generic function for accessing the whole iTaskPriority table
    ' Returns an iTaskPriority datatable
    '*****
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
        ' This uses the same filter rules as GetDataTable, plus a required ORDER BY. An empty or
        ' Nothing strOrderBy throws instead of returning unsorted rows.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            ' Each name must be "@" plus the exact column name, as in GetDataTable.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If

                strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                               spParam.ParameterName)
            Next
            If strFilter.Count > 0 Then
                ' The ORDER BY is appended after the WHERE clause, so the sort applies only to the
                ' filtered rows.
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'ORDER BY clause
            strSelect += " ORDER BY " + CheckOrderByClause(strOrderBy)

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the data table; NOTE: Call to clsDtiTaskPriority type
                    Dim dtiData As New clsDtiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dtiData)

                    'Return the data table
                    Return dtiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message names GetDataTable for this variant as well, so only the stack trace
            ' shows which overload failed.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataTableLike - Generic function for accessing the whole iTaskPriority table
    ' Returns an iTaskPriority datatable
    '*****
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
        ' This is the pattern-matching form of GetDataTable. Only string values switch to LIKE.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            ' An empty parameter list returns every row, as in GetDataTable.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If


                ' String values are compared with LIKE, so the caller supplies any % or _
                ' wildcards. Those characters inside the searched text also act as wildcards.
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                  spParam.ParameterName)
                Else
                    ' Non-string values use "=", and so do Nothing and DBNull. "= NULL" matches no
                    ' rows under SQL Server's default ANSI_NULLS setting.
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                  spParam.ParameterName)
                End If
            Next
            If strFilter.Count > 0 Then
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the data table; NOTE: Call to clsDtiTaskPriority type
                    Dim dtiData As New clsDtiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dtiData)

                    'Return the data table
                    Return dtiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message is labelled GetDataTable here too.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataTableLikeSort - Generic function for accessing the whole iTaskPriority table
    ' Returns an iTaskPriority datatable
    '*****
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskPriority
        ' This is the pattern-matching form with a required sort. The ORDER BY rules are those of
        ' CheckOrderByClause.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If


                ' This follows the same rule as GetDataTableLike: strings use LIKE with
                ' caller-supplied wildcards, and everything else uses "=".
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                  spParam.ParameterName)
                Else
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                  spParam.ParameterName)
                End If
            Next
            If strFilter.Count > 0 Then
                ' The ORDER BY is added after this WHERE clause, so a rejected sort throws before
                ' any query runs.
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'ORDER BY clause
            strSelect += " ORDER BY " + CheckOrderByClause(strOrderBy)

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the data table; NOTE: Call to clsDtiTaskPriority type
                    Dim dtiData As New clsDtiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dtiData)

                    'Return the data table
                    Return dtiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message is labelled GetDataTable for this variant as well.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#Region "clsDbiTaskPriority - Methods - Public - GetDataTables - Generated"

    '*****
    'GetDataTable - Returns an iTaskPriority datatable for the specified record
    ' (Primary Key Access).
    '*****
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiTaskPriorityID As Guid) As clsDtiTaskPriority
        ' The filter is fixed to the key column, and no caller parameters are taken.
        Try
            'Define the SELECT statement for the passed parameters.
            Dim SelectString As String = _
                "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] " & _
                "FROM [iTaskPriority] " & _
                "WHERE [iTaskPriorityID] = @iTaskPriorityID"

            'Define the SqlCommand object.
            Using cmdSelect As New SqlCommand(SelectString, scConnection, stTransaction)
                ' The Guid is sent as a uniqueidentifier parameter. An ID with no matching row
                ' yields an empty table, not an exception.
                cmdSelect.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

                'Define the SqlDataAdapter.
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    'Load the data table; NOTE: call to clsDtiTaskPriority type
                    Dim dtiData As New clsDtiTaskPriority

                    'Call the fill method to perform the data load,
                    sdaAdapter.Fill(dtiData)

                    'Return the data table data
                    Return dtiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataTableSort - Returns an iTaskPriority datatable for the specified record
    ' (Primary Key Access).
    '*****
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidiTaskPriorityID As Guid) As clsDtiTaskPriority
        ' The sort is still validated and required, even though only the key filter applies.
        ' Nothing or an empty strOrderBy throws.
        Try
            'Define the SELECT statement for the passed parameters.
            Dim SelectString As String = _
                "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] " & _
                "FROM [iTaskPriority] " & _
                "WHERE [iTaskPriorityID] = @iTaskPriorityID" & _
                " ORDER BY " & CheckOrderByClause(strOrderBy)

            'Define the SqlCommand object.
            Using cmdSelect As New SqlCommand(SelectString, scConnection, stTransaction)
                ' An unmatched ID returns an empty table here too.
                cmdSelect.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

                'Define the SqlDataAdapter.
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    'Load the data table; NOTE: call to clsDtiTaskPriority type
                    Dim dtiData As New clsDtiTaskPriority

                    'Call the fill method to perform the data load,
                    sdaAdapter.Fill(dtiData)

                    'Return the data table data
                    Return dtiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures are labelled GetDataTable, as in the other table variants.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#End Region

#Region "clsDbiTaskPriority - Methods - Public - GetDataSets"

#Region "clsDbiTaskPriority - Methods - Public - GetDataSets - Custom"

    '*****
    'GetDataSet - Generic function for accessing the whole iTaskPriority table
    ' Returns an iTaskPriority dataset
    '*****
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDsiTaskPriority
        ' This form takes no filter and no parameters, so every row of the table is loaded. Rows
        ' go into the dataset table named "iTaskPriority". The typed dataset's table must carry
        ' that name, or Fill adds a separate untyped table.
        Try
            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the dataset; NOTE: Call to clsDsiTaskPriority type
                    Dim dsiData As New clsDsiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dsiData, "iTaskPriority")

                    'Return the dataset
                    Return dsiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Dataset failures are labelled GetDataSet, whichever dataset variant raised them.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataSetSort - Generic function for accessing the whole iTaskPriority table
    ' Returns an iTaskPriority dataset
    '*****
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction) As clsDsiTaskPriority
        ' The whole table is returned sorted. The sort text goes through CheckOrderByClause, so
        ' Nothing or an empty string throws.
        Try
            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            'ORDER BY clause
            strSelect += " ORDER BY " + CheckOrderByClause(strOrderBy)

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the dataset; NOTE: Call to clsDsiTaskPriority type
                    Dim dsiData As New clsDsiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dsiData, "iTaskPriority")

                    'Return the dataset
                    Return dsiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataSet - Generic function for accessing specific iTaskPriority rows
    ' Returns an iTaskPriority dataset
    '*****
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
        ' The dataset form of the filtered query keeps the GetDataTable rules: names are "@" plus
        ' the column, conditions are joined with AND, and no parameters means every row.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            ' A name without the leading "@" throws before any query is built.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If

                ' "@TaskPriorityDescription" becomes "[TaskPriorityDescription] =
                ' @TaskPriorityDescription".
                strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                              spParam.ParameterName)
            Next
            If strFilter.Count > 0 Then
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the dataset; NOTE: Call to clsDsiTaskPriority type
                    Dim dsiData As New clsDsiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dsiData, "iTaskPriority")

                    'Return the dataset
                    Return dsiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataSetSort - Generic function for accessing specific iTaskPriority rows
    ' Returns an iTaskPriority dataset
    '*****
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
        ' This is the filtered dataset with a required sort. An empty or Nothing strOrderBy
        ' throws.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If

                strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                              spParam.ParameterName)
            Next
            If strFilter.Count > 0 Then
                ' The ORDER BY follows the WHERE clause, or directly follows the table name when
                ' no parameters were given.
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'ORDER BY clause
            strSelect += " ORDER BY " + CheckOrderByClause(strOrderBy)

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the dataset; NOTE: Call to clsDsiTaskPriority type
                    Dim dsiData As New clsDsiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dsiData, "iTaskPriority")

                    'Return the dataset
                    Return dsiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


    '*****
    'GetDataSetLike - Generic function for accessing specific iTaskPriority rows
    ' Returns an iTaskPriority dataset
    '*****
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
        ' This is the pattern-matching dataset form. Only string values use LIKE, and the caller
        ' supplies the wildcards.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If


                ' Non-string values fall through to "=", and a Nothing value matches no rows.
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                  spParam.ParameterName)
                Else
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                  spParam.ParameterName)
                End If
            Next
            If strFilter.Count > 0 Then
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the dataset; NOTE: Call to clsDsiTaskPriority type
                    Dim dsiData As New clsDsiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dsiData, "iTaskPriority")

                    'Return the dataset
                    Return dsiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function

    '*****
    'GetDataSetLikeSort - Generic function for accessing specific iTaskPriority rows
    ' Returns an iTaskPriority dataset
    '*****
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection, _
                                              ByVal stTransaction As SqlTransaction, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskPriority
        ' This is the pattern-matching dataset form with a required sort.
        Try
            Dim strFilter As New List(Of String)

            'Define the selection criteria for the WHERE clause
            Dim strSelect As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    spParam.ParameterName)
                End If


                ' This follows the same LIKE-or-equals rule as GetDataSetLike.
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                  spParam.ParameterName)
                Else
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                  spParam.ParameterName)
                End If
            Next
            If strFilter.Count > 0 Then
                strSelect += " WHERE " + Join(strFilter.ToArray(), " AND ")
            End If

            'ORDER BY clause
            strSelect += " ORDER BY " + CheckOrderByClause(strOrderBy)

            'Define the SqlCommand object
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add the Parameters collection
                cmdSelect.Parameters.AddRange(aspParams)

                'Define the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)

                    'Load the dataset; NOTE: Call to clsDsiTaskPriority type
                    Dim dsiData As New clsDsiTaskPriority

                    'Call the fill method to perform the data load
                    sdaAdapter.Fill(dsiData, "iTaskPriority")

                    'Return the dataset
                    Return dsiData

                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#Region "clsDbiTaskPriority - Methods - Public - GetDataSets - Generated"

    '*****
    'GetDataSet - Returns an iTaskPriority dataset for the specified record
    ' (Primary Key Access) - Use if more than one datasets are needed in a statement
    ' as main dataset of typed dataset.
    '*****
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal guidiTaskPriorityID As Guid) As clsDsiTaskPriority
        ' This is a key lookup loaded into the typed dataset's "iTaskPriority" table. An unmatched
        ' ID leaves that table empty.
        Try
            'Define the SELECT statement for the passed parameters.
            Dim SelectString As String = _
                "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] " & _
                "FROM [iTaskPriority] " & _
                "WHERE [iTaskPriorityID] = @iTaskPriorityID"

            'Define the SqlCommand object.
            Using cmdSelect As New SqlCommand(SelectString, scConnection, stTransaction)
                ' The key is sent as a uniqueidentifier. Callers cannot add other conditions to
                ' this query.
                cmdSelect.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

                'Define the SqlDataAdapter.
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    'Load the dataset; NOTE: call to clsDsiTaskPriority type
                    Dim dsiData As New clsDsiTaskPriority

                    'Call the fill method to perform the data load,
                    sdaAdapter.Fill(dsiData, "iTaskPriority")

                    'Return the dataset data
                    Return dsiData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#End Region

End Class
