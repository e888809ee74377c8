' Builds and runs SELECT statements against the xPriviledgeAdmin table and returns the rows in
' clsDtxPriviledgeAdmin or clsDsxPriviledgeAdmin objects. The filtered overloads turn each
' SqlParameter name into a column test and join the tests with AND; the Like variants compare
' string values with LIKE instead of =. The Sort variants add an ORDER BY clause, which must first
' pass ValidateOrderBy against the fixed column list. Each method creates and disposes its own
' SqlCommand and SqlDataAdapter on the caller's connection, so calls share nothing but the
' read-only column list, and any failure other than a thread abort comes back as an
' ApplicationException that wraps the original.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
#Region " clsDbxPriviledgeAdmin "
''' -----------------------------------------------------------------------------
''' Class: clsDbxPriviledgeAdmin
''' 
''' <summary>
''' The purpose of this class is to encapsulate all data access for the
''' xPriviledgeAdmin table.
''' </summary>
''' -----------------------------------------------------------------------------
Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

    ''' <summary>
    ''' Allowed ORDER BY column names, the same seven columns every SELECT in this class returns, so
    ''' a sort can only name a column that is in the result. ValidateOrderBy matches against this
    ''' list without regard to case; a new column added to the SELECT text needs adding here too
    ''' before callers can sort on it.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns() As String = {"PriviledgeAdminID", "PriviledgeAdminForm", _
        "PriviledgeAdminMenu", "PriviledgeAdminObjects", "PrivilegeID", "PriviledgeAdminEnable", _
        "PriviledgeAdminVisible"}

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Checks that an ORDER BY clause only names columns of the xPriviledgeAdmin
    ''' table, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' A Nothing, empty or all-whitespace clause is rejected. Each Sort method calls this from
        ' inside its Try block, so the caller gets this exception wrapped in the method's own
        ' ApplicationException, with this one as the InnerException.
        If strOrderBy Is Nothing OrElse strOrderBy.Trim.Length = 0 Then
            Throw New ApplicationException("Invalid ORDER BY clause.")
        End If

        ' Each comma-separated piece is one sort term and is checked on its own. A trailing or
        ' doubled comma, as in "PrivilegeID,", gives an empty term, which fails the word-count
        ' test below.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splits a term on spaces and tabs and drops empty entries, so "PrivilegeID   DESC"
            ' still gives exactly two words. Other whitespace, such as a line break, is not a
            ' separator and stays part of a word.
            Dim astrWords() As String = strTerm.Trim.Split(New Char() {" "c, ControlChars.Tab}, _
                StringSplitOptions.RemoveEmptyEntries)

            ' A term must be a column alone or a column plus one direction word. "PrivilegeID DESC
            ' NULLS" has three words and "" has none, so both throw.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' Removes every leading '[' and every trailing ']', so "[PrivilegeID]" and
            ' "PrivilegeID" are checked the same way. Only the copy used for the check is changed;
            ' the SQL text keeps the caller's brackets.
            Dim strColumn As String = astrWords(0).TrimStart("["c).TrimEnd("]"c)

            ' The name must equal one entry of astrOrderByColumns, ignoring case. A function call
            ' or expression such as "LEN(PriviledgeAdminForm)" is one word but matches no entry,
            ' so it throws.
            If Not Array.Exists(astrOrderByColumns, _
                    Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' The optional second word may only be ASC or DESC, in any case. For example,
            ' "[PriviledgeAdminMenu] desc, PrivilegeID" passes both terms.
            If astrWords.Length = 2 AndAlso _
                    Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                         String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next

        ' Returns the caller's string unchanged, with its original spacing, brackets and casing.
        ' It is pasted into the SQL text only after every term has passed the checks above.
        Return strOrderBy

    End Function

#Region " GetDataTable Members "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This method uses an ad hoc SQL statement to grab any records meeting
    ''' the passed filter from the xPriviledgeAdmin table. The filter is built using
    ''' the criteria collection, a ParamArray of SqlParameters.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A valid SqlConnection object.
    ''' </param>
    ''' <param name="aspParams">
    ''' A ParamArray of valid SqlParameter objects.
    ''' </param>
    ''' <returns>
    ''' A clsDtxPriviledgeAdmin object filled with any data retrieved.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                  ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        ' The Try covers the parameter-name checks as well as the query itself, so a badly named
        ' parameter also arrives at the caller as the wrapped ApplicationException from the Catch
        ' below.
        Try
            Dim strCriteria As New List(Of String)
            Dim strSQL As String
            Dim scCmd As SqlCommand

            ' The selected columns are fixed. Only the WHERE clause changes, and it is built from
            ' the parameters.
            strSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                     "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                     "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            ' An empty ParamArray, for example a call with only a connection, skips this loop, so
            ' no WHERE clause is added and every row is returned.
            For Each spParam As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so each name must be "@" plus
                ' a column of xPriviledgeAdmin; a name without the prefix throws before any SQL
                ' runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@PrivilegeID" gives the test
                ' "[PrivilegeID] = @PrivilegeID". The value is never put into the text; it travels
                ' only as the bound parameter.
                strCriteria.Add("[" & spParam.ParameterName.Trim( _
                  New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            ' Only adds a WHERE clause when at least one test was built; otherwise the statement
            ' is a plain SELECT of the whole table.
            If strCriteria.Count > 0 Then
                ' Tests are joined with AND, so every parameter must match. With @PrivilegeID and
                ' @PriviledgeAdminEnable the clause becomes "WHERE [PrivilegeID] = @PrivilegeID
                ' AND [PriviledgeAdminEnable] = @PriviledgeAdminEnable".
                strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            ' The command runs on the connection the caller passed in; this method neither creates
            ' the connection nor disposes it.
            scCmd = New SqlCommand(strSQL, scConnection)

            Using scCmd

                ' The caller's own SqlParameter objects are attached, so their names must match
                ' the placeholders in the text built above. ADO.NET allows a SqlParameter to
                ' belong to only one parameter collection at a time.
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin

                    ' SqlDataAdapter.Fill opens a closed connection and closes it again
                    ' afterwards, and leaves an already open connection open, so either state
                    ' works here.
                    sdaAdapter.Fill(dtxPriviledgeAdmin)

                    ' Returning inside the Using blocks still disposes the adapter and the command
                    ' before control leaves the method. The filled object itself is handed back to
                    ' the caller.
                    Return dtxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, not wrapped, so code further up sees the
            ' ThreadAbortException itself.
            Throw
        Catch e As Exception
            ' Any other error, including the parameter-name and ORDER BY checks, is wrapped with
            ' the table name prepended to its message, and the original is kept as the
            ' InnerException.
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Same filter building as the ParamArray GetDataTable, with an ORDER BY clause added after the
    ''' WHERE clause. The order clause is checked before the command is created.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                         ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        Try
            Dim strCriteria As New List(Of String)
            Dim strSQL As String
            Dim scCmd As SqlCommand

            strSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                     "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                     "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                strCriteria.Add("[" & spParam.ParameterName.Trim( _
                  New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If strCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            ' ORDER BY must come after WHERE, so it is appended only once the criteria are in
            ' place. If ValidateOrderBy throws, no command is created and the Catch below wraps
            ' the error.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            scCmd = New SqlCommand(strSQL, scConnection)

            Using scCmd

                ' The parameters are attached after the whole text, ORDER BY included, is built.
                ' The sort clause itself holds no placeholders.
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin

                    sdaAdapter.Fill(dtxPriviledgeAdmin)

                    Return dtxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            ' The message uses the same "GetDataTable" prefix as the other table-returning
            ' methods, so the stack trace, not the text, shows which overload failed.
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This method uses an ad hoc SQL statement to grab any records meeting
    ''' the passed filter from the xPriviledgeAdmin table. The filter is built using
    ''' the criteria collection, a ParamArray of SqlParameters.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A valid SqlConnection object.
    ''' </param>
    ''' <param name="aspParams">
    ''' A ParamArray of valid SqlParameter objects.
    ''' </param>
    ''' <returns>
    ''' A clsDtxPriviledgeAdmin object filled with any data retrieved.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                  ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        ' Like the ParamArray GetDataTable, but each test is chosen per parameter from the runtime
        ' type of its Value.
        Try
            Dim strCriteria As New List(Of String)
            Dim strSQL As String
            Dim scCmd As SqlCommand

            strSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                     "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                     "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                ' A String value gives a LIKE test, so the caller supplies any wildcards, for
                ' example "%Menu%". A string with no wildcard acts as an exact match.
                If TypeOf spParam.Value Is String Then
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Values that are not strings, including Guid, Boolean, DBNull and Nothing,
                    ' get an = test. Under normal SQL rules, "column = NULL" matches no row.
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If


            Next

            If strCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            scCmd = New SqlCommand(strSQL, scConnection)

            Using scCmd

                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin

                    sdaAdapter.Fill(dtxPriviledgeAdmin)

                    Return dtxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Combines the Like filter rules with a checked ORDER BY clause, appended after WHERE in the
    ''' same way as the other Sort methods.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                        ByVal scConnection As SqlConnection, _
                              ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        Try
            Dim strCriteria As New List(Of String)
            Dim strSQL As String
            Dim scCmd As SqlCommand

            strSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                     "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                     "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                ' The same type test decides LIKE or = for each parameter, so string and
                ' non-string criteria can be mixed in one call.
                If TypeOf spParam.Value Is String Then
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If


            Next

            If strCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            ' Checked and appended only after all criteria are built. An invalid clause throws
            ' before the command exists and reaches the caller wrapped by the Catch below.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            scCmd = New SqlCommand(strSQL, scConnection)

            Using scCmd

                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin

                    sdaAdapter.Fill(dtxPriviledgeAdmin)

                    Return dtxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This method uses the primary key value to return the pertinent record from
    ''' the database. Since the result is only one record, this is returned within
    ''' a clsDtxPriviledgeAdmin object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A valid and open SqlConnection object.
    ''' </param>
    ''' <param name="guidPriviledgeAdminID">
    ''' A Guid value.
    ''' </param>
    ''' <returns>
    ''' A clsDtxPriviledgeAdmin object filled with any data retrieved.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
         ByVal guidPriviledgeAdminID As System.Guid) As clsDtxPriviledgeAdmin

        ' Fetches rows by one key value, without the dynamic criteria list. A Guid argument
        ' selects this overload rather than the ParamArray one.
        Try
            Dim sSQL As String
            Dim scCmd As SqlCommand

            ' The key test is written into the text, and the placeholder name must match the one
            ' used in AddWithValue below.
            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin] WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                ' AddWithValue infers the SQL type from the Guid value, which maps to
                ' uniqueidentifier.
                scCmd.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin

                    sdaAdapter.Fill(dtxPriviledgeAdmin)

                    ' When no row has this key, the returned object is still created, just with no
                    ' rows, rather than Nothing.
                    Return dtxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Same key lookup as the Guid GetDataTable, with a checked ORDER BY clause added to the fixed
    ''' statement.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
         ByVal guidPriviledgeAdminID As System.Guid) As clsDtxPriviledgeAdmin

        Try
            Dim sSQL As String
            Dim scCmd As SqlCommand

            ' ValidateOrderBy runs while the string is being built, inside the Try, so an invalid
            ' clause is wrapped before any command is created.
            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin] WHERE [PriviledgeAdminID] = @PriviledgeAdminID" & _
                   " ORDER BY " & ValidateOrderBy(strOrderBy)

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                ' Only the key parameter is bound; the sort clause is plain text that has already
                ' been checked.
                scCmd.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin

                    sdaAdapter.Fill(dtxPriviledgeAdmin)

                    Return dtxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function
#End Region

#Region " GetDataSet Members "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This method simply retrieves all records from the table and returns them
    ''' in a clsDsxPriviledgeAdmin object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A valid and open SqlConnection object.
    ''' </param>
    ''' <returns>
    ''' A clsDsxPriviledgeAdmin object filled with any data retrieved.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxPriviledgeAdmin

        ' Returns the whole table without filtering. A call with only a connection resolves to
        ' this overload, not to the ParamArray one with an empty array.
        Try
            Dim sSQL As String
            Dim scCmd As SqlCommand

            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin

                    ' The rows go into the DataTable named "xPriviledgeAdmin" inside the returned
                    ' set; Fill creates that table if the set does not already have it.
                    sdaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                    Return dsxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            ' The DataSet methods share this "GetDataSet" message prefix, in the same way that the
            ' table methods share theirs.
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Whole-table read with a checked ORDER BY clause and no WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                         ByVal scConnection As SqlConnection) As clsDsxPriviledgeAdmin

        Try
            Dim sSQL As String
            Dim scCmd As SqlCommand

            ' With no criteria, ORDER BY follows the table name directly.
            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]" & _
                   " ORDER BY " & ValidateOrderBy(strOrderBy)

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin

                    sdaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                    Return dsxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This method uses an ad hoc SQL statement to grab any records meeting the
    ''' passed filter from the table. The filter is built using the criteria
    ''' collection, a ParamArray of SqlParameters.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A valid SqlConnection object.
    ''' </param>
    ''' <param name="aspParams">
    ''' A ParamArray of valid SqlParameter objects.
    ''' </param>
    ''' <returns>
    ''' A clsDsxPriviledgeAdmin object filled with any data retrieved.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                 ByVal ParamArray aspParams() As SqlParameter) As clsDsxPriviledgeAdmin

        ' Same exact-match filter rules as the ParamArray GetDataTable, but the result is a
        ' clsDsxPriviledgeAdmin. With an explicit empty array it returns every row.
        Try
            Dim strCriteria As New List(Of String)
            Dim sSQL As String
            Dim scCmd As SqlCommand

            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                strCriteria.Add("[" & spParam.ParameterName.Trim( _
                  New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If strCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                ' The bound parameters must match the placeholders built from their names in the
                ' loop above.
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin

                    ' Fills the table named "xPriviledgeAdmin" inside the set, so callers read the
                    ' rows through that table name.
                    sdaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                    Return dsxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' <summary>
    ''' Exact-match filter plus a checked ORDER BY clause, returned as a clsDsxPriviledgeAdmin.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                      ByVal ParamArray aspParams() As SqlParameter) As clsDsxPriviledgeAdmin

        Try
            Dim strCriteria As New List(Of String)
            Dim sSQL As String
            Dim scCmd As SqlCommand

            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                strCriteria.Add("[" & spParam.ParameterName.Trim( _
                  New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If strCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            ' Appended after the optional WHERE clause. A failure here stops the method before a
            ' command is created.
            sSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin

                    sdaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                    Return dsxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This method uses an ad hoc SQL statement to grab any records meeting the
    ''' passed filter from the table. The filter is built using the criteria
    ''' collection, a ParamArray of SqlParameters.  This method -- unlike the
    ''' other GetDataSet overload -- will use a LIKE comparison for strings and
    ''' and exact match comparison (=) otherwise.
    ''' </summary>
    ''' <param name="scConnection">
    ''' A valid SqlConnection object.
    ''' </param>
    ''' <param name="aspParams">
    ''' A ParamArray of valid SqlParameter objects.
    ''' </param>
    ''' <returns>
    ''' A clsDsxPriviledgeAdmin object filled with any data retrieved.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
              ByVal ParamArray aspParams() As SqlParameter) As clsDsxPriviledgeAdmin

        ' Same LIKE-or-= choice as GetDataTableLike, with the result placed in the set's
        ' "xPriviledgeAdmin" table.
        Try
            Dim strCriteria As New List(Of String)
            Dim sSQL As String
            Dim scCmd As SqlCommand

            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' Only String values get LIKE; a Char or a number, for example, is compared with
                ' =.
                If TypeOf spParam.Value Is String Then
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If strCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin

                    sdaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                    Return dsxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function


    ''' <summary>
    ''' Like filter, checked ORDER BY clause and DataSet result combined; text, parameters and error
    ''' wrapping follow the methods above.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection, _
             ByVal ParamArray aspParams() As SqlParameter) As clsDsxPriviledgeAdmin

        Try
            Dim strCriteria As New List(Of String)
            Dim sSQL As String
            Dim scCmd As SqlCommand

            sSQL = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], " & _
                   "[PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], " & _
                   "[PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    strCriteria.Add("[" & spParam.ParameterName.Trim( _
                      New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If strCriteria.Count > 0 Then
                sSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            End If

            ' Appended last, after the WHERE clause built from the LIKE and = tests.
            sSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            scCmd = New SqlCommand(sSQL, scConnection)

            Using scCmd

                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)

                    Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin

                    ' The rows go into the set's "xPriviledgeAdmin" table, in the order given by
                    ' the checked ORDER BY clause.
                    sdaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                    Return dsxPriviledgeAdmin

                End Using

            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            ' The wrapped error keeps the original exception, including any ORDER BY or
            ' parameter-name error, as its InnerException.
            Throw New ApplicationException( _
                "clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table " & _
                """xPriviledgeAdmin"": " & e.Message, e)
        End Try

    End Function
#End Region

End Class
#End Region
