' Reads rows of the iRecertificationSignage table through a connection and transaction the caller
' supplies, and returns them either as a clsDtiRecertificationSignage table or as a
' clsDsiRecertificationSignage data set. The overloads differ only in how they filter and order.
' Filtering can be none, equality on each passed parameter, LIKE for string-valued parameters, or
' a single RecertificationSignageID. Ordering, when present, always passes through
' GetOrderByClause, which accepts only the table's four column names. Every method builds its SQL
' text, binds a command to the caller's connection and transaction, attaches parameters, fills
' through a SqlDataAdapter, disposes both, and wraps failures in an ApplicationException. All
' members are Shared and keep no state between calls.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiRecertificationSignage


#Region " Data Access Methods "

    '****************************************************************************
    ' GetOrderByClause
    '   Rebuilds a sort expression from the table's column names, each one
    ' optionally followed by ASC or DESC.
    '****************************************************************************
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String

        ' The only names allowed into ORDER BY. Each is matched case-insensitively, and the
        ' spelling shown here is what gets written into the SQL, so caller text never reaches the
        ' query directly.
        Dim astrColumns() As String = {"RecertificationSignageID", "RecertificationSignage", _
                "RecertificationSignageOrder", "RecertificationSignageIsActive"}
        Dim listTerms As New List(Of String)

        ' Each comma-separated term is one sort key. An empty string, a trailing comma or ",,"
        ' yields an empty term, which fails the length check below. A Nothing argument throws
        ' before the loop starts.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting with a Nothing separator array splits on any whitespace, and
            ' RemoveEmptyEntries collapses runs of spaces or tabs. For example, "  Col   DESC "
            ' becomes {"Col", "DESC"}.
            Dim astrParts() As String = strTerm.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
            Dim strColumn As String = Nothing
            Dim strName As String

            ' A term must be a column name alone or a column name followed by one direction word.
            ' Anything else, such as "Col DESC extra", is rejected for the whole expression.
            If (astrParts.Length = 0) OrElse (astrParts.Length > 2) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            strName = astrParts(0)
            ' One pair of surrounding brackets is removed so "[RecertificationSignage]" matches
            ' like "RecertificationSignage". "[]" is too short to strip and then fails the name
            ' lookup, as does a half-bracketed name such as "[Col".
            If strName.Length > 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
                strName = strName.Substring(1, strName.Length - 2)
            End If
            ' The scan runs through all four names without stopping early. Because the names are
            ' distinct, at most one can match.
            For Each strCandidate As String In astrColumns
                If String.Equals(strCandidate, strName, StringComparison.OrdinalIgnoreCase) Then
                    strColumn = strCandidate
                End If
            Next strCandidate
            ' A name that matched nothing leaves strColumn as Nothing and aborts the whole
            ' expression, not just this term.
            If strColumn Is Nothing Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The direction word is accepted in any case and written back upper-cased. For
            ' example, "desc" becomes "DESC", while "descending" throws.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                        String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    listTerms.Add("[" & strColumn & "] " & astrParts(1).ToUpperInvariant())
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            Else
                ' With no direction word, the column is emitted bracketed and SQL Server's default
                ' ascending order applies.
                listTerms.Add("[" & strColumn & "]")
            End If
        Next strTerm

        ' Terms keep the caller's order and are joined with ", ". For example,
        ' "recertificationsignageorder desc, [RecertificationSignage]" returns
        ' "[RecertificationSignageOrder] DESC, [RecertificationSignage]".
        Return Join(listTerms.ToArray(), ", ")

    End Function

