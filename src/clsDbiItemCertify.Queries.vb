Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiItemCertify

#Region "Methods"

#Region "Select"

    ''' <summary>
    ''' Get a DataTable of iItemCertifys with optional sorting
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCertify
        ' Every method in this class builds the same seven-column SELECT, opens its own connection
        ' from ApplicationVariables.gConnectionString and fills a new typed table or set. A column
        ' added to the table must therefore be added to each select list below.
        Dim tbl As clsDtiItemCertify

        ' The validation throws are inside this Try as well. Callers only ever see an
        ' ApplicationException, or a thread abort passed through unchanged.
        Try

            'Create a string array to hold the SQL WHERE parameters
            Dim lstWheres As New List(Of String)

            'Create the SQL statement
            Dim strSQL As String
            ' Column and table names are wrapped in square brackets so names that clash with
            ' reserved words or contain spaces still parse.
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Add the WHERE plus any parameters that have been supplied
            For Each aspParam In aspParams
                ' Each parameter name also serves as the column name, so it must start with '@'.
                ' Because this throw is inside the Try, the caller receives it wrapped in the
                ' outer ApplicationException with the "Error retrieving data" prefix.
                If aspParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    aspParam.ParameterName)
                ' Trim removes '@' from both ends of the name to give the column, so "@ItemNo"
                ' becomes "[ItemNo] = @ItemNo". A name that is not a real column only fails when
                ' SQL Server runs the query.
                lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            ' Filters are joined with AND, so every supplied value must match. An empty parameter
            ' list leaves out the WHERE and returns every row.
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'Validate the sort order
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            'Add any supplied sort order
            strSQL &= " ORDER BY " & strOrderBy

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    ' The caller's parameter objects are added as they are. The SQL text reuses
                    ' each ParameterName, so the names in the text and in the collection always
                    ' agree.
                    cmSQL.Parameters.AddRange(aspParams)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ' A new table is created on every call, so results never mix with an
                        ' earlier fill. A query with no match returns an empty table, not Nothing.
                        tbl = New clsDtiItemCertify
                        adp.Fill(tbl)
                    End Using
                End Using
                ' End Using would also close the connection, so an exception thrown before this
                ' line still releases it.
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown untouched rather than wrapped in the ApplicationException
            ' below.
            Throw
        Catch ex As Exception
            ' The inner exception keeps the original SqlException or validation error. The
            ' "GetDataTable" prefix is shared by every table overload, so the inner stack trace is
            ' what tells them apart.
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        ' Reached only after Fill succeeded, because every failure path above throws.
        Return tbl

    End Function

    ''' <summary>
    ''' Get a DataTable of iItemCertifys which match the criteria passed in the paramaters
    ''' </summary>
    ''' <remarks>	
    ''' The WHERE clause will be built using any names passed into the
    ''' method. Parameters with a string value are matched with LIKE,
    ''' all other parameters with the exact = operator.
    ''' </remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCertify
        Dim tbl As clsDtiItemCertify

        Try

            'Create a string array to hold the SQL WHERE parameters
            Dim lstWheres As New List(Of String)

            'Create the SQL statement
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Add the WHERE plus any parameters that have been supplied
            For Each aspParam In aspParams

                'Check for missing parameter prefix
                If aspParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    aspParam.ParameterName)

                'Build the parameter for either LIKE or Equality search
                If TypeOf aspParam.Value Is String Then
                    ' String values are compared with LIKE, so any wildcards come from the caller.
                    ' "ABC%" matches every value starting with ABC, while a value with no % or _
                    ' matches only that text.
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    ' Non-string values, including DBNull, use =. In SQL a comparison with NULL is
                    ' never true, so a DBNull filter returns no rows.
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next

            'Add the WHERE only if there is one
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    cmSQL.Parameters.AddRange(aspParams)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        tbl = New clsDtiItemCertify
                        adp.Fill(tbl)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return tbl

    End Function

    ''' <summary>
    ''' Get a DataTable of iItemCertifys which match the criteria passed in the paramaters applying an optional sort ordering
    ''' </summary>
    ''' <remarks>	
    ''' The WHERE clause will be built using any names passed into the
    ''' method. Parameters with a string value are matched with LIKE,
    ''' all other parameters with the exact = operator.
    ''' </remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCertify
        Dim tbl As clsDtiItemCertify

        Try

            'Create a string array to hold the SQL WHERE parameters
            Dim lstWheres As New List(Of String)

            'Create the SQL statement
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Add the WHERE plus any parameters that have been supplied
            For Each aspParam In aspParams

                'Check for missing parameter prefix
                If aspParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    aspParam.ParameterName)

                'Build the parameter for either LIKE or Equality search
                If TypeOf aspParam.Value Is String Then
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next

            'Add the WHERE only if there is one
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'Validate the sort order
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            'Add ORDER BY
            strSQL &= " ORDER BY " & strOrderBy

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    cmSQL.Parameters.AddRange(aspParams)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        tbl = New clsDtiItemCertify
                        adp.Fill(tbl)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return tbl

    End Function

    ''' <summary>
    ''' Get a DataTable of iItemCertifys for the specified iItemCertify which are included in the primary key
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal guidItemCertifyID As Guid _
        ) As clsDtiItemCertify

        Dim tbl As clsDtiItemCertify

        Try

            'Create the SQL statement
            Dim strSQL As String
            ' Key lookups take no caller parameter names, so the GUID is the only value that
            ' enters the query, and only as a parameter.
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "] " & _
                "WHERE [" & clsDbiItemCertify.Field_ItemCertifyID & "] = @" & clsDbiItemCertify.Field_ItemCertifyID

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    ' AddWithValue infers a uniqueidentifier parameter from the Guid. Its name
                    ' must match the @-name written into the WHERE text above.
                    cmSQL.Parameters.AddWithValue("@" & clsDbiItemCertify.Field_ItemCertifyID, guidItemCertifyID)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        tbl = New clsDtiItemCertify
                        ' With ItemCertifyID as the primary key this yields at most one row. An
                        ' unknown ID gives an empty table.
                        adp.Fill(tbl)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return tbl

    End Function

    ''' <summary>
    ''' Get a DataTable of iItemCertifys for the specified iItemCertify which are included in the primary key with sorting
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal guidItemCertifyID As Guid _
        ) As clsDtiItemCertify

        Dim tbl As clsDtiItemCertify

        Try

            'Validate the sort order
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            Dim strSQL As String
            ' A sort order cannot be sent as a parameter, so it is placed into the SQL text as it
            ' is, after the regex check above. The pattern admits only word characters,
            ' whitespace, square brackets, commas and periods. "[ItemNo] DESC, [ItemCertifyDate]"
            ' passes, while quotes, semicolons, hyphens and parentheses are rejected.
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "] " & _
                "WHERE [" & clsDbiItemCertify.Field_ItemCertifyID & "] = @" & clsDbiItemCertify.Field_ItemCertifyID & " ORDER BY " & strOrderBy

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    ' The sort applies only to the rows found for this one key.
                    cmSQL.Parameters.AddWithValue("@" & clsDbiItemCertify.Field_ItemCertifyID, guidItemCertifyID)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        tbl = New clsDtiItemCertify
                        adp.Fill(tbl)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return tbl

    End Function

    ''' <summary>
    ''' Get a DataSet of all iItemCertifys
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiItemCertify

        Dim ds As clsDsiItemCertify

        Try

            'Create the SQL statement
            Dim strSQL As String
            ' With no WHERE, this returns every row in the table.
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ds = New clsDsiItemCertify
                        ' Fill loads the rows into the set's table named TableName. If the typed
                        ' set had no table of that name, Fill would add a new untyped table
                        ' instead.
                        adp.Fill(ds, clsDbiItemCertify.TableName)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The "GetDataSet" prefix is shared by every set overload. The inner exception carries
            ' the original error.
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Get a DataSet of all iItemCertifys with sorting
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
         As clsDsiItemCertify

        Dim ds As clsDsiItemCertify

        Try

            'Validate the sort order
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            'Create the SQL statement
            Dim strSQL As String
            ' Here the sort text is validated before the SQL is built and is then appended
            ' directly after FROM.
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "] ORDER BY " & strOrderBy

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ds = New clsDsiItemCertify
                        adp.Fill(ds, clsDbiItemCertify.TableName)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Get a DataSet of iItemCertifys which match the criteria passed in the paramaters
    ''' </summary>
    ''' <remarks>	
    ''' The WHERE clause will be built using any names passed into the
    ''' method. Note that equality searching is used.
    ''' </remarks>
    Friend Shared Function GetDataSet( _
        ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiItemCertify

        Dim ds As clsDsiItemCertify

        Try

            'Create a string array to hold the SQL WHERE parameters
            Dim lstWheres As New List(Of String)

            'Create the SQL statement
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Add the WHERE plus any parameters that have been supplied
            For Each aspParam In aspParams
                If aspParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    aspParam.ParameterName)
                ' Equality is used even for strings, so % and _ in a value are compared literally.
                ' GetDataSetLike is the overload that treats them as wildcards.
                lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            ' As with the table overloads, an empty parameter list returns the whole table.
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    cmSQL.Parameters.AddRange(aspParams)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ds = New clsDsiItemCertify
                        adp.Fill(ds, clsDbiItemCertify.TableName)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Get a DataSet of iItemCertifys which match the criteria passed in the paramaters appying a user defined sort
    ''' </summary>
    ''' <remarks>	
    ''' The WHERE clause will be built using any names passed into the
    ''' method. Note that equality searching is used. 
    ''' </remarks>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiItemCertify

        Dim ds As clsDsiItemCertify

        Try

            'Create a string array to hold the SQL WHERE parameters
            Dim lstWheres As New List(Of String)

            'Create the SQL statement
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Add the WHERE plus any parameters that have been supplied
            For Each aspParam In aspParams
                If aspParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    aspParam.ParameterName)
                lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            ' The WHERE must be complete before ORDER BY is appended, because SQL requires that
            ' clause order.
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'Validate the sort order
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            'Add ORDER BY
            strSQL &= " ORDER BY " & strOrderBy

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    cmSQL.Parameters.AddRange(aspParams)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ds = New clsDsiItemCertify
                        adp.Fill(ds, clsDbiItemCertify.TableName)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Get a DataSet of iItemCertifys which match the criteria passed in the paramaters
    ''' </summary>
    ''' <remarks>	
    ''' The WHERE clause will be built using any names passed into the
    ''' method. Parameters with a string value are matched with LIKE,
    ''' all other parameters with the exact = operator.
    ''' </remarks>
    Friend Shared Function GetDataSetLike( _
        ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiItemCertify

        Dim ds As clsDsiItemCertify

        Try

            'Create a string array to hold the SQL WHERE parameters
            Dim lstWheres As New List(Of String)

            'Create the SQL statement
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Add the WHERE plus any parameters that have been supplied
            For Each aspParam In aspParams

                'Check for missing parameter prefix
                If aspParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    aspParam.ParameterName)

                'Build the parameter for either LIKE or Equality search
                If TypeOf aspParam.Value Is String Then
                    ' A string value goes through LIKE, so "%" alone matches every non-null value
                    ' in that column.
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next

            'Add the WHERE only if there is one
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    cmSQL.Parameters.AddRange(aspParams)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ds = New clsDsiItemCertify
                        adp.Fill(ds, clsDbiItemCertify.TableName)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Get a DataSet of iItemCertifys which match the criteria passed in the paramaters applying a user defined sort ordering
    ''' </summary>
    ''' <remarks>	
    ''' The WHERE clause will be built using any names passed into the
    ''' method. Parameters with a string value are matched with LIKE,
    ''' all other parameters with the exact = operator.
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsiItemCertify

        Dim ds As clsDsiItemCertify

        Try

            'Create a string array to hold the SQL WHERE parameters
            Dim lstWheres As New List(Of String)

            'Create the SQL statement
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "]"

            'Add the WHERE plus any parameters that have been supplied
            For Each aspParam In aspParams

                'Check for missing parameter prefix
                If aspParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                    aspParam.ParameterName)

                'Build the parameter for either LIKE or Equality search
                If TypeOf aspParam.Value Is String Then
                    ' Same LIKE and = split as in GetDataSetLike, followed by the validated sort.
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    lstWheres.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next

            'Add the WHERE only if there is one
            If lstWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstWheres.ToArray, " AND ")

            'Validate the sort order
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            'Add ORDER BY
            strSQL &= " ORDER BY " & strOrderBy

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    cmSQL.Parameters.AddRange(aspParams)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ds = New clsDsiItemCertify
                        adp.Fill(ds, clsDbiItemCertify.TableName)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Get a DataSet of iItemCertifys for the specified iItemCertify which are included in the primary key
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal guidItemCertifyID As Guid _
        ) As clsDsiItemCertify

        Dim ds As clsDsiItemCertify

        Try

            'Create the SQL statement
            Dim strSQL As String
            strSQL = "SELECT " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyDate & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyNote & "], " & _
                "[" & clsDbiItemCertify.Field_ContactID & "], " & _
                "[" & clsDbiItemCertify.Field_ItemNo & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifySerial & "], " & _
                "[" & clsDbiItemCertify.Field_ItemCertifyStatus & "] " & _
                "FROM [" & clsDbiItemCertify.TableName & "] " & _
                "WHERE [" & clsDbiItemCertify.Field_ItemCertifyID & "] = @" & clsDbiItemCertify.Field_ItemCertifyID

            'Get the DataSet and fill it
            Using cnSQL As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnSQL.Open()
                Using cmSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnSQL)
                    ' The name built here must match the @-name in the WHERE text, because both
                    ' come from Field_ItemCertifyID.
                    cmSQL.Parameters.AddWithValue("@" & clsDbiItemCertify.Field_ItemCertifyID, guidItemCertifyID)
                    Using adp As New System.Data.SqlClient.SqlDataAdapter(cmSQL)
                        ds = New clsDsiItemCertify
                        ' At most one row for a primary-key match. An unknown ID leaves the set's
                        ' table empty.
                        adp.Fill(ds, clsDbiItemCertify.TableName)
                    End Using
                End Using
                cnSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table """ & TableName & """: " & ex.Message, _
                ex)
        End Try

        Return ds

    End Function

#End Region

#End Region

End Class
