' Builds and runs SELECT queries on the xConfigurations table through SqlClient. Results come back
' as a filled typed dataset, a typed table, or the first typed row. Filter variants take
' SqlParameter arrays and reuse each parameter name, minus its '@', as a bracketed column. Each
' column is compared with =, or in the Like variants with LIKE when the value is a String, and the
' terms are joined with AND. Sort variants run caller text through GetOrderByClause, which allows
' only the three selected columns plus ASC/DESC. All methods except GetRecordLike bind to a
' caller's transaction; any exception other than ThreadAbortException is rewrapped in
' ApplicationException with the original as inner exception.
Partial Friend NotInheritable Class clsDbxConfigurations
#Region " Subs & Functions "
#Region " GetRecordLike "
    ''' <summary>
    ''' Unlike the other methods, the command here is given no transaction. SqlClient rejects such a
    ''' command while the connection has a pending local transaction, so this method suits
    ''' connections used outside one. The whole result goes into a new typed dataset that the caller
    ''' then owns.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxConfigurations
        Try
            ' Collects one SQL predicate per parameter; these are later joined with AND into the
            ' WHERE clause.
            Dim lstParameters As New List(Of String)

            Dim strSQL As String = _
                    "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                    "FROM [xConfigurations]"

            ' The name check runs inside the Try, so the ApplicationException it raises reaches
            ' the outer Catch and is wrapped a second time with the method's prefix.
            For Each xpParam As SqlClient.SqlParameter In aspParams
                If Not xpParam.ParameterName.StartsWith("@") _
                Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & xpParam.ParameterName)
                ' Only String values get LIKE, so callers control wildcards through the value
                ' itself. For example, "@ConfigurationKey" with value "Mail%" becomes
                ' "[ConfigurationKey] LIKE @ConfigurationKey". An Integer value, DBNull or Nothing
                ' is not a String and takes the = branch.
                If TypeOf xpParam.Value Is String Then
                    ' Trim("@"c) strips '@' from both ends of the name, so "@ConfigurationPC"
                    ' yields the column text "ConfigurationPC".
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] LIKE " & xpParam.ParameterName)
                Else
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] = " & xpParam.ParameterName)
                End If
            Next

            ' With an empty array no WHERE is added and every row is returned. Two parameters
            ' give, for example, " WHERE [ConfigurationKey] LIKE @ConfigurationKey AND
            ' [ConfigurationPC] = @ConfigurationPC".
            If lstParameters.Count > 0 Then strSQL &= " WHERE " & Join(lstParameters.ToArray, " AND ")
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same parameter objects whose names were written into the SQL text are
                ' attached, so each placeholder has a matching value.
                tcCommand.Parameters.AddRange(aspParams)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    ' The dataset is not in a Using block because it is the return value.
                    Dim tblData As New clsDsxConfigurations
                    ' Filling under the table name "xConfigurations" directs the rows into the
                    ' dataset table of that name instead of a default-named one.
                    tdaAdapter.Fill(tblData, "xConfigurations")
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Keeps the original exception as InnerException so the SqlClient error details remain
            ' available to callers.
            Throw New ApplicationException("clsDbxConfigurations.GetRecord: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " GetDataRow "
    ''' <summary>
    ''' Reads the whole table with no WHERE or ORDER BY and keeps only the first row. SQL does not
    ''' define row order here, so which row comes back is not fixed. The result is Nothing when the
    ''' table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDbxConfigurations.clsDrxConfigurations
        ' Starts as Nothing so that an empty result falls through to the final Return without a
        ' row.
        Dim tdrItem As clsDbxConfigurations.clsDrxConfigurations = Nothing
        Try
            Dim strSQL As String = _
                        "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                        "FROM [xConfigurations]"

            ' Passing the transaction lets the read see that transaction's uncommitted changes.
            ' SqlClient requires this when the connection has an open local transaction.
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Using tblData As New clsDbxConfigurations.clsDtxConfigurations
                        tdaAdapter.Fill(tblData)
                        ' The cast relies on the typed table creating its rows as
                        ' clsDrxConfigurations. Only row 0 is kept, and any further matches are
                        ' discarded.
                        If tblData.Rows.Count > 0 Then tdrItem = CType(tblData.Rows(0), clsDbxConfigurations.clsDrxConfigurations)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return tdrItem
    End Function

    ''' <summary>
    ''' Exact-match filter returning the first matching row or Nothing. Every parameter is compared
    ''' with =, whatever its value type.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxConfigurations.clsDrxConfigurations
        Dim tdrItem As clsDbxConfigurations.clsDrxConfigurations = Nothing
        Try
            Dim lstParameters As New List(Of String)

            Dim strSQL As String = _
                        "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                        "FROM [xConfigurations]"

            For Each xpParam As SqlClient.SqlParameter In aspParams
                If Not xpParam.ParameterName.StartsWith("@") _
                Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & xpParam.ParameterName)
                ' For example, "@ConfigurationPC" produces "[ConfigurationPC] = @ConfigurationPC".
                ' Because a name can only hold one comparison, passing the same name twice adds
                ' two identical predicates.
                lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] = " & xpParam.ParameterName)
            Next

            ' An empty array leaves out the WHERE, making this behave like the parameterless
            ' overload above.
            If lstParameters.Count > 0 Then strSQL &= " WHERE " & Join(lstParameters.ToArray, " AND ")
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddRange(aspParams)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Using tblData As New clsDbxConfigurations.clsDtxConfigurations
                        tdaAdapter.Fill(tblData)
                        If tblData.Rows.Count > 0 Then tdrItem = CType(tblData.Rows(0), clsDbxConfigurations.clsDrxConfigurations)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return tdrItem
    End Function

    ''' <summary>
    ''' Same as the filtered GetDataRow, except that String values are matched with LIKE, as in
    ''' GetRecordLike. The first matching row, or Nothing, is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxConfigurations.clsDrxConfigurations
        Dim tdrItem As clsDbxConfigurations.clsDrxConfigurations = Nothing
        Try
            Dim lstParameters As New List(Of String)

            Dim strSQL As String = _
                        "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                        "FROM [xConfigurations]"

            For Each xpParam As SqlClient.SqlParameter In aspParams
                If Not xpParam.ParameterName.StartsWith("@") _
                Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & xpParam.ParameterName)
                ' A value such as "%Server%" matches any key containing that text. Non-String
                ' values still need an exact match.
                If TypeOf xpParam.Value Is String Then
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] LIKE " & xpParam.ParameterName)
                Else
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] = " & xpParam.ParameterName)
                End If
            Next

            If lstParameters.Count > 0 Then strSQL &= " WHERE " & Join(lstParameters.ToArray, " AND ")
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddRange(aspParams)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Using tblData As New clsDbxConfigurations.clsDtxConfigurations
                        tdaAdapter.Fill(tblData)
                        ' With LIKE several rows can match, but only the first in server order is
                        ' returned.
                        If tblData.Rows.Count > 0 Then tdrItem = CType(tblData.Rows(0), clsDbxConfigurations.clsDrxConfigurations)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return tdrItem
    End Function

    ''' <summary>
    ''' Looks up a row by its ConfigurationKey, returning Nothing when no row has that key.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal strConfigurationKey As String) As clsDbxConfigurations.clsDrxConfigurations
        Dim tdrItem As clsDbxConfigurations.clsDrxConfigurations = Nothing
        Try
            Dim strSQL As String = _
                        "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                        "FROM [xConfigurations] " & _
                        "WHERE [ConfigurationKey] = @ConfigurationKey"
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the String value. A Nothing key leaves the
                ' parameter without a value, which SQL Server reports as not supplied, and that
                ' error comes back wrapped.
                tcCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Using tblData As New clsDbxConfigurations.clsDtxConfigurations
                        tdaAdapter.Fill(tblData)
                        ' If duplicate keys exist, only the first returned row is used.
                        If tblData.Rows.Count > 0 Then tdrItem = CType(tblData.Rows(0), clsDbxConfigurations.clsDrxConfigurations)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return tdrItem
    End Function
#End Region

#Region " GetDataTable "
    ''' <summary>
    ''' Returns every row of xConfigurations as a typed table inside the caller's transaction.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim strSQL As String = _
                            "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                            "FROM [xConfigurations]"
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    ' Not disposed here because the filled table is handed to the caller.
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Whole-table read ordered by caller-supplied text. GetOrderByClause runs while the SQL string
    ''' is built, inside the Try, so an invalid sort expression comes back as a wrapped
    ''' ApplicationException before any command is created.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim strSQL As String = _
                "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                 "FROM [xConfigurations] " & _
                 "ORDER BY " & GetOrderByClause(strOrderBy)
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
               "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match filter returning all matching rows. An empty parameter array returns the whole
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim lstParameters As New List(Of String)

            Dim strSQL As String = _
                    "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                    "FROM [xConfigurations]"

            For Each xpParam As SqlClient.SqlParameter In aspParams
                If Not xpParam.ParameterName.StartsWith("@") _
                Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & xpParam.ParameterName)
                ' Each name becomes a column, so a name that is not a column of xConfigurations
                ' fails on the server and comes back wrapped.
                lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] = " & xpParam.ParameterName)
            Next

            If lstParameters.Count > 0 Then strSQL &= " WHERE " & Join(lstParameters.ToArray, " AND ")
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddRange(aspParams)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the exact-match filter with sorting, and returns all matching rows in the requested
    ''' order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim lstParameters As New List(Of String)

            Dim strSQL As String = _
                            "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                            "FROM [xConfigurations]"

            For Each xpParam As SqlClient.SqlParameter In aspParams
                If Not xpParam.ParameterName.StartsWith("@") _
                Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & xpParam.ParameterName)
                lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] = " & xpParam.ParameterName)
            Next

            ' The WHERE must be appended before the ORDER BY because SQL requires that clause
            ' order; swapping these two lines would produce invalid SQL.
            If lstParameters.Count > 0 Then strSQL &= " WHERE " & Join(lstParameters.ToArray, " AND ")
            ' An empty or Nothing sort string is rejected by GetOrderByClause, so sorted variants
            ' always need at least one valid column.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddRange(aspParams)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
                "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' LIKE-on-strings filter returning every matching row. With no parameters, all rows are
    ''' returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim lstParameters As New List(Of String)

            Dim strSQL As String = _
                    "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                    "FROM [xConfigurations]"

            For Each xpParam As SqlClient.SqlParameter In aspParams
                If Not xpParam.ParameterName.StartsWith("@") _
                Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & xpParam.ParameterName)
                ' Numeric, DBNull or other non-String values fall back to equality.
                If TypeOf xpParam.Value Is String Then
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] LIKE " & xpParam.ParameterName)
                Else
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] = " & xpParam.ParameterName)
                End If
            Next

            If lstParameters.Count > 0 Then strSQL &= " WHERE " & Join(lstParameters.ToArray, " AND ")
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddRange(aspParams)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' LIKE filter plus validated ORDER BY. The WHERE is appended before the ORDER BY, as in
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim lstParameters As New List(Of String)

            Dim strSQL As String = _
                    "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                    "FROM [xConfigurations]"

            For Each xpParam As SqlClient.SqlParameter In aspParams
                If Not xpParam.ParameterName.StartsWith("@") _
                Then Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                "Parameter: " & xpParam.ParameterName)
                If TypeOf xpParam.Value Is String Then
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] LIKE " & xpParam.ParameterName)
                Else
                    lstParameters.Add("[" & xpParam.ParameterName.Trim("@"c) & "] = " & xpParam.ParameterName)
                End If
            Next

            If lstParameters.Count > 0 Then strSQL &= " WHERE " & Join(lstParameters.ToArray, " AND ")
            ' For example, strOrderBy "configurationvalue desc" becomes " ORDER BY
            ' [ConfigurationValue] DESC".
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddRange(aspParams)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row whose key equals strConfigurationKey as a table. The table is empty rather
    ''' than Nothing when no row matches.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal strConfigurationKey As String) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim strSQL As String = _
                        "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                        "FROM [xConfigurations] " & _
                        "WHERE [ConfigurationKey] = @ConfigurationKey"
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
                            "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Key-filtered read with validated ordering. The ORDER BY is built at the end of the string,
    ''' after the fixed WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal strConfigurationKey As String) As clsDbxConfigurations.clsDtxConfigurations
        Try
            Dim strSQL As String = _
                            "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
                            "FROM [xConfigurations] " & _
                            "WHERE [ConfigurationKey] = @ConfigurationKey " & _
                            "ORDER BY " & GetOrderByClause(strOrderBy)
            Using tcCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                tcCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                Using tdaAdapter As New SqlClient.SqlDataAdapter(tcCommand)
                    Dim tblData As New clsDbxConfigurations.clsDtxConfigurations
                    tdaAdapter.Fill(tblData)
                    Return tblData
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: " & _
               "Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Turns caller sort text into a safe ORDER BY list. The text is split on commas, each term is
    ''' checked against the whitelist, and the terms are rejoined with ", ". For example,
    ''' "configurationpc desc, [ConfigurationKey]" becomes "[ConfigurationPC] DESC,
    ''' [ConfigurationKey]". Any invalid term makes the whole call throw instead of being skipped.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' Only these columns may be sorted on. Their canonical casing here is what ends up in the
        ' output.
        Dim astrColumns() As String = {"ConfigurationKey", "ConfigurationValue", "ConfigurationPC"}
        Dim lstTerms As New List(Of String)
        ' Nothing is treated as an empty string. Splitting that gives one empty term, which then
        ' fails the length check below, so an empty sort string always throws. A trailing comma
        ' such as "ConfigurationKey," fails the same way.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Splits on spaces, tabs and line breaks with empty entries removed, so
            ' "ConfigurationKey   DESC" gives two parts. A third word, as in "ConfigurationKey
            ' DESC X", makes three parts and is rejected.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strColumn As String = astrParts(0)
            ' Strips one pair of surrounding brackets, so "[ConfigurationKey]" matches. "[]"
            ' reduces to an empty name, which matches no column and throws.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            ' The comparison ignores case, so "configurationkey" resolves to "ConfigurationKey".
            ' Array.Find returns Nothing when no column matches.
            Dim strMatch As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            ' The output uses the whitelist entry re-wrapped in brackets, never the caller's
            ' token.
            Dim strTermSQL As String = "[" & strMatch & "]"
            ' A term with no direction gets none, which leaves SQL Server's default ascending
            ' order.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strTermSQL &= " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strTermSQL &= " DESC"
                Else
                    ' Only ASC and DESC in any letter case are accepted. Any other second word,
                    ' such as "DOWN", throws.
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If
            lstTerms.Add(strTermSQL)
        Next
        ' Terms are joined in the order given, so the first term is the primary sort key.
        Return String.Join(", ", lstTerms.ToArray())
    End Function
#End Region
#End Region
End Class
