Partial Friend NotInheritable Class clsDbiItemJob
    ''' <summary>
    ''' Checks that an order by clause only holds column names with an optional sort direction.
    ''' </summary>
    ''' <returns>Boolean. True if the clause may be appended to a SQL statement.</returns>
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
        ' One sort term is a bracketed name or a run of word characters, an optional single
        ' ".name" qualifier, then an optional ASC or DESC. For example, "[JobID] DESC, ItemID"
        ' passes. "JobID + 1" and anything containing ";" or "(" fail, because those characters
        ' match no part of the term.
        Const strTerm As String = "\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))?(\s+(ASC|DESC))?\s*"

        ' Nothing is rejected before Regex.IsMatch, which throws on a null input. The anchors and
        ' the one required term make an empty or blank string return False, so every Sort method
        ' needs a real order. IgnoreCase lets "asc" and "desc" pass in lower case.
        Return strOrderBy IsNot Nothing AndAlso _
            System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^" & strTerm & "(," & strTerm & ")*$", _
                System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Retrieves matching records and returns them in a strongly-typed data table.
    ''' </summary>
    ''' <returns>clsDtiItemJob. Matching records.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemJob
        ' Builds "SELECT ... FROM [iItemJob]" plus one "[Name] = @Name" filter per parameter,
        ' joined by AND. With no parameters every row is returned. The table is assigned only by a
        ' successful Fill, and any failure leaves through the Catch, so Return never hands back an
        ' unfilled table.
        Dim dtiItemJob As clsDtiItemJob    ' Data table to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    ' This throw happens before any connection opens. The generic Catch below also
                    ' catches it, so callers see it wrapped in a second ApplicationException whose
                    ' message starts with the method prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' Add parameter name to WHERE clause filters
                lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                ' The column name is the parameter name with "@" trimmed, so parameter names must
                ' match column names. For example, "@JobID" and "@ItemID" give " WHERE [JobID] =
                ' @JobID AND [ItemID] = @ItemID". Under SQL Server's default ANSI_NULLS setting, a
                ' DBNull value compared with "=" matches no rows, not the NULL rows.
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Fill finds the connection already open and leaves it open. The Using still
                ' disposes it when Fill throws.
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    ' The caller's own SqlParameter instances are attached to this command. A
                    ' SqlParameter can sit in only one command's collection, so passing the same
                    ' instances to a second call makes AddRange throw. Build fresh parameters for
                    ' each call.
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data table
                        dtiItemJob = New clsDtiItemJob
                        ' Fill matches result columns to the typed table's columns by name. A
                        ' column renamed in the SELECT list lands in a new, untyped column instead
                        ' of the typed one.
                        adpData.Fill(dtiItemJob)
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Rethrown unchanged so an aborting thread is not reported as a data error. Falling
            ' through to the next Catch would wrap it in an ApplicationException.
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dtiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a strongly-typed data table with support for custom order by clause.
    ''' </summary>
    ''' <returns>clsDtiItemJob. Matching records.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemJob
        ' Same query and filters as GetDataTable, with a caller-supplied ORDER BY appended after
        ' the WHERE clause.
        Dim dtiItemJob As clsDtiItemJob    ' Data table to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' Add parameter name to WHERE clause filters
                lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Validate order by clause
            If Not IsSafeOrderBy(strOrderBy) Then
                ' This check runs after the filters are built but before the connection opens.
                ' strOrderBy goes into the SQL text as written, so only text that passes
                ' IsSafeOrderBy reaches it. Nothing and an empty string also end here, and the
                ' Catch below wraps this exception again.
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If

            ' Add custom order by clause
            strSql &= " ORDER BY " & strOrderBy

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    ' The same single-collection rule applies: each SqlParameter instance may be
                    ' added to only one command.
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data table
                        dtiItemJob = New clsDtiItemJob
                        adpData.Fill(dtiItemJob)
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dtiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a strongly-typed data table using LIKE statement comparison for strings.
    ''' </summary>
    ''' <returns>clsDtiItemJob. Matching records.</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemJob
        ' Like GetDataTable, except that String values are compared with LIKE.
        Dim dtiItemJob As clsDtiItemJob    ' Data table to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' Only String values get LIKE; Guid, numeric, date and DBNull values still use
                ' "=". No wildcards are added, so the caller supplies them. For example, "AB%"
                ' matches values starting with "AB", while "AB" alone matches only "AB". A value
                ' containing "_" or "[" is read as a pattern as well. Case sensitivity follows the
                ' column collation.
                If TypeOf p.Value Is String Then
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    ' Add parameter name to WHERE clause filters
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data table
                        dtiItemJob = New clsDtiItemJob
                        ' The column names in the SELECT list must stay in step with the typed
                        ' table, as in GetDataTable.
                        adpData.Fill(dtiItemJob)
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dtiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a strongly-typed data table using LIKE statement comparison for strings and custom order by clause.
    ''' </summary>
    ''' <returns>clsDtiItemJob. Matching records.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemJob
        ' Combines the LIKE filters of GetDataTableLike with the checked ORDER BY of
        ' GetDataTableSort.
        Dim dtiItemJob As clsDtiItemJob    ' Data table to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' As in GetDataTableLike, the parameter's runtime type chooses LIKE or "=".
                ' Wrapping a string in Object does not change this.
                If TypeOf p.Value Is String Then
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    ' Add parameter name to WHERE clause filters
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Validate order by clause
            If Not IsSafeOrderBy(strOrderBy) Then
                ' A rejected order throws before any connection opens and reaches the caller
                ' wrapped by the Catch below.
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If

            ' Add custom order by clause
            strSql &= " ORDER BY " & strOrderBy

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data table
                        dtiItemJob = New clsDtiItemJob
                        adpData.Fill(dtiItemJob)
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dtiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a strongly-typed data table.
    ''' </summary>
    ''' <returns>clsDtiItemJob. Matching records.</returns>
    Friend Shared Function GetDataTable(ByVal guidItemJobID As System.Guid) As clsDtiItemJob
        ' Returns every row whose ItemJobID equals the Guid. The table comes back empty when
        ' nothing matches.
        Dim dtiItemJob As clsDtiItemJob    ' Data table to return
        Dim strSql As String               ' SQL statement

        Try
            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID"

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    ' AddWithValue infers the SQL type from the Guid, so the parameter is sent as
                    ' uniqueidentifier.
                    cmData.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data table
                        dtiItemJob = New clsDtiItemJob
                        adpData.Fill(dtiItemJob)
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dtiItemJob

    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a strongly-typed data table with support for custom order by clause.
    ''' </summary>
    ''' <returns>clsDtiItemJob. Matching records.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidItemJobID As System.Guid) As clsDtiItemJob
        ' The order is checked before any SQL is built, so a rejected order never reaches the
        ' statement text.
        Dim dtiItemJob As clsDtiItemJob    ' Data table to return
        Dim strSql As String               ' SQL statement

        Try
            ' Validate order by clause
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID ORDER BY " & strOrderBy

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    ' The SQL type is inferred from the Guid, as in GetDataTable(Guid).
                    cmData.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data table
                        dtiItemJob = New clsDtiItemJob
                        adpData.Fill(dtiItemJob)
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dtiItemJob

    End Function
    ''' <summary>
    ''' Retrieves all records and returns them in a generic data set.
    ''' </summary>
    ''' <returns>clsDsiItemJob. All or no record.</returns>
    Friend Shared Function GetDataSet() As clsDsiItemJob
        ' Returns every row of iItemJob, unfiltered and in no guaranteed order, inside a new data
        ' set.
        Dim dsiItemJob As clsDsiItemJob    ' Data set to return
        Dim strSql As String                       ' SQL statement

        Try
            ' Define SQL statement to retrieve all records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data set
                        dsiItemJob = New clsDsiItemJob
                        ' The name "iItemJob" picks the table in the data set that receives the
                        ' rows. If the data set has no table by that name, Fill adds a new one
                        ' instead of using a typed table.
                        adpData.Fill(dsiItemJob, "iItemJob")
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dsiItemJob


    End Function
    ''' <summary>
    ''' Retrieves all records and returns them in a generic data set with support for custom order by clause.
    ''' </summary>
    ''' <returns>clsDsiItemJob. All or no record.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiItemJob
        ' Same as GetDataSet, but rows come back in the checked caller-supplied order.
        Dim dsiItemJob As clsDsiItemJob    ' Data set to return
        Dim strSql As String                       ' SQL statement

        Try
            ' Validate order by clause
            If Not IsSafeOrderBy(strOrderBy) Then
                ' This check runs before the SQL string is built. The Catch below rewraps the
                ' exception with the GetDataSet prefix.
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If

            ' Define SQL statement to retrieve all records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] ORDER BY " & strOrderBy

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data set
                        dsiItemJob = New clsDsiItemJob
                        ' The rows go into the table named "iItemJob", as in GetDataSet.
                        adpData.Fill(dsiItemJob, "iItemJob")
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dsiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a generic data set.
    ''' </summary>
    ''' <returns>clsDsiItemJob. Matching records.</returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
        ' Same filter rules as GetDataTable, but the rows go into the "iItemJob" table of a new
        ' data set.
        Dim dsiItemJob As clsDsiItemJob    ' Data set to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    ' The generic Catch below wraps this exception, so the caller sees both
                    ' messages.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' Add parameter name to WHERE clause filters
                lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                ' Parameter names double as column names here too. With no parameters there is no
                ' WHERE clause and every row is returned.
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    ' These are the caller's SqlParameter instances, so they cannot be reused in
                    ' another call.
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data set
                        dsiItemJob = New clsDsiItemJob
                        adpData.Fill(dsiItemJob, "iItemJob")
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dsiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a generic data set with support for custom order by clause.
    ''' </summary>
    ''' <returns>clsDsiItemJob. Matching records.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
        ' Combines the "=" filters of GetDataSet with a checked ORDER BY placed after the WHERE
        ' clause.
        Dim dsiItemJob As clsDsiItemJob    ' Data set to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' Add parameter name to WHERE clause filters
                lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Validate order by clause
            If Not IsSafeOrderBy(strOrderBy) Then
                ' Nothing, an empty string or any text outside the allowed column-and-direction
                ' form ends here.
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If

            ' Add custom order by clause
            strSql &= " ORDER BY " & strOrderBy

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data set
                        dsiItemJob = New clsDsiItemJob
                        adpData.Fill(dsiItemJob, "iItemJob")
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dsiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a generic data set using LIKE statement comparison for strings.
    ''' </summary>
    ''' <returns>clsDsiItemJob. Matching records.</returns>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
        ' Like GetDataSet, except that String values are compared with LIKE.
        Dim dsiItemJob As clsDsiItemJob    ' Data set to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' Only String values get LIKE, and the caller supplies any wildcards. Other types,
                ' including DBNull, use "=".
                If TypeOf p.Value Is String Then
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    ' Add parameter name to WHERE clause filters
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data set
                        dsiItemJob = New clsDsiItemJob
                        adpData.Fill(dsiItemJob, "iItemJob")
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dsiItemJob


    End Function
    ''' <summary>
    ''' Retrieves matching records and returns them in a generic data set using LIKE statement comparison for strings and custom order by clause.
    ''' </summary>
    ''' <returns>clsDsiItemJob. Matching records.</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
        ' Combines the LIKE filters of GetDataSetLike with the checked ORDER BY of GetDataSetSort.
        Dim dsiItemJob As clsDsiItemJob    ' Data set to return
        Dim lstWhere As List(Of String)    ' WHERE clause filters
        Dim strSql As String               ' SQL statement

        Try
            ' Initialize WHERE clause filters
            lstWhere = New List(Of String)

            ' Define SQL statement to retrieve matching records
            strSql = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            ' Add all parameters to WHERE clause filters
            For Each p As SqlClient.SqlParameter In aspParams
                ' Validate parameter name
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If

                ' The parameter's runtime value type decides LIKE or "=" here too.
                If TypeOf p.Value Is String Then
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    ' Add parameter name to WHERE clause filters
                    lstWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next

            ' Prepare for FILTERED SELECT statement
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Validate order by clause
            If Not IsSafeOrderBy(strOrderBy) Then
                ' A rejected order throws before any connection opens.
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If

            ' Add custom order by clause
            strSql &= " ORDER BY " & strOrderBy

            ' Open connection
            Using cnData As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnData.Open()

                Using cmData As New SqlClient.SqlCommand(strSql, cnData)
                    cmData.Parameters.AddRange(aspParams)

                    Using adpData As New SqlClient.SqlDataAdapter(cmData)
                        ' Fill data set
                        dsiItemJob = New clsDsiItemJob
                        adpData.Fill(dsiItemJob, "iItemJob")
                    End Using
                End Using

                ' Close connection
                cnData.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Throw ApplicationException
            Throw New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & ex.Message, ex)
        End Try

        ' Return results
        Return dsiItemJob


    End Function
End Class