#Region " TABLE "

    '****************************************************************************
    ' GetDataTable
    '   Gets the requested data from the Database.  This function creates and
    ' fills a new DataTable object, this object can be used to populate other
    ' objects (such as TextBoxes).
    '****************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiRecertificationSignage

        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try

            ' GetOrderByClause runs inside this Try, so an invalid sort expression arrives at the
            ' caller wrapped a second time by the catch below, with the original message nested
            ' inside.
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]" & _
                    " ORDER BY " & GetOrderByClause(strOrderBy)
            ' Binding the transaction here is what makes the SELECT run inside the caller's unit
            ' of work. SqlClient refuses to execute a command that lacks the pending transaction
            ' of its connection, and it also refuses a transaction that belongs to a different
            ' connection.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)
            Try
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataTableSort = New clsDtiRecertificationSignage
                    ' Fill opens the connection if it is closed and closes it again afterwards. An
                    ' open connection is left open. When no rows qualify, the result is an empty
                    ' table rather than Nothing.
                    adptData.Fill(GetDataTableSort)


                Finally
                    ' The nested Finally blocks dispose the adapter and then the command even when
                    ' Fill throws, so the exception propagates without leaving them behind.
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that an aborting thread still sees its
            ' own exception type and is not disguised as a data error.
            Throw
        Catch ex As Exception
            ' Every other failure, including argument errors raised above, is wrapped with the
            ' table name while keeping the original as InnerException. All table-returning
            ' overloads use this same message prefix.
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns the rows whose columns equal the passed parameters, combined with AND. With no
    ''' parameters, it returns the whole table. A call that passes a Guid instead binds to the ID
    ''' overload below, because a Guid cannot convert to SqlParameter.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            ' The parameter name doubles as the column name. There is one condition per parameter,
            ' in the order passed.
            For Each spParam In aspParams

                ' The leading '@' is required because the same name is written as the SQL
                ' placeholder, and SqlClient placeholders begin with '@'.
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends to get the column. For example,
                ' "@RecertificationSignageOrder" yields "[RecertificationSignageOrder] =
                ' @RecertificationSignageOrder".
                listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next spParam
            ' An empty ParamArray leaves the statement without a WHERE clause, so every row is
            ' read.
            If listWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray, " AND ")
            End If


            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data table.
            Try
                ' The placeholders in the text are matched by name to these parameter objects.
                ' Each value therefore travels as a typed parameter and is never concatenated into
                ' the SQL.
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataTable = New clsDtiRecertificationSignage
                    ' Fill creates one row per record in the typed table. If a filter matches
                    ' nothing, the table is simply empty.
                    adptData.Fill(GetDataTable)


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Works like the equality-filtered GetDataTable, but also orders the result by the validated
    ''' sort expression. The sort expression is checked even when no parameters are passed.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try

            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            For Each spParam In aspParams

                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next spParam
            If listWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray, " AND ")
            End If

            ' ORDER BY must come after any WHERE clause. With no parameters, the text goes
            ' straight from FROM to ORDER BY.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data table.
            Try
                ' Parameters are attached only after the SQL text is complete. An invalid sort
                ' expression therefore throws before any parameter is added to the command.
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataTableSort = New clsDtiRecertificationSignage
                    adptData.Fill(GetDataTableSort)


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Selects rows where string-valued parameters act as LIKE patterns and all other parameters
    ''' act as equality tests. The caller supplies any % or _ wildcards inside the value itself.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            For Each spParam In aspParams

                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value. A Value of Nothing or DBNull is not
                ' a String, so it produces "=". A string with no wildcards behaves like equality,
                ' subject to LIKE's own escaping rules for [, % and _.
                If (TypeOf (spParam.Value) Is String) Then
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                            spParam.ParameterName)
                Else
                    ' Non-string values such as a Guid, Integer or Boolean keep exact matching.
                    ' For example, "@RecertificationSignageIsActive" = True becomes
                    ' "[RecertificationSignageIsActive] = @RecertificationSignageIsActive".
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)
                End If

            Next spParam
            If (listWHERE.Count > 0) Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray(), " AND ")
            End If


            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data table.
            Try
                ' The same parameter objects serve both kinds of condition. Only the operator in
                ' the text differs, not the binding.
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataTableLike = New clsDtiRecertificationSignage
                    adptData.Fill(GetDataTableLike)


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            For Each spParam In aspParams

                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' Same per-parameter choice as in GetDataTableLike. Only the String type switches
                ' a condition to LIKE.
                If (TypeOf (spParam.Value) Is String) Then
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                            spParam.ParameterName)
                Else
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)
                End If

            Next spParam
            If (listWHERE.Count > 0) Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray(), " AND ")
            End If

            ' The sort text is validated after the WHERE conditions are built, so a bad parameter
            ' name is reported before a bad sort expression.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data table.
            Try
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataTableLikeSort = New clsDtiRecertificationSignage
                    adptData.Fill(GetDataTableLikeSort)


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Reads the rows whose RecertificationSignageID equals the given Guid. Both the column and the
    ''' placeholder are fixed here, so no name checks are needed.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidRecertificationSignageID As Guid) As clsDtiRecertificationSignage

        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            'Build the WHERE clause based on the passed parameters.
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]" & _
                    " WHERE [RecertificationSignageID] = @RecertificationSignageID"


            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data table.
            Try
                ' AddWithValue infers the SQL type from the Guid, which SqlClient maps to
                ' uniqueidentifier. Guid.Empty is sent as an ordinary value and matches only rows
                ' holding that exact value.
                acmdSELECT.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataTable = New clsDtiRecertificationSignage
                    ' If no row has this ID, the returned table is empty rather than Nothing.
                    adptData.Fill(GetDataTable)


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' ID lookup with an ORDER BY added. Because the sort expression is validated first, an invalid
    ''' one throws even though the result may hold a single row.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal guidRecertificationSignageID As Guid) As clsDtiRecertificationSignage

        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try

            'Build the WHERE clause based on the passed parameters.
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]" & _
                    " WHERE [RecertificationSignageID] = @RecertificationSignageID" & _
                    " ORDER BY " & GetOrderByClause(strOrderBy)

            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data table.
            Try
                ' The parameter is attached after the full text, including ORDER BY, has been
                ' built and validated.
                acmdSELECT.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataTableSort = New clsDtiRecertificationSignage
                    adptData.Fill(GetDataTableSort)


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function

#End Region

