' Builds and runs SELECT queries against the Contacts table over a caller-supplied SqlConnection.
' Results come back either in a clsDtContacts table or in a clsDsContacts dataset under the table
' name "Contacts". Every method selects the same five columns and varies only the WHERE and ORDER
' BY parts: no filter, a filter by ContactsID, equality filters built from SqlParameter names, or
' LIKE filters for string-valued parameters. Any sort text first passes through BuildOrderBy,
' which rebuilds it from known, bracketed column names before it is appended to the SQL. Each
' method wraps failures, including those raised by BuildOrderBy, in an ApplicationException whose
' inner exception is the original, while a ThreadAbortException passes through unchanged.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbContacts

    ''' <summary>
    ''' These are the only sort columns BuildOrderBy accepts. The spelling stored here, not the
    ''' caller's, is what goes into the SQL, so any entry added here must exist in the Contacts
    ''' table under exactly this name.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = {"ContactsID", "ContactFirstName", "ContactLastName", "ContactIsEmployee", "ContactBarcode"}

    'Rebuilds a sort expression from known column names and ASC/DESC directions
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' Each comma-separated term must be a column from astrSortColumns, optionally in brackets
        ' and optionally followed by ASC or DESC, all case-insensitive. For example
        ' "contactlastname desc, [CONTACTSID]" becomes "[ContactLastName] DESC, [ContactsID]".
        ' Anything else throws, so the result can be placed after ORDER BY with no further checks.
        Dim listTerms As List(Of String) = New List(Of String)()
        ' An empty string or a stray comma gives an empty term, which splits into zero parts and
        ' is rejected below. A Nothing argument fails here with a NullReferenceException, which
        ' the calling method's catch wraps like any other error.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with empty entries removed lets a term
            ' carry extra whitespace. For example "  ContactBarcode   ASC " gives exactly two
            ' parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts means an empty term. Three or more, as in "ContactsID DESC x", means the
            ' term holds more than a column and a direction.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strColumn As String = astrParts(0)
            ' Strips one pair of surrounding brackets. The length check leaves "[]" untouched, so
            ' it fails the lookup instead of becoming an empty name.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The case-insensitive lookup returns the whitelist's own spelling, or Nothing when
            ' there is no match, so "contactsid" comes back as "ContactsID".
            Dim strMatch As String = Array.Find(astrSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            End If

            ' A term without a direction gets no keyword, leaving SQL Server's default ascending
            ' order for that column.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If

            ' The emitted term is built only from the whitelist entry and a fixed keyword, never
            ' from the caller's raw text.
            listTerms.Add("[" & strMatch & "]" & strDirection)
        Next
        ' Terms keep the caller's order, which sets the sort priority: the first term is the
        ' primary sort.
        Return String.Join(", ", listTerms.ToArray())
    End Function

    'From table ContactsGetDataTable
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtContacts
        ' Returns every row of Contacts in the order given by strOrderBy. Sort validation runs
        ' inside the Try, so a bad expression reaches the caller as the wrapped
        ' ApplicationException rather than the bare one.
        Try
            strOrderBy = BuildOrderBy(strOrderBy)

            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] ORDER BY " & strOrderBy
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtData As clsDtContacts = New clsDtContacts()
                    ' Fill opens the connection if it is closed and closes it again afterwards. A
                    ' connection that was already open is left open, so the caller keeps control
                    ' of its state.
                    daTable.Fill(dtData)
                    Return dtData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' This is caught before the general handler so that a thread abort is passed on as is,
            ' not wrapped in an ApplicationException.
            Throw
        Catch ex As Exception
            ' The message repeats the inner error text, and the original exception is kept as
            ' InnerException with its full stack.
            Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

    'From Contacts
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtContacts
        ' Filters with one equality test per parameter, where each parameter's name names the
        ' column. For example @ContactLastName with value "Smith" gives WHERE [ContactLastName] =
        ' @ContactLastName. Several parameters are joined by AND, so a row must match all of them,
        ' and with no parameters every row is returned.
        Try
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                ' The '@' prefix is required because the same name serves both as the source of
                ' the column name and as the placeholder that AddRange binds.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim removes '@' from both ends, so "@ContactsID" maps to column [ContactsID]
                ' and placeholder @ContactsID.
                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Skipping WHERE when the list is empty avoids emitting a bare WHERE keyword.
            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If


            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects are added directly. SqlClient does not let one
                ' parameter belong to two commands' collections, so each call needs fresh
                ' parameter objects.
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtData As clsDtContacts = New clsDtContacts()
                    ' The Return inside both Using blocks still disposes the adapter and the
                    ' command before the table reaches the caller.
                    daTable.Fill(dtData)
                    Return dtData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

    'From Contacts Sort
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtContacts
        ' Uses the same filter construction as the parameter overload of GetDataTable and appends
        ' the validated sort last. BuildOrderBy runs before any SQL is built, so an invalid sort
        ' fails before anything is sent to the server.
        Try
            strOrderBy = BuildOrderBy(strOrderBy)
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended only after the filters.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtData As clsDtContacts = New clsDtContacts()
                    daTable.Fill(dtData)
                    Return dtData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

    'From Contacts LIKE
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtContacts
        ' Works like the equality overload, except that string-valued parameters are compared with
        ' LIKE. Wildcards must be in the value itself: "Sm%" for @ContactLastName matches names
        ' starting with Sm, while a value without wildcards matches only that text.
        Try
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test is on the runtime type of Value, so an Integer, a Boolean or
                ' DBNull.Value gets '=' instead. DBNull compared with '=' matches no rows under
                ' the default ANSI_NULLS setting.
                If (TypeOf spParam.Value Is String) Then                'use like search for strings
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If


            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtData As clsDtContacts = New clsDtContacts()
                    daTable.Fill(dtData)
                    Return dtData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

    'From Contacts LIKE Sort
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtContacts
        ' Combines the LIKE filtering of GetDataTableLike with a BuildOrderBy sort appended after
        ' the WHERE clause.
        Try
            strOrderBy = BuildOrderBy(strOrderBy)
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If (TypeOf spParam.Value Is String) Then                'use like search for strings
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If

            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtData As clsDtContacts = New clsDtContacts()
                    daTable.Fill(dtData)
                    Return dtData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function


    'From table ContactsGetDataTable
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngContactsID As Long) As clsDtContacts
        ' Looks up rows by ContactsID. When no row matches, Fill adds nothing and the returned
        ' table is empty rather than Nothing.
        Try

            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] WHERE [ContactsID] = @ContactsID"
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the parameter type from the Long, so the value is sent as
                ' bigint.
                cmdSelect.Parameters.AddWithValue("@ContactsID", lngContactsID)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtData As clsDtContacts = New clsDtContacts()
                    daTable.Fill(dtData)
                    Return dtData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function


    'From table ContactsGetDataTable
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngContactsID As Long) As clsDtContacts
        ' The sort applies only among the rows that share the requested ContactsID.
        Try
            strOrderBy = BuildOrderBy(strOrderBy)

            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] WHERE [ContactsID] = @ContactsID ORDER BY " & strOrderBy
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddWithValue("@ContactsID", lngContactsID)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtData As clsDtContacts = New clsDtContacts()
                    daTable.Fill(dtData)
                    Return dtData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function


    'From table ContactsGetDataSet
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsContacts
        ' Returns the whole table inside a clsDsContacts instance rather than as a bare table.
        Try

            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsData As clsDsContacts = New clsDsContacts()
                    ' Rows go to the dataset's table named Contacts, and Fill creates a table with
                    ' that name if the dataset has none.
                    daTable.Fill(dsData, "Contacts")
                    Return dsData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function


    'From table ContactsGetDataSet
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsContacts
        ' This is the dataset form of the unfiltered sorted query, with the same BuildOrderBy
        ' validation applied before the SQL is built.
        Try
            strOrderBy = BuildOrderBy(strOrderBy)

            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] ORDER BY " & strOrderBy
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsData As clsDsContacts = New clsDsContacts()
                    daTable.Fill(dsData, "Contacts")
                    Return dsData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function


    'From Contacts
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts
        ' Dataset form of the equality filter. It uses the same WHERE construction and needs fresh
        ' SqlParameter objects in the same way, with rows filled into the dataset's Contacts
        ' table.
        Try
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If


            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsData As clsDsContacts = New clsDsContacts()
                    daTable.Fill(dsData, "Contacts")
                    Return dsData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function


    'From Contacts Sort
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts
        ' Applies the equality filters plus the sort and fills the result into the dataset. An
        ' empty parameter array gives the whole table, sorted.
        Try
            strOrderBy = BuildOrderBy(strOrderBy)
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If

            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsData As clsDsContacts = New clsDsContacts()
                    daTable.Fill(dsData, "Contacts")
                    Return dsData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

    'From Contacts LIKE
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts
        ' Dataset form of GetDataTableLike: string values are matched with LIKE and all other
        ' values with '='.
        Try
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If (TypeOf spParam.Value Is String) Then                'use like search for strings
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If


            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsData As clsDsContacts = New clsDsContacts()
                    daTable.Fill(dsData, "Contacts")
                    Return dsData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

    'From Contacts LIKE Sort
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts
        ' Dataset form of GetDataTableLikeSort: the filters are built first and the validated
        ' ORDER BY is appended after them.
        Try
            strOrderBy = BuildOrderBy(strOrderBy)
            Dim listClauses As List(Of String) = New List(Of String)()
            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If (TypeOf spParam.Value Is String) Then                'use like search for strings
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If listClauses.Count > 0 Then
                strSQL &= " WHERE " + String.Join(" AND ", listClauses.ToArray())
            End If

            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsData As clsDsContacts = New clsDsContacts()
                    daTable.Fill(dsData, "Contacts")
                    Return dsData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

    'From table ContactsGetDataSet
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngContactsID As Long) As clsDsContacts
        ' Dataset form of the ContactsID lookup. An ID with no matching row adds no rows to the
        ' dataset's Contacts table.
        Try

            Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] WHERE [ContactsID] = @ContactsID"
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddWithValue("@ContactsID", lngContactsID)

                Using daTable As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsData As clsDsContacts = New clsDsContacts()
                    daTable.Fill(dsData, "Contacts")
                    Return dsData
                End Using

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
        End Try
    End Function

End Class
