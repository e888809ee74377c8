' Reads rows of the iRecertificationCondition table through shared functions that each build a
' SELECT of the same four columns, run it with a SqlDataAdapter and return a filled data set, a
' single row or a data table. Callers filter either by one RecertificationConditionID Guid or by a
' ParamArray of SqlParameter objects whose names double as column names. Each parameter becomes an
' equality test, or a LIKE for string values in the Like variants, and the tests are joined with
' AND. Sort overloads append an ORDER BY whose text must first pass CheckOrderBy against a fixed
' column list. The data set functions run on the bare connection, while the data row and data
' table functions also take a SqlTransaction so they can read inside a pending transaction; every
' failure except a thread abort is rewrapped as an ApplicationException with the original kept as
' inner exception.
#Region "Header Imports"

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework
Imports System.Transactions
Imports System.Exception
Imports System.ApplicationException
Imports System.Threading

#End Region

#Region "Header Comment"

'***************************************************************************************************
'
'Filename:
'	clsDbiRecertificationCondition.vb
'
'Description:
'	A class to provide access to the following database table(s):
'		dbo.iRecertificationCondition
'
'***************************************************************************************************

#End Region

#Region "clsDbiRecertificationCondition Class Definition"

Partial Friend NotInheritable Class clsDbiRecertificationCondition

