' Reads rows of the xCompanies table through ADO.NET into typed containers: clsDtxCompanies
' tables, clsDsxCompanies data sets filled under the table name "xCompanies", or a single
' clsDrxCompanies row. Every data method selects the same ten columns and adds no filter, a fixed
' @CompanyID filter, or a WHERE clause generated from caller-supplied SqlParameter names. It then
' fills the result with a SqlDataAdapter on the caller's connection. The *Sort variants append an
' ORDER BY list that GetOrderByClause checks against a fixed column list. Failures other than
' thread aborts are rethrown as ApplicationException, prefixed with the method name, with the
' original kept as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxCompanies

    ''' <summary>
    ''' Columns accepted in a sort expression. The spelling here, not the caller's, is what goes
    ''' into the SQL. A column added to the SELECT lists must also be added here before it can be
    ''' sorted on.
    ''' </summary>
    Private Shared ReadOnly m_astrOrderByColumns() As String = { _
        "CompanyID", "CompanyCode", "CompanyName", "CompanyABN", "CompanyDate", _
        "CompanyIsActive", "CompanyNote", "CompanyTypeID", "CompanyWebsite", _
        "CompanyPricingLevel"}

    ''' <summary>
    ''' Turns a caller's sort expression into an ORDER BY list of bracketed, known column names.
    ''' Each comma-separated term must be a column, optionally in brackets, optionally followed by
    ''' ASC or DESC in any case. For example "companyname desc, [CompanyID]" becomes "[CompanyName]
    ''' DESC, [CompanyID]". Any bad term makes the whole expression throw, so only names that
    ''' matched the list reach the SQL.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        Dim arlTerms As New List(Of String)
        ' Nothing is treated as an empty string, which splits into a single empty term and
        ' therefore throws below. A trailing comma or ",," throws the same way, because each also
        ' yields an empty term.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Splitting with a null separator array splits on whitespace, and RemoveEmptyEntries
            ' drops runs of spaces. So " CompanyName   DESC " gives two parts.
            Dim astrParts() As String = strTerm.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts means an empty term. Three or more parts, e.g. "CompanyName DESC x", is
            ' not a column plus a direction.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw _
                    New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strColumn As String = astrParts(0)
            ' Only one pair of outer brackets is stripped. "[]" keeps its brackets (its length is
            ' 2) and then fails the column match.
            If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then _
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            Dim strMatch As String = Nothing
            For Each strName As String In m_astrOrderByColumns
                ' Case-insensitive match that captures the canonical name from the list.
                If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strName : Exit For
            Next
            If strMatch Is Nothing Then Throw _
                    New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' A term with no direction carries none, leaving SQL Server's default ascending order.
            Dim strDirection As String = String.Empty
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If
            ' Brackets are added back around the canonical name whether or not the caller used
            ' them.
            arlTerms.Add("[" & strMatch & "]" & strDirection)
        Next
        ' Terms keep the caller's order, which sets the sort priority.
        Return Join(arlTerms.ToArray, ", ")
    End Function

#Region " [¥] Table Methods "

#Region " ç Data-Table "

    ''' <summary>
    ''' Returns the rows whose CompanyID equals lngCompanyID as a typed table. No match yields an
    ''' empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
     ByVal lngCompanyID As Long) As clsDtxCompanies

        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies] " & _
         "WHERE [CompanyID] = @CompanyID"

        Try

            Using scCommand As New SqlCommand(C_SQL, scConnection)
                ' AddWithValue infers the SQL type from the Long, so the value is sent as a bigint
                ' parameter, not inlined into the text.
                scCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill opens the connection if it is closed and closes it again afterwards. An
                    ' already open connection is left open.
                    Dim dtxDataTable As New clsDtxCompanies : sdaAdapter.Fill(dtxDataTable) : Return dtxDataTable
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            ' Rethrown as-is so that thread aborts are not wrapped into ApplicationException by
            ' the general handler below.
            Throw
        Catch Ex As Exception
            ' The caught exception stays as InnerException, so callers can still reach the
            ' original error details.
            Throw New ApplicationException("clsDbxCompanies.GetDataTable: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Same as GetDataTable but sorted by strOrderBy. An invalid sort expression surfaces as the
    ''' wrapped ApplicationException from this method's handler, before any query runs.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal lngCompanyID As Long) As clsDtxCompanies

        ' Ends with "ORDER BY " including the trailing space, because the checked column list is
        ' appended directly.
        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies] " & _
         "WHERE [CompanyID] = @CompanyID " & _
         "ORDER BY "

        Try

            Using scCommand As New SqlCommand(C_SQL & GetOrderByClause(strOrderBy), scConnection)
                scCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtxDataTable As New clsDtxCompanies : sdaAdapter.Fill(dtxDataTable) : Return dtxDataTable
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataTable: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region
#Region " ç Data-Set "

    ''' <summary>
    ''' Loads the whole xCompanies table, unfiltered, into the data set.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxCompanies

        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies]"

        Try

            Using scCommand As New SqlCommand(C_SQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Passing "xCompanies" makes Fill put the rows in a table of that name;
                    ' without it the adapter uses its default table name "Table".
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Whole table, ordered by the checked sort expression.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection) As clsDsxCompanies

        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies] " & _
         "ORDER BY "

        Try

            ' The ORDER BY text is built before the command exists, so a bad expression throws
            ' without touching the database.
            Using scCommand As New SqlCommand(C_SQL & GetOrderByClause(strOrderBy), scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

#Region " üGetDataSet "

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
         ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                  "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
                  "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
                  "[CompanyPricingLevel] " & _
                  "FROM [xCompanies]"

            ' spParam is inferred as SqlParameter, and its ParameterName must already be set.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                        New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                ' Trim removes every leading and trailing '@', leaving the bracketed column name.
                ' The parameter itself is referenced by its full name.
                arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' WHERE is added only when at least one condition exists, so the no-parameter call is
            ' still valid SQL.
            If arlWhere.Count > 0 Then strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's own parameter objects are attached to this command, so values
                ' travel as parameters rather than in the SQL text.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Equality filter as in the ParamArray GetDataSet, then ordered by the checked sort
    ''' expression.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
         ByVal scConnection As SqlConnection, _
         ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                  "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
                  "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
                  "[CompanyPricingLevel] " & _
                  "FROM [xCompanies]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                        New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If arlWhere.Count > 0 Then strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            ' ORDER BY follows the optional WHERE. GetOrderByClause runs even when there are no
            ' parameters, so a valid strOrderBy is always required here.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region
#Region " üGetDataSetLike "

    ''' <summary>
    ''' Works like the ParamArray GetDataSet, except that parameters whose Value is a String are
    ''' compared with LIKE. The caller supplies any wildcards, e.g. "North%" matches values starting
    ''' with North. Other values, including Nothing and DBNull, use equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
         ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                  "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
                  "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
                  "[CompanyPricingLevel] " & _
                  "FROM [xCompanies]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                        New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                ' The test is on the .NET type of Value, not on the parameter's SqlDbType, so a
                ' string value always gets LIKE.
                If TypeOf spParam.Value Is String Then
                    arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If arlWhere.Count > 0 Then strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Pattern filter as in GetDataSetLike, followed by the checked ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
         ByVal scConnection As SqlConnection, _
         ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                  "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
                  "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
                  "[CompanyPricingLevel] " & _
                  "FROM [xCompanies]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                        New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If arlWhere.Count > 0 Then strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")
            ' Appended after the WHERE built above. The sort expression is checked before the
            ' command is created.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Same query as GetDataTable by ID, but returns a data set whose "xCompanies" table holds the
    ''' matching rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
     ByVal lngCompanyID As Long) As clsDsxCompanies

        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies] " & _
         "WHERE [CompanyID] = @CompanyID"

        Try

            Using scCommand As New SqlCommand(C_SQL, scConnection)
                scCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Same ID filter as the overload above, with the rows ordered by the checked sort expression.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal lngCompanyID As Long) As clsDsxCompanies

        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies] " & _
         "WHERE [CompanyID] = @CompanyID " & _
         "ORDER BY "

        Try

            Using scCommand As New SqlCommand(C_SQL & GetOrderByClause(strOrderBy), scConnection)
                scCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataSet: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region

#Region " ç Single-Record "

    ''' <summary>
    ''' Returns the matching rows in a data set, using the same query as the ID overload of
    ''' GetDataSet. No match gives an empty "xCompanies" table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
     ByVal lngCompanyID As Long) As clsDsxCompanies

        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies] " & _
         "WHERE [CompanyID] = @CompanyID"

        Try

            Using scCommand As New SqlCommand(C_SQL, scConnection)
                scCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetRecord: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Equality filter built from parameter names, as in the ParamArray GetDataSet. Every matching
    ''' row is returned, not just one.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
         ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                  "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
                  "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
                  "[CompanyPricingLevel] " & _
                  "FROM [xCompanies]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                        New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If arlWhere.Count > 0 Then strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetRecord: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Uses LIKE for String values and equality for the others, as in GetDataSetLike. All matching
    ''' rows are returned.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
         ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies

        Try
            Dim arlWhere As New List(Of String)

            Dim strSQL As String = _
                  "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
                  "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
                  "[CompanyPricingLevel] " & _
                  "FROM [xCompanies]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw _
                        New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                ' A String value with no '%', '_' or '[' still goes through LIKE, so it matches
                ' only the literal text.
                If TypeOf spParam.Value Is String Then
                    arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arlWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If arlWhere.Count > 0 Then strSQL &= " WHERE " & Join(arlWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxDataSet As New clsDsxCompanies : sdaAdapter.Fill(dsxDataSet, "xCompanies") : Return dsxDataSet
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetRecord: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region
#Region " ç Transactions "

    ''' <summary>
    ''' Reads the unfiltered table inside the caller's transaction and returns its first row.
    ''' Returns Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction) As clsDrxCompanies

        ' There is no WHERE or ORDER BY, so the first row is whichever row SQL Server returns
        ' first.
        Const C_SQL As String = _
         "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], " & _
         "[CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], " & _
         "[CompanyPricingLevel] " & _
         "FROM [xCompanies]"

        ' Stays Nothing unless a row is found, which is how an empty table is reported.
        Dim drxData As clsDrxCompanies = Nothing

        Try

            ' The transaction must be passed to the command. SqlClient refuses to run a command on
            ' a connection with a pending local transaction unless the command is enlisted in it.
            Using scCommand As New SqlCommand(C_SQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxData As New clsDtxCompanies : sdaAdapter.Fill(dtxData)
                        ' The cast relies on clsDtxCompanies producing clsDrxCompanies rows. Only
                        ' row 0 is taken, and any further rows are ignored.
                        If dtxData.Rows.Count > 0 Then drxData = CType(dtxData.Rows(0), clsDrxCompanies)
                    End Using
                End Using
            End Using

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxCompanies.GetDataRow: " & _
                  "Error retrieving data from table ""xCompanies"": " & Ex.Message, Ex)
        End Try

        ' Returned after the Using blocks, whether or not a row was found.
        Return drxData

    End Function

#End Region

#End Region

End Class
