Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiPreBuiltTransfer

#Region " SELECT Methods "

    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPreBuiltTransfer
        '******************************************************************************
        'Returns a dataset filled with records from the "iPreBuiltTransfer" table.
        '******************************************************************************
        Try
            Dim lststrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            'Add parameters to WHERE clause
            For Each spParam In aspParams
                ' The parameter name is used twice: trimmed of "@" as the bracketed column name,
                ' and unchanged as the placeholder. Without the leading "@", the placeholder would
                ' be read as a column name, so such names are rejected before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a value typed as String gets LIKE, so % and _ in it act as wildcards, and a
                ' string with neither matches exactly. A DBNull value is not a String and falls to
                ' "=". Under SQL Server's default ANSI_NULLS setting, "=" against NULL matches no
                ' rows.
                If TypeOf spParam.Value Is String Then
                    lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause, so every row in the table is returned.
            If lststrWhere.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(lststrWhere.ToArray, " AND ")
            End If
            'Only allow the table's columns in the ORDER BY clause
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?(PreBuiltTransferID|ItemID|PreBuiltQuantity)\]?(\s+(ASC|DESC))?(\s*,\s*\[?(PreBuiltTransferID|ItemID|PreBuiltQuantity)\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' The check requires one or more of the three column names, each optionally in
                ' brackets and followed by ASC or DESC, separated by commas, in any letter case.
                ' "ItemID DESC, [PreBuiltTransferID]" passes. An empty string, "Quantity" or
                ' "ItemID ASC DESC" throws. strOrderBy is pasted into the SQL text because ORDER
                ' BY cannot take a column name as a parameter, so this check must stay ahead of
                ' the concatenation.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            'Add the ORDER BY clause
            strSelect = strSelect & " ORDER BY " & strOrderBy
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection)
                'Add parameters to SqlCommand
                scmdCommand.Parameters.AddRange(aspParams)
                'Create a new SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a new dataset to fill
                    Dim dsData As New clsDsiPreBuiltTransfer
                    'Fill the DataSet
                    sdaAdapter.Fill(dsData, "iPreBuiltTransfer")
                    'Return the result
                    Return dsData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Abort exceptions are rethrown unchanged rather than wrapped as a data error. This
            ' Catch must stay above the general one, because the first matching Catch wins.
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the typed dataset with at most the rows whose PreBuiltTransferID equals the given
    ''' id. No match gives an empty table, not an error. Fill is given the name "iPreBuiltTransfer"
    ''' so rows land in the dataset's existing table of that name; a different name would make Fill
    ''' add a separate, untyped table. Fill opens a closed connection and closes it again, and
    ''' leaves an already open one open.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngPreBuiltTransferID As Long) As clsDsiPreBuiltTransfer

        Try
            ' AddWithValue with a Long sends the id as bigint.
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE " & _
                "[PreBuiltTransferID] = @PreBuiltTransferID"
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection)
                'Add parameters to the SqlCommand
                scmdCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                'Create a new SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a new dataset to fill
                    Dim dsData As New clsDsiPreBuiltTransfer
                    'Fill the DataSet
                    sdaAdapter.Fill(dsData, "iPreBuiltTransfer")
                    'Return the result
                    Return dsData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same lookup by id as GetDataSet, sorted by strOrderBy. The sort text is checked before the
    ''' SQL string is built, for the same reason as in GetDataSetLikeSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngPreBuiltTransferID As Long) As clsDsiPreBuiltTransfer

        Try
            Dim strSelect As String
            'Only allow the table's columns in the ORDER BY clause
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?(PreBuiltTransferID|ItemID|PreBuiltQuantity)\]?(\s+(ASC|DESC))?(\s*,\s*\[?(PreBuiltTransferID|ItemID|PreBuiltQuantity)\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' Any sort text other than the three column names with optional ASC/DESC ends
                ' here, before the database is queried.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE " & _
                "[PreBuiltTransferID] = @PreBuiltTransferID ORDER BY " & strOrderBy
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection)
                'Add parameters to the SqlCommand
                scmdCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                'Create a new SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a new dataset to fill
                    Dim dsData As New clsDsiPreBuiltTransfer
                    'Fill the DataSet
                    sdaAdapter.Fill(dsData, "iPreBuiltTransfer")
                    'Return the result
                    Return dsData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataSet: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same query and result as GetDataSet: a dataset holding zero or one row for the given id.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngPreBuiltTransferID As Long) As clsDsiPreBuiltTransfer

        Try
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE " & _
                "[PreBuiltTransferID] = @PreBuiltTransferID"
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection)
                'Add parameters to the SqlCommand
                scmdCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                'Create a new SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a new dataset to fill
                    Dim dsData As New clsDsiPreBuiltTransfer
                    'Fill the DataSet
                    sdaAdapter.Fill(dsData, "iPreBuiltTransfer")
                    'Return the result
                    Return dsData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetRecord: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Like GetDataSetLikeSort, but every parameter, String or not, is compared with "=". No rows
    ''' are sorted, and no parameters returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPreBuiltTransfer
        '******************************************************************************
        'Returns a dataset filled with records from the "iPreBuiltTransfer" table.
        '******************************************************************************
        Try
            Dim lststrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            'Add parameters to WHERE clause
            For Each spParam In aspParams
                ' The "@" is required for the same reason as in GetDataSetLikeSort: the name
                ' serves as both column and placeholder.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lststrWhere.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(lststrWhere.ToArray, " AND ")
            End If
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection)
                'Add parameters to SqlCommand
                scmdCommand.Parameters.AddRange(aspParams)
                'Create a new SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a new dataset to fill
                    Dim dsData As New clsDsiPreBuiltTransfer
                    'Fill the DataSet
                    sdaAdapter.Fill(dsData, "iPreBuiltTransfer")
                    'Return the result
                    Return dsData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetRecord: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same String-means-LIKE rule as GetDataSetLikeSort, without the ORDER BY clause.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPreBuiltTransfer
        '******************************************************************************
        'Returns a dataset filled with records from the "iPreBuiltTransfer" table.
        '******************************************************************************
        Try
            Dim lststrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            'Add parameters to WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lststrWhere.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(lststrWhere.ToArray, " AND ")
            End If
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection)
                'Add parameters to SqlCommand
                scmdCommand.Parameters.AddRange(aspParams)
                'Create a new SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a new dataset to fill
                    Dim dsData As New clsDsiPreBuiltTransfer
                    'Fill the DataSet
                    sdaAdapter.Fill(dsData, "iPreBuiltTransfer")
                    'Return the result
                    Return dsData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetRecord: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole table and returns only its first row, or Nothing when the table is empty.
    ''' There is no ORDER BY, so which row comes first is up to SQL Server. The command takes
    ''' stTransaction because SqlClient rejects a command whose connection has a pending local
    ''' transaction the command is not enrolled in. Nothing can be passed when no transaction is
    ''' open.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriPreBuiltTransfer
        '******************************************************************************
        'Returns a DataRow filled with a record from the "iPreBuiltTransfer" table.
        '******************************************************************************
        Dim drRecord As clsDriPreBuiltTransfer = Nothing
        Try
            Dim strSelect As String
            'Create the SQL command
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            Using scmdCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                'Create the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a DataTable object to hold the record
                    Using dtData As New clsDtiPreBuiltTransfer
                        'Fill the DataTable
                        sdaAdapter.Fill(dtData)
                        'Load the DataRow from the DataTable
                        If dtData.Rows.Count > 0 Then
                            ' The returned row still belongs to dtData. Disposing the table at the
                            ' end of the Using does not remove its rows, so the row's values stay
                            ' readable by the caller.
                            drRecord = CType(dtData.Rows(0), clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Returns the first row that matches every parameter with "=", or Nothing when none match.
    ''' With no parameters, it returns the first row of the whole table in no set order.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDriPreBuiltTransfer
        '******************************************************************************
        'Returns a DataRow filled with a record from the "iPreBuiltTransfer" table
        'conditional on the passed in array of SqlParameter.
        '******************************************************************************
        Dim drRecord As clsDriPreBuiltTransfer = Nothing
        Try
            Dim lststrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            'Add parameters to WHERE clause
            For Each spParam In aspParams
                ' Names without the leading "@" are rejected so the trimmed column name and the
                ' placeholder stay a matched pair.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lststrWhere.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(lststrWhere.ToArray, " AND ")
            End If
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add parameters to SqlCommand
                scmdCommand.Parameters.AddRange(aspParams)
                'Create the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a DataTable object to hold the record
                    Using dtData As New clsDtiPreBuiltTransfer
                        'Fill the DataTable
                        sdaAdapter.Fill(dtData)
                        'Load the DataRow from the DataTable
                        If dtData.Rows.Count > 0 Then
                            drRecord = CType(dtData.Rows(0), clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Returns the first row matching the filters, with String values compared by LIKE and others
    ''' by "=". Several rows may match a pattern, and with no ORDER BY which one comes first is not
    ''' fixed.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDriPreBuiltTransfer
        '******************************************************************************
        'Returns a DataRow filled with a record from the "iPreBuiltTransfer" table
        'conditional on the passed in array of SqlParameter.
        '******************************************************************************
        Dim drRecord As clsDriPreBuiltTransfer = Nothing
        Try
            Dim lststrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            'Add parameters to WHERE clause
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A String value becomes a LIKE pattern, so "%" alone matches every non-null value
                ' in that column.
                If TypeOf spParam.Value Is String Then
                    lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lststrWhere.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(lststrWhere.ToArray, " AND ")
            End If
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add parameters to SqlCommand
                scmdCommand.Parameters.AddRange(aspParams)
                'Create the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a DataTable object to hold the record
                    Using dtData As New clsDtiPreBuiltTransfer
                        'Fill the DataTable
                        sdaAdapter.Fill(dtData)
                        'Load the DataRow from the DataTable
                        If dtData.Rows.Count > 0 Then
                            drRecord = CType(dtData.Rows(0), clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Lookup by primary key inside the caller's transaction. It returns the single matching row,
    ''' or Nothing when the id does not exist.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPreBuiltTransferID As Long) As clsDriPreBuiltTransfer
        '******************************************************************************
        'Returns a DataRow filled with a record from the "iPreBuiltTransfer" table based on
        'the data in the primary key fields.
        '******************************************************************************
        Dim drRecord As clsDriPreBuiltTransfer = Nothing
        Try
            Dim strSelect As String
            'Create the SQL command
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] WHERE " & _
                "[PreBuiltTransferID] = @PreBuiltTransferID"
            Using scmdCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add parameters to SqlCommand
                scmdCommand.Parameters.AddWithValue("@PreBuiltTransferID", lngPreBuiltTransferID)
                'Create the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a DataTable object to hold the record
                    Using dtData As New clsDtiPreBuiltTransfer
                        'Fill the DataTable with a single record
                        sdaAdapter.Fill(dtData)
                        'Load the DataRow from the DataTable
                        If dtData.Rows.Count > 0 Then
                            drRecord = CType(dtData.Rows(0), clsDriPreBuiltTransfer)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
        Return drRecord
    End Function

    ''' <summary>
    ''' Returns every row of the table, unsorted. The table is not disposed here; the caller owns
    ''' it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiPreBuiltTransfer

        Try
            Dim strSelect As String
            'Create the SQL command
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            Using scmdCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                'Create the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a DataTable object to hold the records and fill it from the database
                    Dim dtData As New clsDtiPreBuiltTransfer
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row sorted by strOrderBy, which must pass the same column-name check as the
    ''' other sort methods.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiPreBuiltTransfer

        Try
            Dim strSelect As String
            'Only allow the table's columns in the ORDER BY clause
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?(PreBuiltTransferID|ItemID|PreBuiltQuantity)\]?(\s+(ASC|DESC))?(\s*,\s*\[?(PreBuiltTransferID|ItemID|PreBuiltQuantity)\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' The check runs before the command is created, so rejected sort text never
                ' reaches the database.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            'Create the SQL command
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer] ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                'Create the SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a DataTable object to hold the records and fill it from the database
                    Dim dtData As New clsDtiPreBuiltTransfer
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter with "=". No parameters returns the whole table.
    ''' The parameters are added to this command's collection, and a SqlParameter can belong to only
    ''' one command's collection at a time, so callers should pass new parameter objects on each
    ''' call.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiPreBuiltTransfer

        Try
            Dim lststrWhere As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSelect As String
            'Create the SELECT statement
            strSelect = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            'Add parameters to WHERE clause
            For Each spParam In aspParams
                ' Same "@" rule as the other filter methods.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lststrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lststrWhere.Count > 0 Then
                strSelect = strSelect & " WHERE " & Join(lststrWhere.ToArray, " AND ")
            End If
            'Create the SqlCommand object and set the Connection and CommandText properties
            Using scmdCommand As New SqlCommand(strSelect, scConnection, stTransaction)
                'Add parameters to SqlCommand
                scmdCommand.Parameters.AddRange(aspParams)
                'Create a new SqlDataAdapter
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    'Create a new DataTable object to hold the records and fill it from the database
                    Dim dtData As New clsDtiPreBuiltTransfer
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Abort exceptions pass through unwrapped; every other failure is wrapped with the
            ' method and table name, keeping the original as the inner exception.
            Throw
        Catch ex As Exception
            'Return an error message
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataTable: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function


#End Region

End Class