#Region "Private Subs"

    ''' <summary>
    ''' Whitelist for CheckOrderBy: the only column names an ORDER BY term may use, compared
    ''' case-insensitively after square brackets are stripped. A column added to the SELECT lists
    ''' below cannot be sorted on until it is also added here.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns() As String = { _
        "RecertificationConditionID", _
        "RecertificationCondition", _
        "RecertificationConditionOrder", _
        "RecertificationConditionIsActive" _
    }

    ''' <summary>
    ''' Checks a caller-supplied ORDER BY text term by term and returns it unchanged when every term
    ''' passes, so the text spliced into SQL is limited to listed columns plus ASC or DESC. For
    ''' example "[RecertificationConditionOrder] desc, RecertificationCondition" passes, while
    ''' "RecertificationConditionOrder DESC NULLS" or "Name" throws. Inside the query functions the
    ''' throw is caught and rewrapped with their own message prefix.
    ''' </summary>
    Private Shared Function CheckOrderBy( _
        ByVal strOrderBy As String _
        ) As String

        'Allow only known columns with an optional sort direction
        For Each strTerm As String In Split(strOrderBy, ",")

            ' Splitting on spaces with RemoveEmptyEntries tolerates repeated blanks, so "Col
            ' DESC" yields two words; a blank term, such as the piece after a trailing comma in
            ' "Col," or a wholly empty strOrderBy, yields zero words.
            Dim astrWords() As String = strTerm.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

            ' Zero words (a blank term) or more than two (extra keywords) are rejected; the
            ' message repeats the whole original text, not just the failing term.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then _
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' Trim removes only leading and trailing brackets, so both [RecertificationCondition]
            ' and RecertificationCondition match the list, while a bracket inside the word is kept
            ' and the name fails the lookup.
            Dim strColumn As String = astrWords(0).Trim(New Char() {"["c, "]"c})

            ' The lookup ignores case, so recertificationconditionorder is accepted, and the text
            ' returned keeps the caller's casing.
            If Not astrOrderByColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase) Then _
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' The optional second word must be ASC or DESC in any letter case; a one-word term
            ' falls back to ascending, the SQL default.
            If astrWords.Length = 2 AndAlso _
                Not (astrWords(1).Equals("ASC", StringComparison.OrdinalIgnoreCase) _
                     OrElse astrWords(1).Equals("DESC", StringComparison.OrdinalIgnoreCase)) Then _
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)

        Next

        ' Returns the input itself rather than a rebuilt string, so spacing, brackets and casing
        ' reach the SQL exactly as passed once every term has been checked.
        Return strOrderBy

    End Function

#End Region

#Region "Public Subs"

    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String _
        , ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiRecertificationCondition

        ' Both the parameter-name check and CheckOrderBy throw inside this Try, so callers see
        ' their errors wrapped by the general Catch with the GetDataSet prefix and the original as
        ' inner exception.
        Try

            'Build the command text
            Dim astrWhereClauses As New List(Of String)

            ' Every function here selects these four columns in this order, so a change to the
            ' column list has to be repeated in each SELECT.
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            ' Each parameter contributes one clause and the same parameter object is later added
            ' to the command, so the placeholder in the clause and the bound value always share a
            ' name.
            For Each spParam As SqlParameter In aspParams

                ' Without the leading @ the placeholder in the clause would read as a bare column
                ' name, so such a name is rejected before any SQL is sent.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName _
                    )

                ' Trim with '@' strips @ from both ends of the name, so @RecertificationCondition
                ' becomes [RecertificationCondition]; the placeholder keeps its @ and is bound to
                ' the parameter's value rather than pasted into the text.
                astrWhereClauses.Add( _
                    "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName _
                )

            Next

            ' Clauses are joined with AND, so with two parameters both must match; with no
            ' parameters the WHERE is left out entirely, since an empty WHERE would be invalid
            ' SQL.
            If astrWhereClauses.Count > 0 Then _
                strSQL &= _
                    " WHERE " & _
                    Join( _
                        astrWhereClauses.ToArray _
                        , " AND " _
                    )

            ' ORDER BY is appended after WHERE as SQL requires; a blank strOrderBy throws in
            ' CheckOrderBy, so this overload needs at least one valid sort term.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddRange(aspParams)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    Friend Shared Function GetDataSetLike( _
        ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiRecertificationCondition

        ' SqlDataAdapter.Fill opens scConnection if it is closed and closes it again afterwards,
        ' and leaves an open connection open; because this command has no transaction, calling it
        ' while the connection holds a pending SqlTransaction makes ADO.NET throw, and that error
        ' is wrapped below.
        Try

            'Build the command text
            Dim astrWhereClauses As New List(Of String)

            ' Starts from the unfiltered SELECT; WHERE is appended only when parameters are given.
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            ' These SqlParameter objects are later added to the command, and ADO.NET lets a
            ' parameter belong to only one collection, so objects already attached to another
            ' command raise an ArgumentException; new parameter objects are needed for each call.
            For Each spParam As SqlParameter In aspParams

                ' Checked before the type test so a misnamed parameter is rejected whichever
                ' comparison it would have used.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName _
                    )

                ' The choice rests on the runtime type of Value, not on SqlDbType: a parameter set
                ' up as NVarChar but holding Nothing or DBNull is not a String and falls to the
                ' equality branch.
                If TypeOf spParam.Value Is String Then
                    ' LIKE treats % and _ in the value as wildcards, so a literal percent sign in
                    ' a search text matches more than itself unless the caller escapes it.
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName _
                    )
                Else
                    ' Guids, numbers, Booleans and dates are matched exactly here.
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName _
                    )
                End If

            Next

            ' Clauses combine with AND, e.g. a LIKE on RecertificationCondition plus = on
            ' RecertificationConditionIsActive narrows the result to active rows whose text
            ' matches the pattern.
            If astrWhereClauses.Count > 0 Then _
                strSQL &= _
                    " WHERE " & _
                    Join( _
                        astrWhereClauses.ToArray _
                        , " AND " _
                    )

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddRange(aspParams)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    ''' <summary>
    ''' Combines the Like search with a checked ORDER BY: string parameters use LIKE, others use =,
    ''' and the rows are sorted by strOrderBy. The sort text comes before the connection, and the
    ''' ParamArray is last as VB requires.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String _
        , ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiRecertificationCondition

        ' Errors from the name check, CheckOrderBy and the query itself are all reported with the
        ' GetDataSet prefix, the same as the equality overloads, so the message alone does not
        ' tell the variants apart.
        Try

            'Build the command text
            Dim astrWhereClauses As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName _
                    )

                ' Same type test as GetDataSetLike: a String value selects LIKE, anything else
                ' selects =.
                If TypeOf spParam.Value Is String Then
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName _
                    )
                Else
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName _
                    )
                End If

            Next

            If astrWhereClauses.Count > 0 Then _
                strSQL &= _
                    " WHERE " & _
                    Join( _
                        astrWhereClauses.ToArray _
                        , " AND " _
                    )

            ' The sort text is checked only after WHERE is built, but nothing reaches the server
            ' until the command runs, so a bad sort text still stops the query before execution.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddRange(aspParams)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    ''' <summary>
    ''' Returns a data set holding the row whose RecertificationConditionID equals the Guid, loaded
    ''' by Fill into the data set's table named iRecertificationCondition, which stays empty when no
    ''' row matches. It runs on the connection without a transaction. Its SQL and result match the
    ''' Guid overload of GetRecord; only the error prefix differs.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection _
        , ByVal guidRecertificationConditionID As Guid _
        ) As clsDsiRecertificationCondition


        ' The ID is bound as a parameter instead of joined into the SQL text, and AddWithValue
        ' infers the SQL type from the Guid, giving a uniqueidentifier parameter.
        Try

            'Build the command text
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition] " & _
                "WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    ''' <summary>
    ''' Guid lookup with a checked ORDER BY appended after the fixed WHERE clause; CheckOrderBy runs
    ''' while the SQL string is built, so a bad sort text throws before the command is created and
    ''' is wrapped with the GetDataSet prefix.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String _
        , ByVal scConnection As SqlConnection _
        , ByVal guidRecertificationConditionID As Guid _
        ) As clsDsiRecertificationCondition


        ' Error handling matches the other data set functions: thread aborts pass through
        ' unchanged, and anything else becomes an ApplicationException with the original as inner
        ' exception.
        Try

            'Build the command text
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition] " & _
                "WHERE [RecertificationConditionID] = @RecertificationConditionID ORDER BY " & CheckOrderBy(strOrderBy)

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    ''' <summary>
    ''' Fetches by Guid into a data set exactly as the Guid GetDataSet does, with failures prefixed
    ''' GetRecord; on success the result is never Nothing, so a missing record shows as zero rows in
    ''' the table.
    ''' </summary>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection _
        , ByVal guidRecertificationConditionID As Guid _
        ) As clsDsiRecertificationCondition


        ' The ThreadAbortException catch must stay ahead of the general Exception catch; VB tests
        ' Catch blocks in order, and swapping them would wrap thread aborts like ordinary errors.
        Try

            'Build the command text
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition] " & _
                "WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetRecord: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    ''' <summary>
    ''' Equality search on whatever columns the parameters name, returning a data set with every
    ''' matching row, not only one, under the GetRecord prefix; without parameters it returns the
    ''' whole table.
    ''' </summary>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiRecertificationCondition

        Try

            'Build the command text
            Dim astrWhereClauses As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            ' Parameters are turned into clauses in the order given, which changes only the order
            ' of the AND terms, not the rows returned.
            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName _
                    )

                ' Every parameter uses =, string ones included, so a value of "Over%" here matches
                ' only that exact text.
                astrWhereClauses.Add( _
                    "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName _
                )

            Next

            ' Same AND joining as the data set searches; an empty ParamArray leaves the query
            ' unfiltered.
            If astrWhereClauses.Count > 0 Then _
                strSQL &= _
                    " WHERE " & _
                    Join( _
                        astrWhereClauses.ToArray _
                        , " AND " _
                    )

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddRange(aspParams)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetRecord: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    ''' <summary>
    ''' Same LIKE-for-strings search as GetDataSetLike but reported under the GetRecord prefix; it
    ''' can still return many rows, since a pattern may match more than one condition.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
        ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDsiRecertificationCondition

        Try

            'Build the command text
            Dim astrWhereClauses As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName _
                    )

                ' Chooses LIKE or = by the runtime type of Value, as in the other Like functions.
                If TypeOf spParam.Value Is String Then
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName _
                    )
                Else
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName _
                    )
                End If

            Next

            If astrWhereClauses.Count > 0 Then _
                strSQL &= _
                    " WHERE " & _
                    Join( _
                        astrWhereClauses.ToArray _
                        , " AND " _
                    )

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddRange(aspParams)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data set
                    Dim dsRecertificationCondition As New clsDsiRecertificationCondition

                    'Fill the data set
                    daRecertificationCondition.Fill(dsRecertificationCondition, "iRecertificationCondition")

                    'Return the data set
                    Return dsRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetRecord: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table through the given transaction and keeps only the first row returned,
    ''' or Nothing when the table is empty. With no WHERE or ORDER BY, which row comes first is up
    ''' to the server, so repeated calls are not guaranteed to return the same row.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection _
        , ByVal stTransaction As SqlTransaction _
        ) As clsDriRecertificationCondition
        ' Starts as Nothing so an empty result, which skips the assignment, returns Nothing
        ' instead of raising an error.
        Dim driRecertificationCondition As clsDriRecertificationCondition = Nothing

        ' The command is bound to stTransaction, which must be the pending transaction on
        ' scConnection if there is one, because ADO.NET rejects a command whose transaction does
        ' not match its connection's; Nothing is accepted when no transaction is open.
        Try

            'Build the command text
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection, stTransaction)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data table
                    Using dtRecertificationCondition As New clsDbiRecertificationCondition.clsDtiRecertificationCondition

                        'Fill the data table
                        daRecertificationCondition.Fill(dtRecertificationCondition)

                        'Get the first row
                        If dtRecertificationCondition.Rows.Count > 0 Then _
                            driRecertificationCondition = dtRecertificationCondition.Rows(0)

                    End Using

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

        'Return the data row
        Return driRecertificationCondition
    End Function

    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection _
        , ByVal stTransaction As SqlTransaction _
        , ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDriRecertificationCondition

        ' Nothing here means no row matched, so callers must test for it before reading fields.
        Dim driRecertificationCondition As clsDriRecertificationCondition = Nothing

        Try

            'Build the command text
            Dim astrWhereClauses As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            ' The loop, WHERE building and parameter binding mirror the ParamArray GetRecord, so
            ' both select the same rows, except that this one keeps only the first and reads
            ' within the transaction.
            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName _
                    )

                astrWhereClauses.Add( _
                    "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName _
                )

            Next

            If astrWhereClauses.Count > 0 Then _
                strSQL &= _
                    " WHERE " & _
                    Join( _
                        astrWhereClauses.ToArray _
                        , " AND " _
                    )

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection, stTransaction)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddRange(aspParams)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data table
                    Using dtRecertificationCondition As New clsDbiRecertificationCondition.clsDtiRecertificationCondition

                        'Fill the data table
                        daRecertificationCondition.Fill(dtRecertificationCondition)

                        'Get the first row
                        If dtRecertificationCondition.Rows.Count > 0 Then _
                            driRecertificationCondition = dtRecertificationCondition.Rows(0)

                    End Using

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

        'Return the data row
        Return driRecertificationCondition

    End Function

    ''' <summary>
    ''' First row of a search that uses LIKE for string values and = otherwise, read inside
    ''' stTransaction; a wildcard pattern matching several conditions yields only one, and without
    ''' ORDER BY not necessarily the same one each time.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlConnection _
        , ByVal stTransaction As SqlTransaction _
        , ByVal ParamArray aspParams() As SqlParameter _
        ) As clsDriRecertificationCondition

        Dim driRecertificationCondition As clsDriRecertificationCondition = Nothing

        Try

            'Build the command text
            Dim astrWhereClauses As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName _
                    )

                ' String values select LIKE as in GetDataSetLike; errors are still reported with
                ' the GetDataRow prefix.
                If TypeOf spParam.Value Is String Then
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & spParam.ParameterName _
                    )
                Else
                    astrWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & spParam.ParameterName _
                    )
                End If

            Next

            If astrWhereClauses.Count > 0 Then _
                strSQL &= _
                    " WHERE " & _
                    Join( _
                        astrWhereClauses.ToArray _
                        , " AND " _
                    )

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection, stTransaction)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddRange(aspParams)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data table
                    Using dtRecertificationCondition As New clsDbiRecertificationCondition.clsDtiRecertificationCondition

                        'Fill the data table
                        daRecertificationCondition.Fill(dtRecertificationCondition)

                        'Get the first row
                        If dtRecertificationCondition.Rows.Count > 0 Then _
                            driRecertificationCondition = dtRecertificationCondition.Rows(0)

                    End Using

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

        'Return the data row
        Return driRecertificationCondition

    End Function

    ''' <summary>
    ''' Reads the row with the given RecertificationConditionID inside stTransaction, so it also
    ''' sees rows written earlier in the same uncommitted transaction; returns Nothing when no row
    ''' has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection _
        , ByVal stTransaction As SqlTransaction _
        , ByVal guidRecertificationConditionID As Guid _
        ) As clsDriRecertificationCondition

        Dim driRecertificationCondition As clsDriRecertificationCondition = Nothing

        ' Same Using nesting as the other GetDataRow overloads: the table, adapter and command are
        ' disposed on leaving, whether the lookup found a row or threw.
        Try

            'Build the command text
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition] " & _
                "WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection, stTransaction)

                'Add the parameter(s)
                cmRecertificationCondition.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data table
                    Using dtRecertificationCondition As New clsDbiRecertificationCondition.clsDtiRecertificationCondition

                        'Fill the data table
                        daRecertificationCondition.Fill(dtRecertificationCondition)

                        'Get the first row
                        If dtRecertificationCondition.Rows.Count > 0 Then _
                            driRecertificationCondition = dtRecertificationCondition.Rows(0)

                    End Using

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

        'Return the data row
        Return driRecertificationCondition

    End Function

    ''' <summary>
    ''' Returns every row of the table, read inside stTransaction, as a new table object. Unlike
    ''' GetDataRow, the table is not in a Using block because it is handed to the caller, who then
    ''' owns and disposes it. An empty table, not Nothing, means there are no rows.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection _
        , ByVal stTransaction As SqlTransaction _
        ) As clsDtiRecertificationCondition

        ' The table starts empty, so after Fill it holds exactly the rows the SELECT returned, in
        ' whatever order the server sent them.
        Try

            'Build the command text
            Dim strSQL As String = _
                "SELECT " & _
                    "[RecertificationConditionID], " & _
                    "[RecertificationCondition], " & _
                    "[RecertificationConditionOrder], " & _
                    "[RecertificationConditionIsActive] " & _
                "FROM [iRecertificationCondition]"

            'Create a command
            Using cmRecertificationCondition As New SqlCommand(strSQL, scConnection, stTransaction)

                'Create an adapter
                Using daRecertificationCondition As New SqlDataAdapter(cmRecertificationCondition)
                    'Create the data table
                    Dim dtRecertificationCondition As New clsDbiRecertificationCondition.clsDtiRecertificationCondition

                    'Fill the data table
                    daRecertificationCondition.Fill(dtRecertificationCondition)

                    'Return the data table
                    Return dtRecertificationCondition

                End Using

            End Using

        Catch ex As ThreadAbortException

            'Rethrow the exception
            Throw

        Catch ex As Exception

            'Throw a formatted exception
            Throw New System.ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message _
                , ex _
            )

        End Try

    End Function

#End Region

End Class

#End Region
