' Reads rows of the iJobKPI SQL Server table into clsDtiJobKPI tables, returning either the whole
' table or its first row as a clsDriJobKPI. Every query selects the same eleven columns. A query
' may add a WHERE clause built from the names of caller-supplied SqlParameters or a fixed JobKPIID
' filter, and may append a sort string that CheckOrderByClause checks against astrOrderByColumns.
' Each call opens its own connection from ApplicationVariables.gConnectionString and fills a new
' table, so calls share only the read-only column list. Failures other than ThreadAbortException
' surface as ApplicationException wrapping the original error.
#Region " Imports "

Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiJobKPI

#Region " Public Functions (Search)"

    ''' <summary>
    ''' Performs a search on the indexed columns returning the single (first) result from table: iJobKPI.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriJobKPI

        ' Stays Nothing when no row matches, so callers must test the result for Nothing rather
        ' than expect an empty row.
        Dim drData As clsDriJobKPI = Nothing

        Try

            Dim strParamClauses As New List(Of String)
            ' The same eleven-column list is repeated in every query in this class and in
            ' astrOrderByColumns, so adding or renaming a column means updating each copy.
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI]"

            For Each prmCurrent As SqlParameter In aspParams

                ' The name is used both as the placeholder in the SQL text and to derive the
                ' column name, so it must carry the '@'. The ApplicationException thrown here is
                ' caught by the general handler at the end of this method and rewrapped, so
                ' callers find it as the InnerException.
                If Not prmCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", prmCurrent.ParameterName))
                End If

                ' The parameter name doubles as the column name: '@JobID' becomes '[JobID] =
                ' @JobID'. Trim strips '@' from both ends, and what remains must name a column of
                ' iJobKPI, or the server rejects the query.
                strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] = ", prmCurrent.ParameterName))

            Next

            If strParamClauses.Count > 0 Then

                ' With no parameters the WHERE is skipped and the whole table is searched. With
                ' '@JobID' and '@JobKPIIsActive' the text ends 'WHERE [JobID] = @JobID AND
                ' [JobKPIIsActive] = @JobKPIIsActive'. Conditions can only be combined with AND.
                strCommandText = String.Concat(strCommandText, " WHERE ", Join(strParamClauses.ToArray, " AND "))

            End If

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' The connection is opened before the adapter runs, so Fill uses it as is and
                ' leaves it open. The Using blocks still dispose the command, adapter and
                ' connection when Fill throws.
                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    ' The caller's own SqlParameter objects are attached and supply the values
                    ' that the clauses above name. ADO.NET refuses a parameter that already
                    ' belongs to another command's collection.
                    scmSelect.Parameters.AddRange(aspParams)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        Using dtiTable As New clsDtiJobKPI

                            sdaTableAdapter.Fill(dtiTable)

                            If dtiTable.Rows.Count > 0 Then

                                ' Without an ORDER BY, SQL Server does not define which matching
                                ' row comes first, so with several matches the row returned is
                                ' arbitrary. The cast relies on clsDtiJobKPI creating its rows as
                                ' clsDriJobKPI, and a failed cast is wrapped below.
                                drData = CType(dtiTable.Rows(0), clsDriJobKPI)

                            End If

                        End Using

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            ' Rethrown unchanged so that the general handler below does not turn a thread abort
            ' into an ApplicationException.
            Throw

        Catch excError As Exception

            ' Every other failure becomes an ApplicationException naming the table, with the
            ' original kept as InnerException. This covers the parameter-name check above, a
            ' server error, an unknown column and a failed cast.
            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataRow: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return drData

    End Function

    ''' <summary>
    ''' Performs a search on the indexed columns returning the single (first) result from table: iJobKPI.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriJobKPI

        Dim drData As clsDriJobKPI = Nothing

        Try

            Dim strParamClauses As New List(Of String)
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI]"

            For Each prmCurrent As SqlParameter In aspParams

                If Not prmCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", prmCurrent.ParameterName))
                End If

                ' String values switch to LIKE so the caller can put wildcards in the value. For
                ' example, '@JobKPIDescription' set to 'Install%' gives '[JobKPIDescription] LIKE
                ' @JobKPIDescription' and matches descriptions starting with 'Install'. Guid,
                ' date, number, Boolean and DBNull values stay on '='. Under SQL Server's default
                ' ANSI_NULLS setting, '= NULL' matches no rows.
                If TypeOf prmCurrent.Value Is String Then

                    ' A string without wildcards still behaves much like equality, except that
                    ' LIKE treats characters such as '_' and '[' as pattern syntax.
                    strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] LIKE ", prmCurrent.ParameterName))

                Else

                    strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] = ", prmCurrent.ParameterName))

                End If

            Next

            If strParamClauses.Count > 0 Then

                strCommandText = String.Concat(strCommandText, " WHERE ", Join(strParamClauses.ToArray, " AND "))

            End If

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    scmSelect.Parameters.AddRange(aspParams)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        Using dtiTable As New clsDtiJobKPI

                            sdaTableAdapter.Fill(dtiTable)

                            If dtiTable.Rows.Count > 0 Then

                                drData = CType(dtiTable.Rows(0), clsDriJobKPI)

                            End If

                        End Using

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataRow: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return drData

    End Function

    ''' <summary>
    ''' Performs a search on the indexed columns returning the single (first) result from table: iJobKPI.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidJobKPIID As System.Guid) As clsDriJobKPI

        Dim drData As clsDriJobKPI = Nothing

        Try

            ' Fixed SQL with a single @JobKPIID placeholder. The Guid is bound as a value and
            ' never becomes part of the command text.
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI] WHERE [JobKPIID] = @JobKPIID"

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    ' AddWithValue infers the SQL type from the Guid, so the parameter is sent as
                    ' uniqueidentifier.
                    scmSelect.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        Using dtiTable As New clsDtiJobKPI

                            sdaTableAdapter.Fill(dtiTable)

                            If dtiTable.Rows.Count > 0 Then

                                ' Left as Nothing when no row has this JobKPIID.
                                drData = CType(dtiTable.Rows(0), clsDriJobKPI)

                            End If

                        End Using

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataRow: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return drData

    End Function

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Retrieves all rows from table: iJobKPI and returns the resultset.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiJobKPI

        ' Assigned only inside the Try block. Every failure leaves the method by a throw, so
        ' Return is reached only after Fill has run.
        Dim dtiData As clsDtiJobKPI

        Try

            ' Has no WHERE and no parameters, so every row of iJobKPI is loaded into memory in one
            ' call.
            Const strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI]"

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

    ''' <summary>
    ''' Retrieves all rows from table: iJobKPI and returns the sorted resultset.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiJobKPI

        Dim dtiData As clsDtiJobKPI

        Try

            ' The sort text goes into the SQL verbatim rather than being bound as a parameter, so
            ' it is checked before concatenation. An invalid clause raises ArgumentException,
            ' which the handler below wraps in an ApplicationException.
            Dim strCommandText As String = String.Concat("SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI] ORDER BY ", CheckOrderByClause(strOrderBy))

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

    ''' <summary>
    ''' Retrieves rows based on search criteria from table: iJobKPI and returns the resultset.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobKPI

        Dim dtiData As clsDtiJobKPI

        Try

            Dim strParamClauses As New List(Of String)
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI]"

            For Each prmCurrent As SqlParameter In aspParams

                If Not prmCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", prmCurrent.ParameterName))
                End If

                ' Uses the same equality filter as GetDataRow but keeps every matching row. With
                ' no parameters the whole table is returned.
                strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] = ", prmCurrent.ParameterName))

            Next

            If strParamClauses.Count > 0 Then

                strCommandText = String.Concat(strCommandText, " WHERE ", Join(strParamClauses.ToArray, " AND "))

            End If

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    scmSelect.Parameters.AddRange(aspParams)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

    ''' <summary>
    ''' Retrieves sorted rows based on search criteria from table: iJobKPI and returns the resultset.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobKPI

        Dim dtiData As clsDtiJobKPI

        Try

            Dim strParamClauses As New List(Of String)
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI]"

            For Each prmCurrent As SqlParameter In aspParams

                If Not prmCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", prmCurrent.ParameterName))
                End If

                strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] = ", prmCurrent.ParameterName))

            Next

            If strParamClauses.Count > 0 Then

                strCommandText = String.Concat(strCommandText, " WHERE ", Join(strParamClauses.ToArray, " AND "))

            End If

            ' ORDER BY is appended after the WHERE clause, as SQL requires. CheckOrderByClause
            ' runs before any connection is opened, so a bad sort string fails without contacting
            ' the server.
            strCommandText = String.Concat(strCommandText, " ORDER BY ", CheckOrderByClause(strOrderBy))

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    scmSelect.Parameters.AddRange(aspParams)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

    ''' <summary>
    ''' Retrieves rows based on search criteria from table: iJobKPI and returns the resultset.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobKPI

        Dim dtiData As clsDtiJobKPI

        Try

            Dim strParamClauses As New List(Of String)
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI]"

            For Each prmCurrent As SqlParameter In aspParams

                If Not prmCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", prmCurrent.ParameterName))
                End If

                ' Applies the same rule as GetDataRowLike (LIKE for string values, '=' for the
                ' rest) but returns all matching rows instead of the first.
                If TypeOf prmCurrent.Value Is String Then

                    strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] LIKE ", prmCurrent.ParameterName))

                Else

                    strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] = ", prmCurrent.ParameterName))

                End If

            Next

            If strParamClauses.Count > 0 Then

                strCommandText = String.Concat(strCommandText, " WHERE ", Join(strParamClauses.ToArray, " AND "))

            End If

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    scmSelect.Parameters.AddRange(aspParams)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

    ''' <summary>
    ''' Retrieves sorted rows based on search criteria from table: iJobKPI and returns the resultset.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobKPI

        Dim dtiData As clsDtiJobKPI

        Try

            Dim strParamClauses As New List(Of String)
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI]"

            For Each prmCurrent As SqlParameter In aspParams

                If Not prmCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: ", prmCurrent.ParameterName))
                End If

                If TypeOf prmCurrent.Value Is String Then

                    strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] LIKE ", prmCurrent.ParameterName))

                Else

                    strParamClauses.Add(String.Concat("[", prmCurrent.ParameterName.Trim("@"c), "] = ", prmCurrent.ParameterName))

                End If

            Next

            If strParamClauses.Count > 0 Then

                strCommandText = String.Concat(strCommandText, " WHERE ", Join(strParamClauses.ToArray, " AND "))

            End If

            ' Sorting applies after the mixed LIKE and '=' filter. The check lets through only
            ' known column names, each with an optional ASC or DESC.
            strCommandText = String.Concat(strCommandText, " ORDER BY ", CheckOrderByClause(strOrderBy))

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    scmSelect.Parameters.AddRange(aspParams)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

    ''' <summary>
    ''' Performs a search on the indexed columns returning a resultset from table: iJobKPI.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidJobKPIID As System.Guid) As clsDtiJobKPI

        Dim dtiData As clsDtiJobKPI

        Try

            ' Returns a table rather than a row, holding the rows whose JobKPIID equals the Guid.
            ' The table is empty when none match.
            Dim strCommandText As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI] WHERE [JobKPIID] = @JobKPIID"

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    scmSelect.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

    ''' <summary>
    ''' Performs a search on the indexed columns returning a sorted resultset from table: iJobKPI.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidJobKPIID As System.Guid) As clsDtiJobKPI

        Dim dtiData As clsDtiJobKPI

        Try

            ' The sort string is validated here just as in the other sorted queries, even though
            ' the rows are restricted to a single JobKPIID value.
            Dim strCommandText As String = String.Concat("SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], [ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], [JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] FROM [iJobKPI] WHERE [JobKPIID] = @JobKPIID ORDER BY ", CheckOrderByClause(strOrderBy))

            Using sscConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sscConnection.Open()

                Using scmSelect As New SqlCommand(strCommandText, sscConnection)

                    scmSelect.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                    Using sdaTableAdapter As New SqlDataAdapter(scmSelect)

                        dtiData = New clsDtiJobKPI

                        sdaTableAdapter.Fill(dtiData)

                    End Using

                End Using

                sscConnection.Close()

            End Using

        Catch thrEx As System.Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException(String.Concat("clsDbiJobKPI.GetDataTable: Error retrieving data from table ""iJobKPI"": ", excError.Message), excError)

        End Try

        Return dtiData

    End Function

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Lists the column names CheckOrderByClause accepts, mirroring the SELECT lists above. A
    ''' column added to the queries cannot be sorted on until it is also added here.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns() As String = {"JobKPIID", "JobKPIDate", "JobKPIOrder", "JobKPIDescription", "ContactID", "JobID", "JobKPIDurationPercentage", "JobKPICompletePercentage", "JobKPIStartDate", "JobKPILastCheckDate", "JobKPIIsActive"}

    ''' <summary>
    ''' Accepts only a list of table columns, each optionally followed by ASC or DESC, as a sort clause.
    ''' </summary>
    Private Shared Function CheckOrderByClause(ByVal strOrderBy As String) As String

        ' Nothing is returned without checking. The calling query then ends in a bare ORDER BY,
        ' which the server rejects, and the caller's handler wraps that error.
        If strOrderBy Is Nothing Then Return strOrderBy

        ' Each comma-separated term is checked on its own. For example, 'JobKPIOrder DESC,
        ' [JobKPIDate]' splits into 'JobKPIOrder DESC' and ' [JobKPIDate]', and both pass. An
        ' empty string yields one term with no words, so it is rejected.
        For Each strTerm As String In strOrderBy.Split(","c)

            ' Only spaces and tabs separate words. A line break stays inside a word, so that word
            ' fails the column lookup.
            Dim strWords() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column name alone or a column name followed by one direction word.
            ' 'JobKPIOrder DESC NULLS' has three words and fails.
            Dim blnValid As Boolean = strWords.Length = 1 OrElse strWords.Length = 2

            If blnValid Then

                ' Square brackets are stripped only for the lookup, and the comparison ignores
                ' case, so 'jobid' and '[JobID]' both pass.
                Dim strColumn As String = strWords(0).Trim("["c, "]"c)
                blnValid = Array.Exists(astrOrderByColumns, Function(strName) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))

                If blnValid AndAlso strWords.Length = 2 Then
                    ' The direction word is also matched without regard to case, so 'desc' and
                    ' 'Asc' are accepted.
                    blnValid = String.Equals(strWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(strWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
                End If

            End If

            If Not blnValid Then
                ' One bad term rejects the whole clause, and the message quotes the full input
                ' string.
                Throw New ArgumentException(String.Concat("Invalid sort clause: ", strOrderBy))
            End If

        Next

        ' The caller's string is returned as given rather than rebuilt from the matched names, so
        ' its own casing, spacing and brackets reach the SQL text.
        Return strOrderBy

    End Function

#End Region

End Class
