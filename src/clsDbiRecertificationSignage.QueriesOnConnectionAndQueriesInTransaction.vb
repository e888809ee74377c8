' Reads rows of the iRecertificationSignage table into typed datasets, typed tables or single
' typed rows, always selecting the same four columns. The filtered overloads turn each
' SqlParameter into a WHERE condition: the column is the parameter name without its "@", and
' conditions are joined with AND. The Like overloads compare string values with LIKE, and the Sort
' overloads append caller-supplied ORDER BY text that must first pass IsSafeOrderByClause. The
' dataset methods run on the connection alone, while the row and table methods also enlist their
' command in a transaction. Every query method rethrows a thread abort unchanged and wraps any
' other failure in an ApplicationException that names a method and the table.
Partial Friend NotInheritable Class clsDbiRecertificationSignage

#Region "Retrieval Methods"

    ''' <summary>
    ''' Character check for ORDER BY text, which is concatenated into the SQL rather than sent as a
    ''' parameter. A Nothing argument returns True without inspection. Every character must be a
    ''' letter or digit (any Unicode letter counts, per Char.IsLetterOrDigit), whitespace, or one of
    ''' , [ ] _ . and anything else fails. For example "[RecertificationSignageOrder] DESC,
    ''' RecertificationSignage" passes, "RecertificationSignageOrder; DELETE" fails on the
    ''' semicolon, and "x -- y" fails on the dash, so quotes, parentheses and comment markers are
    ''' all rejected.
    ''' </summary>
    Private Shared Function IsSafeOrderByClause(ByVal strOrderBy As String) As Boolean
        If strOrderBy Is Nothing Then Return True
        For Each chrValue As Char In strOrderBy
            If Not (Char.IsLetterOrDigit(chrValue) OrElse Char.IsWhiteSpace(chrValue) OrElse ",[]_.".IndexOf(chrValue) >= 0) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Builds an equality filter from the parameters, validates the ORDER BY text, and fills a new
    ''' typed dataset under the table name iRecertificationSignage. With no parameters the query has
    ''' no WHERE and returns every row in the requested order. The order text is checked only after
    ''' the filter loop, so a bad parameter name is reported before a bad ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationSignage

        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                ' The parameter name doubles as the SQL placeholder, so a name without "@" is
                ' refused. The ApplicationException thrown here is caught by the general handler
                ' below and rewrapped with the method's error prefix.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' The column is the parameter name with "@" trimmed from both ends and wrapped in
                ' brackets, so @RecertificationSignageIsActive becomes
                ' "[RecertificationSignageIsActive] = @RecertificationSignageIsActive". The name
                ' is not checked against the selected columns, so an unknown name surfaces as an
                ' error from Fill.
                lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next
            ' Two parameters @A and @B yield " WHERE [A] = @A AND [B] = @B". A single condition
            ' gets no separator.
            If lstWhere.Count > 0 Then strSELECT += " WHERE " + Join(lstWhere.ToArray, " AND ")
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
            ' Appended last, after any WHERE clause, as SQL requires.
            strSELECT += " ORDER BY " + strOrderBy

            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                ' The caller's SqlParameter objects themselves are attached, so their names must
                ' match the placeholders written into the WHERE text above.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' while an already open connection stays open. Rows land in the dataset's
                    ' table named iRecertificationSignage.
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as-is so that the handler below does not wrap it into an
            ' ApplicationException.
            Throw
        Catch excError As System.Exception
            ' This overload also reports under the GetDataSet prefix, so the prefix alone does not
            ' tell which dataset method failed. The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function
    ''' <summary>
    ''' Works like the equality filter, except that a parameter whose Value is a String is compared
    ''' with LIKE. No ORDER BY is added, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationSignage

        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                ' The test looks at the runtime type of Value. A String such as "Exit%" gives
                ' "[RecertificationSignage] LIKE @RecertificationSignage", while a Boolean, a
                ' Guid, Nothing or DBNull.Value falls to the equality branch. No wildcards are
                ' added, so %, _ and [ inside the value act as LIKE pattern characters, and a
                ' string without them matches much like equality.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
                Else
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
                End If

            Next
            If lstWhere.Count > 0 Then strSELECT += " WHERE " + Join(lstWhere.ToArray, " AND ")

            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function
    ''' <summary>
    ''' Combines the Like filter with a validated ORDER BY: a string-valued parameter uses LIKE and
    ''' any other value uses equality, then the order text is checked and appended.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationSignage

        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
                Else
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
                End If

            Next
            If lstWhere.Count > 0 Then strSELECT += " WHERE " + Join(lstWhere.ToArray, " AND ")
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
            ' The check limits characters, not names, so an ORDER BY naming a column the table
            ' lacks passes it and surfaces as an error from Fill.
            strSELECT += " ORDER BY " + strOrderBy

            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            ' Also reported under the GetDataSet prefix.
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Fetches the row with the given ID into a new dataset. The dataset's table is simply empty
    ''' when no row has that ID; no exception is raised for a missing ID.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationSignageID As Guid) As clsDsiRecertificationSignage
        Try
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"
            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                ' AddWithValue infers the parameter type from the Guid, so the value is sent as
                ' uniqueidentifier.
                scmCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Single-ID query with an ORDER BY; the order text is validated before any SQL is built.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationSignageID As Guid) As clsDsiRecertificationSignage
        Try
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID ORDER BY " + strOrderBy
            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                scmCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same single-ID query as GetDataSet(connection, Guid) and returns the same dataset
    ''' shape; only the GetRecord error prefix differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationSignageID As Guid) As clsDsiRecertificationSignage
        Try
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"
            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                scmCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetRecord: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Equality-filtered counterpart of the parameterised GetDataSet, without ordering. Despite the
    ''' name, the returned dataset may hold zero or many rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationSignage

        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSELECT += " WHERE " + Join(lstWhere.ToArray, " AND ")

            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetRecord: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function
    ''' <summary>
    ''' LIKE/equality filter like GetDataSetLike that returns all matching rows in a dataset,
    ''' reported under the GetRecord error prefix.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationSignage

        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
                Else
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSELECT += " WHERE " + Join(lstWhere.ToArray, " AND ")

            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dsData As New clsDsiRecertificationSignage
                    sdaAdapter.Fill(dsData, "iRecertificationSignage")
                    Return dsData
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetRecord: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row the server yields for an unfiltered SELECT of the whole table, or
    ''' Nothing when the table is empty. Without ORDER BY, SQL does not define which row comes
    ''' first, so callers cannot count on a particular record.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDriRecertificationSignage

        Dim driData As clsDriRecertificationSignage = Nothing
        Try
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"
            ' Passing the transaction lets the command run on a connection that has a pending
            ' local transaction, where SqlCommand requires its Transaction to be that transaction.
            ' Nothing is accepted when no transaction is open.
            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' The typed table is filled directly, without a dataset; every row is read
                    ' even though only the first is kept.
                    Using dtiData As New clsDtiRecertificationSignage
                        sdaAdapter.Fill(dtiData)
                        ' With zero rows, driData stays Nothing and that is what the method
                        ' returns.
                        If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriRecertificationSignage)
                    End Using
                End Using
            End Using
            Return driData
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function
    ''' <summary>
    ''' Equality filter inside a transaction that returns only the first matching row, or Nothing.
    ''' With no parameters it behaves like the unfiltered overload. Several rows may match, and
    ''' without ORDER BY which one comes first is not fixed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRecertificationSignage

        Dim driData As clsDriRecertificationSignage = Nothing
        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSELECT += " WHERE " + Join(lstWhere.ToArray, " AND ")

            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiData As New clsDtiRecertificationSignage
                        sdaAdapter.Fill(dtiData)
                        If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriRecertificationSignage)
                    End Using
                End Using
            End Using
            Return driData
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function
    ''' <summary>
    ''' Transactional LIKE/equality variant that returns the first match or Nothing. Because string
    ''' values are compared with LIKE, a pattern such as "A%" may match several rows, and only one
    ''' of them is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRecertificationSignage

        Dim driData As clsDriRecertificationSignage = Nothing
        Try
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
                Else
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSELECT += " WHERE " + Join(lstWhere.ToArray, " AND ")

            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiData As New clsDtiRecertificationSignage
                        sdaAdapter.Fill(dtiData)
                        If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriRecertificationSignage)
                    End Using
                End Using
            End Using
            Return driData
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            ' Failures here share the GetDataRow prefix with the other row overloads.
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function
    ''' <summary>
    ''' Looks up one row by ID inside the transaction, so rows written but not yet committed by that
    ''' same transaction are visible. Returns Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidRecertificationSignageID As Guid) As clsDriRecertificationSignage

        Dim driData As clsDriRecertificationSignage = Nothing
        Try
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"
            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiData As New clsDtiRecertificationSignage
                        sdaAdapter.Fill(dtiData)
                        If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriRecertificationSignage)
                    End Using
                End Using
            End Using
            Return driData
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row of the table in a new typed table, in server order, with the command
    ''' enlisted in the given transaction. The table is not disposed here because it is handed to
    ''' the caller.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiRecertificationSignage
        Try
            Dim strSELECT As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]" + _
                                      " FROM [iRecertificationSignage]"
            Using scmCommand As New SqlClient.SqlCommand(strSELECT, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Dim dtData As New clsDtiRecertificationSignage
                    ' When no rows are found, the empty table is still returned rather than
                    ' Nothing.
                    sdaAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As System.Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " + excError.Message, excError)
        End Try
    End Function

#End Region

End Class
