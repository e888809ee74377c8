Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationLayoutQuality

    ''' <summary>
    ''' Every parameter becomes an equality test on the column of the same name. Values never enter
    ''' the SQL text, only the checked names.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationLayoutQuality

        'Requires: The connection to the database.
        '          An array of SQL Parameter objects.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information that satisfies the given
        '          SQL Parameters.
        'Returns:  The layout quality Information that match the given parameters.
        '          If no layout quality Information matched that description, then
        '          Nothing is returned.

        Dim driRetVal As clsDriRecertificationLayoutQuality = Nothing
        Dim aWhere As New List(Of String)
        Dim strSQL As String
        Dim sParameter As SqlParameter

        Try
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            ' Calling with no parameters gives an empty array here, not Nothing.
            For Each sParameter In aspParams

                'NOTE:
                'This "column name" validation is to ensure that the name given doesn't include
                'any SQL code in it.  While the Add Parameter method seems to provide safety
                'against injection, a false parameter name could most likely be used to "drop" a table.
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParameter.ParameterName)
                End If
                ' \w cannot match ']' or whitespace, so the bracketed name built below cannot
                ' close its brackets early. The StartsWith test above only gives the missing '@'
                ' case its own message.
                If Not Regex.IsMatch(sParameter.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " + sParameter.ParameterName)
                End If

                ' The column name is the parameter name without its '@', so parameters must be
                ' named after a column: "@RecertificationLayoutQualityOrder" gives
                ' "[RecertificationLayoutQualityOrder] = @RecertificationLayoutQualityOrder". A
                ' well-formed name that is not a column passes the checks above and fails only
                ' when SQL Server runs the query.
                aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] = " + sParameter.ParameterName)
            Next
            If aWhere.Count > 0 Then
                ' Each parameter adds one condition and all of them must hold. With no parameters
                ' there is no WHERE clause, so the whole table is read and its first row returned.
                strSQL += " WHERE " + Join(aWhere.ToArray, " AND ")
            End If

            ' Fill opens a closed connection and closes it again afterwards; an already open
            ' connection is left open. The connection may be passed either way, and this method
            ' never disposes it.
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached to this command. A
                ' SqlParameter can belong to only one command's collection at a time, so objects
                ' still held by another command throw here. The names in the SQL text and in the
                ' collection match because both come from these same objects.
                sccmdLookup.Parameters.AddRange(aspParams)
                Using sdaLookup As New SqlDataAdapter(sccmdLookup)
                    Using dtiLookup As New clsDtiRecertificationLayoutQuality
                        sdaLookup.Fill(dtiLookup)
                        If dtiLookup.Rows.Count > 0 Then
                            ' Only the first row is returned. The query has no ORDER BY, so when
                            ' several rows match, which one comes first is up to SQL Server. No
                            ' match returns Nothing rather than throwing.
                            driRetVal = dtiLookup.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' This Catch must stay ahead of the general one so a thread abort is rethrown as
            ' itself instead of being wrapped below.
            Throw
        Catch ex As Exception
            ' Everything else, including the invalid-name errors thrown in the loop above, is
            ' rewrapped here with its message appended and the original kept as the inner
            ' exception.
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return driRetVal

    End Function
    ''' <summary>
    ''' Same as the parameter form of GetDataRow except that String values are matched with LIKE.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationLayoutQuality

        'Requires: The connection to the database.
        '          An array of SQL Parameter objects.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information that satisfies the given
        '          SQL Parameters.
        'Returns:  The layout quality Information that match the given parameters.
        '          If no layout quality Information matched that description, then
        '          Nothing is returned.

        Dim driRetVal As clsDriRecertificationLayoutQuality = Nothing
        Dim aWhere As New List(Of String)
        Dim strSQL As String
        Dim sParameter As SqlParameter

        Try
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            For Each sParameter In aspParams

                'NOTE:
                'This "column name" validation is to ensure that the name given doesn't include
                'any SQL code in it.  While the Add Parameter method seems to provide safety
                'against injection, a false parameter name could most likely be used to "drop" a table.
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParameter.ParameterName)
                End If
                If Not Regex.IsMatch(sParameter.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " + sParameter.ParameterName)
                End If


                ' Only String values are compared with LIKE, so '%' and '_' in the value act as
                ' wildcards, and the caller has to escape them to match them literally. Guid,
                ' number, Boolean and DBNull values get '=' as in GetDataRow; under SQL Server's
                ' default NULL handling, "= NULL" matches no row.
                If TypeOf (sParameter.Value) Is String Then
                    aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] LIKE " + sParameter.ParameterName)
                Else
                    aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] = " + sParameter.ParameterName)
                End If
            Next
            If aWhere.Count > 0 Then
                strSQL += " WHERE " + Join(aWhere.ToArray, " AND ")
            End If

            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                sccmdLookup.Parameters.AddRange(aspParams)
                Using sdaLookup As New SqlDataAdapter(sccmdLookup)
                    Using dtiLookup As New clsDtiRecertificationLayoutQuality
                        sdaLookup.Fill(dtiLookup)
                        If dtiLookup.Rows.Count > 0 Then
                            driRetVal = dtiLookup.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return driRetVal

    End Function
    ''' <summary>
    ''' Fixed query on the ID column only; no match returns Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidRecertificationLayoutQualityID As Guid) As clsDriRecertificationLayoutQuality

        'Requires: The connection to the database.
        '          The ID of the layout quality Information.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information that has the given ID.
        'Returns:  The layout quality Information that match the given ID.
        '          If no layout quality Information matched that description, then
        '          Nothing is returned.

        Dim driRetVal As clsDriRecertificationLayoutQuality = Nothing
        Dim strSQL As String

        Try
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE" &
                     " [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                ' The Guid is sent as a typed parameter, so the ID never becomes part of the SQL
                ' text.
                sccmdLookup.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)
                Using sdaLookup As New SqlDataAdapter(sccmdLookup)
                    Using dtiLookup As New clsDtiRecertificationLayoutQuality
                        sdaLookup.Fill(dtiLookup)
                        If dtiLookup.Rows.Count > 0 Then
                            driRetVal = dtiLookup.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return driRetVal

    End Function

    ''' <summary>
    ''' Returns all rows, in no guaranteed order. An empty table yields an empty data table, never
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim strSQL As String
        Try

            'Build the SQL command text.
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    ''' <summary>
    ''' strOrderBy is checked by GetOrderByClause while the SQL text is built, so an unknown column
    ''' or direction throws before the query is run.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim strSQL As String
        Try

            'Build the SQL command text.
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] ORDER BY " + GetOrderByClause(strOrderBy)
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    ''' <summary>
    ''' Same filtering rules as the parameter form of GetDataRow, but every matching row is
    ''' returned; no match gives an empty table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        '          An array of SQL Parameter objects.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information that satisfies the given
        '          SQL Parameters.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim aWhere As New List(Of String)
        Dim strSQL As String
        Dim sParameter As SqlParameter

        Try
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            For Each sParameter In aspParams

                'NOTE:
                'This "column name" validation is to ensure that the name given doesn't include
                'any SQL code in it.  While the Add Parameter method seems to provide safety
                'against injection, a false parameter name could most likely be used to "drop" a table.
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParameter.ParameterName)
                End If
                If Not Regex.IsMatch(sParameter.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " + sParameter.ParameterName)
                End If

                aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] = " + sParameter.ParameterName)
            Next
            If aWhere.Count > 0 Then
                strSQL += " WHERE " + Join(aWhere.ToArray, " AND ")
            End If

            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                sccmdLookup.Parameters.AddRange(aspParams)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        '          An array of SQL Parameter objects.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information that satisfies the given
        '          SQL Parameters.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim aWhere As New List(Of String)
        Dim strSQL As String
        Dim sParameter As SqlParameter

        Try
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            For Each sParameter In aspParams

                'NOTE:
                'This "column name" validation is to ensure that the name given doesn't include
                'any SQL code in it.  While the Add Parameter method seems to provide safety
                'against injection, a false parameter name could most likely be used to "drop" a table.
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParameter.ParameterName)
                End If
                If Not Regex.IsMatch(sParameter.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " + sParameter.ParameterName)
                End If

                aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] = " + sParameter.ParameterName)
            Next
            If aWhere.Count > 0 Then
                strSQL += " WHERE " + Join(aWhere.ToArray, " AND ")
            End If
            ' ORDER BY has to follow the WHERE clause, so it is appended only after the conditions
            ' are joined.
            strSQL += " ORDER BY " + GetOrderByClause(strOrderBy)

            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                sccmdLookup.Parameters.AddRange(aspParams)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        '          An array of SQL Parameter objects.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information that satisfies the given
        '          SQL Parameters.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim aWhere As New List(Of String)
        Dim strSQL As String
        Dim sParameter As SqlParameter

        Try
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            For Each sParameter In aspParams

                'NOTE:
                'This "column name" validation is to ensure that the name given doesn't include
                'any SQL code in it.  While the Add Parameter method seems to provide safety
                'against injection, a false parameter name could most likely be used to "drop" a table.
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParameter.ParameterName)
                End If
                If Not Regex.IsMatch(sParameter.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " + sParameter.ParameterName)
                End If


                If TypeOf (sParameter.Value) Is String Then
                    aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] LIKE " + sParameter.ParameterName)
                Else
                    aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] = " + sParameter.ParameterName)
                End If
            Next
            If aWhere.Count > 0 Then
                strSQL += " WHERE " + Join(aWhere.ToArray, " AND ")
            End If

            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                sccmdLookup.Parameters.AddRange(aspParams)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    ''' <summary>
    ''' The parameter names are checked before the sort text, so when both are wrong the parameter
    ''' error is the one reported.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        '          An array of SQL Parameter objects.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information that satisfies the given
        '          SQL Parameters.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim aWhere As New List(Of String)
        Dim strSQL As String
        Dim sParameter As SqlParameter

        Try
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            For Each sParameter In aspParams

                'NOTE:
                'This "column name" validation is to ensure that the name given doesn't include
                'any SQL code in it.  While the Add Parameter method seems to provide safety
                'against injection, a false parameter name could most likely be used to "drop" a table.
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParameter.ParameterName)
                End If
                If Not Regex.IsMatch(sParameter.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " + sParameter.ParameterName)
                End If


                If TypeOf (sParameter.Value) Is String Then
                    aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] LIKE " + sParameter.ParameterName)
                Else
                    aWhere.Add("[" + sParameter.ParameterName.Trim("@") + "] = " + sParameter.ParameterName)
                End If
            Next
            If aWhere.Count > 0 Then
                strSQL += " WHERE " + Join(aWhere.ToArray, " AND ")
            End If
            strSQL += " ORDER BY " + GetOrderByClause(strOrderBy)

            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                sccmdLookup.Parameters.AddRange(aspParams)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    ''' <summary>
    ''' Returns the rows with this ID as a table rather than a single row; no match gives an empty
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidRecertificationLayoutQualityID As Guid) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim strSQL As String
        Try

            'Build the SQL command text.
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE" &
                     " [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                sccmdLookup.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRecertificationLayoutQualityID As Guid) As clsDtiRecertificationLayoutQuality

        'Requires: The connection to the database.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality Data Table class.

        Dim dtiRetVal As clsDtiRecertificationLayoutQuality
        Dim strSQL As String
        Try

            'Build the SQL command text.
            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE" &
                     " [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID" +
                     " ORDER BY " + GetOrderByClause(strOrderBy)
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                sccmdLookup.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dtiRetVal = New clsDtiRecertificationLayoutQuality
                    sdaFill.Fill(dtiRetVal)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataTable: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dtiRetVal

    End Function
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiRecertificationLayoutQuality

        'Requires: The connection to the Database server.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality DataSet class.

        Dim dsiRetVal As clsDsiRecertificationLayoutQuality
        Dim strSQL As String


        Try

            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dsiRetVal = New clsDsiRecertificationLayoutQuality
                    ' Rows go into the data set's table named "iRecertificationLayoutQuality"; if
                    ' that name stops matching a table in clsDsiRecertificationLayoutQuality, Fill
                    ' adds a new table by that name instead.
                    sdaFill.Fill(dsiRetVal, "iRecertificationLayoutQuality")
                End Using
            End Using


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dsiRetVal

    End Function
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiRecertificationLayoutQuality

        'Requires: The connection to the Database server.
        'Modifies: Nothing.
        'Effects:  Gets the layout quality Information.
        'Returns:  The layout quality Information is stored within an instance of the
        '          layout quality DataSet class.

        Dim dsiRetVal As clsDsiRecertificationLayoutQuality
        Dim strSQL As String


        Try

            strSQL = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] ORDER BY " + GetOrderByClause(strOrderBy)
            Using sccmdLookup As New SqlCommand(strSQL, scConnection)
                Using sdaFill As New SqlDataAdapter(sccmdLookup)
                    dsiRetVal = New clsDsiRecertificationLayoutQuality
                    sdaFill.Fill(dsiRetVal, "iRecertificationLayoutQuality")
                End Using
            End Using


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: Error retrieving data from table ""iRecertificationLayoutQuality"": " + ex.Message, ex)
        End Try

        Return dsiRetVal

    End Function

    ''' <summary>
    ''' Turns a caller's comma-separated sort text into an ORDER BY list built only from the four
    ''' known column names and the words ASC or DESC. Each item may carry an optional table prefix,
    ''' optional square brackets and an optional direction, all matched case-insensitively. Example:
    ''' "recertificationlayoutqualityorder desc,
    ''' [iRecertificationLayoutQuality].RecertificationLayoutQualityID" becomes
    ''' "[RecertificationLayoutQualityOrder] DESC, [RecertificationLayoutQualityID]".
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String

        ' These must stay the same as the columns in the SELECT lists above; a column added there
        ' cannot be sorted on until it is added here too.
        Dim astrColumns() As String = {"RecertificationLayoutQualityID", "RecertificationLayoutQuality", "RecertificationLayoutQualityOrder", "RecertificationLayoutQualityIsActive"}
        Dim aItems As New List(Of String)

        ' An empty or blank string, or a trailing comma, yields an empty item that fails the
        ' pattern and throws. A Nothing argument fails on Split. Every caller runs this inside its
        ' Try, so either case reaches the caller wrapped in that caller's ApplicationException.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Group 1 is the bare column name and group 2 the direction. Because \w cannot match
            ' brackets, spaces or punctuation, each item must reduce to one word plus an optional
            ' direction or it throws.
            Dim mItem As Match = Regex.Match(strItem.Trim(), "^(?:\[?iRecertificationLayoutQuality\]?\.)?\[?(\w+)\]?(?:\s+(ASC|DESC))?$", RegexOptions.IgnoreCase)
            If Not mItem.Success Then
                Throw New ApplicationException("Invalid sort expression. Sort: " + strOrderBy)
            End If
            Dim strName As String = mItem.Groups(1).Value
            ' The name written into the SQL is the spelling from the list, not the caller's, so
            ' "recertificationlayoutqualityid" is emitted as "RecertificationLayoutQualityID". A
            ' word that fits the pattern but names no column, such as "Foo", gives Nothing and
            ' throws.
            Dim strColumn As String = Array.Find(astrColumns, Function(s) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            If strColumn Is Nothing Then
                Throw New ApplicationException("Invalid sort column. Sort: " + strOrderBy)
            End If
            ' Group 2 only succeeds when a direction was given; with none the item carries no
            ' direction and SQL Server sorts it ascending.
            aItems.Add("[" + strColumn + "]" + If(mItem.Groups(2).Success, " " + mItem.Groups(2).Value.ToUpperInvariant(), ""))
        Next

        ' Items keep the caller's order, which sets precedence: the first item is the primary
        ' sort.
        Return Join(aItems.ToArray, ", ")

    End Function


End Class