#Region " DATASET "

    '****************************************************************************
    ' GetDataSet
    '   Overloaded.  Gets ALL records from the table and returns them
    ' (encapsulated) in a DataSet object.
    '****************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDsiRecertificationSignage

        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            ' Without WHERE or ORDER BY, the whole table is returned in whatever order the server
            ' produces.
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)
            Try
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataSet = New clsDsiRecertificationSignage
                    ' Passing the name "iRecertificationSignage" directs the rows into the data
                    ' set table of that name. Fill creates such a table if the data set does not
                    ' already define it.
                    adptData.Fill(GetDataSet, "iRecertificationSignage")


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Whole-table read into the data set, ordered by the validated sort expression.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDsiRecertificationSignage

        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]" & _
                    " ORDER BY " & GetOrderByClause(strOrderBy)
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)
            Try
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataSetSort = New clsDsiRecertificationSignage
                    ' Uses the same target table name as the other data set overloads, so callers
                    ' find the rows in one place whichever overload filled them.
                    adptData.Fill(GetDataSetSort, "iRecertificationSignage")


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function

    '****************************************************************************
    ' GetDataSet
    '   Overloaded.  Gets SOME records from the table based on the WHERE
    ' condition encapsulated in the passed parameters, and returns them
    ' (encapsulated) in a DataSet object.
    '****************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            ' Builds one equality condition per parameter, exactly as the table overloads do. Only
            ' the container that Fill writes into differs.
            For Each spParam In aspParams

                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' For example, "@RecertificationSignageID" yields "[RecertificationSignageID] =
                ' @RecertificationSignageID".
                listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next spParam
            If listWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray, " AND ")
            End If


            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data set.
            Try
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataSet = New clsDsiRecertificationSignage
                    ' A new data set is created for each call. Rows are never merged into one the
                    ' caller already holds.
                    adptData.Fill(GetDataSet, "iRecertificationSignage")


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Equality-filtered data set read with a validated ORDER BY appended after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try

            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            For Each spParam In aspParams

                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next spParam
            If listWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray, " AND ")
            End If

            ' Rejected sort text throws before the command exists, so nothing remains to dispose
            ' on that path.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data set.
            Try
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataSetSort = New clsDsiRecertificationSignage
                    ' The rows land in the data set table in the order given by ORDER BY.
                    adptData.Fill(GetDataSetSort, "iRecertificationSignage")


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Data set form of the LIKE-or-equality filter. String parameter values are used as LIKE
    ''' patterns, and all other values are compared with "=".
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            For Each spParam In aspParams

                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' A Char value is not a String, so it produces "=" rather than LIKE.
                If (TypeOf (spParam.Value) Is String) Then
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                            spParam.ParameterName)
                Else
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)
                End If

            Next spParam
            If (listWHERE.Count > 0) Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray(), " AND ")
            End If


            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data set.
            Try
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataSetLike = New clsDsiRecertificationSignage
                    ' All matches go into the single data set table "iRecertificationSignage".
                    adptData.Fill(GetDataSetLike, "iRecertificationSignage")


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Data set form of GetDataTableLikeSort: the LIKE-or-equality filter followed by a validated
    ''' ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim listWHERE As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Dim acmdSELECT As SqlCommand
        Dim adptData As SqlDataAdapter


        Try


            'Build the WHERE clause based on the passed parameters.
            listWHERE = New List(Of String)
            strSQL = "SELECT" & _
                    " [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" & _
                    " FROM [iRecertificationSignage]"
            For Each spParam In aspParams

                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spParam.ParameterName)
                End If
                ' Same operator choice as in the other Like overloads, decided separately for each
                ' parameter. One call can therefore mix LIKE and "=" conditions, all joined by
                ' AND.
                If (TypeOf (spParam.Value) Is String) Then
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                            spParam.ParameterName)
                Else
                    listWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)
                End If

            Next spParam
            If (listWHERE.Count > 0) Then
                strSQL &= " WHERE " & Join(listWHERE.ToArray(), " AND ")
            End If

            ' The sort expression accepts only the four column names with optional ASC or DESC.
            ' Anything else ends in an ApplicationException from the catch below.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Build command object.
            acmdSELECT = New SqlCommand(strSQL, scConnection, stTransaction)


            'Set the parameters, get the data set.
            Try
                acmdSELECT.Parameters.AddRange(aspParams)
                adptData = New SqlDataAdapter(acmdSELECT)
                Try


                    GetDataSetLikeSort = New clsDsiRecertificationSignage
                    adptData.Fill(GetDataSetLikeSort, "iRecertificationSignage")


                Finally
                    If (adptData IsNot Nothing) Then
                        adptData.Dispose()
                    End If
                End Try
            Finally
                If (acmdSELECT IsNot Nothing) Then
                    acmdSELECT.Dispose()
                End If
            End Try


        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' Data set overloads share the "GetDataSet" message prefix whichever variant failed,
            ' and the original error stays available as InnerException.
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: " & _
                    "Error retrieving data from table ""iRecertificationSignage"": " & _
                    ex.Message, ex)
        End Try

    End Function

#End Region

#End Region


End Class
