' Reads rows of the iJobContacts table into typed row, table and data set objects, and runs every
' query on the connection and transaction the caller passes in. Each method builds a SELECT of the
' same eight columns. A method may narrow it by key, by caller parameters whose names give the
' column, or by LIKE for string values, and may add a sort expression that must first match
' strOrderByPattern. A SqlDataAdapter fills a new clsDtiJobContacts or clsDsiJobContacts, and the
' row methods return the first filled row or Nothing. ThreadAbortException passes through
' unchanged, while any other failure, including the class's own checks, comes back as an
' ApplicationException that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbiJobContacts

    ''' <summary>
    ''' Accepts one or more comma-separated sort keys, each a plain word or a bracketed name,
    ''' optionally dotted (for example [iJobContacts].[JobID]) and optionally followed by ASC or
    ''' DESC; the ^ and $ anchors make the whole string match or fail. Callers apply it with
    ''' IgnoreCase, so lower-case asc and desc pass too. "[JobContactName] DESC, JobID" matches,
    ''' "JobID; DELETE" fails because a semicolon fits no part of the pattern, and an empty string
    ''' fails because at least one name is required.
    ''' </summary>
    Private Const strOrderByPattern As String = _
        "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$"

#Region "GetDataRow"

    ''' <summary>
    ''' Returns the first row of the unfiltered table, or Nothing when the table is empty; the
    ''' SELECT has no ORDER BY, so the server decides which row counts as first.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction) _
        As clsDriJobContacts

        Dim driRow As clsDriJobContacts = Nothing

        Try
            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiTable As New clsDtiJobContacts
                        ' Fill runs the SELECT inside the caller's transaction and loads the typed
                        ' table; the adapter opens the connection only if it is closed, and closes
                        ' it again only in that case.
                        sdaAdapter.Fill(dtiTable)

                        ' Rows(0) is read only when something came back, so an empty result yields
                        ' Nothing and not an index error.
                        If dtiTable.Rows.Count > 0 Then
                            driRow = dtiTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            ' Rethrown as is so that the general handler below does not turn a thread abort into
            ' an ApplicationException.
            Throw

        Catch ex As Exception
            ' Every other failure, whether from the server, the adapter or the checks inside this
            ' Try, is wrapped with the method and table names in the message, and the original is
            ' kept as InnerException so callers can still reach the SqlException details.
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function

    Friend Shared Function GetDataRow(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDriJobContacts

        Dim driRow As clsDriJobContacts = Nothing

        Try
            Dim lstParamList As New List(Of String)

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The parameter name doubles as the column name, so a name without @ is rejected
                ' here; the ApplicationException raised is itself caught by the handler below and
                ' wrapped again.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' Trim removes @ from both ends, so "@JobID" becomes the column [JobID]; the
                ' unchanged name then serves as the placeholder, and values travel only through
                ' the parameters, never through the SQL text.
                lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next
            ' WHERE is added only when at least one condition exists, because " WHERE " with
            ' nothing after it would be invalid SQL.
            If lstParamList.Count > 0 Then
                strCommand &= " WHERE " & _
                    Join(lstParamList.ToArray, " AND ")
            End If
            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are attached to this command, so their
                ' names must match the placeholders built above exactly.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiTable As New clsDtiJobContacts
                        sdaAdapter.Fill(dtiTable)

                        If dtiTable.Rows.Count > 0 Then
                            driRow = dtiTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function

    Friend Shared Function GetDataRowLike(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDriJobContacts

        Dim driRow As clsDriJobContacts = Nothing

        Try
            Dim lstParamList As New List(Of String)

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' The choice rests on the runtime type of Value: a String gets LIKE, while a Guid,
                ' Boolean, Nothing or DBNull.Value falls to the equality branch. For example
                ' @JobContactName = "%son" together with @JobID holding a Guid gives WHERE
                ' [JobContactName] LIKE @JobContactName AND [JobID] = @JobID.
                If TypeOf spParam.Value Is String Then
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next
            If lstParamList.Count > 0 Then
                strCommand &= " WHERE " & _
                    Join(lstParamList.ToArray, " AND ")
            End If
            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiTable As New clsDtiJobContacts
                        sdaAdapter.Fill(dtiTable)

                        If dtiTable.Rows.Count > 0 Then
                            driRow = dtiTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function

    ''' <summary>
    ''' Looks up one contact by its JobContactsID, bound as a parameter; Nothing comes back when no
    ''' row has that value.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        guidJobContactsID As Guid) _
        As clsDriJobContacts

        Dim driRow As clsDriJobContacts = Nothing

        Try
            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"

            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Guid, so the key is sent as a
                ' uniqueidentifier.
                scmCommand.Parameters.AddWithValue( _
                    "@JobContactsID", guidJobContactsID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtiTable As New clsDtiJobContacts
                        sdaAdapter.Fill(dtiTable)

                        If dtiTable.Rows.Count > 0 Then
                            driRow = dtiTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataRow: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return driRow
    End Function

#End Region

#Region "GetDataTable"

    ''' <summary>
    ''' Returns a new typed table holding every row of iJobContacts; an empty source gives a table
    ''' with zero rows, not Nothing. The table is created here and not disposed, so the caller owns
    ''' it.
    ''' </summary>
    Friend Shared Function GetDataTable(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction) _
        As clsDtiJobContacts

        ' Assigned only inside the Try; every path that skips the assignment leaves through a
        ' Throw, so the method never returns an unset table.
        Dim dtiTable As clsDtiJobContacts

        Try
            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

    ''' <summary>
    ''' Returns every row ordered by strOrderBy, text that goes straight into the SQL, such as
    ''' "JobContactName DESC". Column names in it are checked only for shape against
    ''' strOrderByPattern, so SQL Server reports an unknown column when Fill runs.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, _
        scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction) _
        As clsDtiJobContacts

        Dim dtiTable As clsDtiJobContacts

        Try
            ' The sort text cannot be sent as a parameter, so it is matched against
            ' strOrderByPattern before any command is built; only strings made of plain or
            ' bracketed names, dots, commas, whitespace and ASC/DESC get through.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, strOrderByPattern, _
                Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' Thrown inside the Try, so callers actually receive an ApplicationException whose
                ' InnerException is this ArgumentException.
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] ORDER BY " & strOrderBy

            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

    ''' <summary>
    ''' Returns every row that meets all the equality conditions named by the parameters; with no
    ''' parameters it returns the whole table, like the overload without parameters.
    ''' </summary>
    Friend Shared Function GetDataTable(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiJobContacts

        Dim dtiTable As clsDtiJobContacts

        Try
            Dim lstParamList As New List(Of String)

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next
            If lstParamList.Count > 0 Then
                strCommand &= " WHERE " & _
                    Join(lstParamList.ToArray, " AND ")
            End If
            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

    Friend Shared Function GetDataTableSort(strOrderBy As String, _
        scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiJobContacts

        Dim dtiTable As clsDtiJobContacts

        Try
            Dim lstParamList As New List(Of String)

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next
            If lstParamList.Count > 0 Then
                strCommand &= " WHERE " & _
                    Join(lstParamList.ToArray, " AND ")
            End If
            ' Here the sort text is checked after the parameter names, so a bad parameter name is
            ' reported before a bad sort expression; nothing reaches the server until both pass.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, strOrderByPattern, _
                Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If
            strCommand &= " ORDER BY " & strOrderBy
            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

    ''' <summary>
    ''' Returns every matching row, using LIKE for string values and = for all others, with the
    ''' conditions joined by AND; zero parameters return the whole table.
    ''' </summary>
    Friend Shared Function GetDataTableLike(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiJobContacts

        Dim dtiTable As clsDtiJobContacts

        Try
            Dim lstParamList As New List(Of String)

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' The test looks at the value, not at the parameter's declared SqlDbType, so a
                ' String value gets LIKE whatever type the parameter was given.
                If TypeOf spParam.Value Is String Then
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next
            If lstParamList.Count > 0 Then
                strCommand &= " WHERE " & _
                    Join(lstParamList.ToArray, " AND ")
            End If
            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, _
        scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiJobContacts

        Dim dtiTable As clsDtiJobContacts

        Try
            Dim lstParamList As New List(Of String)

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next
            If lstParamList.Count > 0 Then
                strCommand &= " WHERE " & _
                    Join(lstParamList.ToArray, " AND ")
            End If
            ' Checked after the WHERE list is built but before the command exists, so a rejected
            ' sort expression never reaches the server.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, strOrderByPattern, _
                Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If
            strCommand &= " ORDER BY " & strOrderBy
            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

    ''' <summary>
    ''' Returns a table of the rows whose JobContactsID equals the given Guid, with zero rows when
    ''' the key is absent; unlike the GetDataRow key overload it hands back the whole table, not a
    ''' single row.
    ''' </summary>
    Friend Shared Function GetDataTable(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        guidJobContactsID As Guid) _
        As clsDtiJobContacts

        Dim dtiTable As clsDtiJobContacts

        Try
            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"

            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue( _
                    "@JobContactsID", guidJobContactsID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

    ''' <summary>
    ''' The same key lookup, with a checked ORDER BY appended after the fixed WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, _
        scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction, _
        guidJobContactsID As Guid) _
        As clsDtiJobContacts

        Dim dtiTable As clsDtiJobContacts

        Try
            ' Checked before the SQL is assembled; a failure reaches the caller as an
            ' ApplicationException that wraps an ArgumentException.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, strOrderByPattern, _
                Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID ORDER BY " & strOrderBy

            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue( _
                    "@JobContactsID", guidJobContactsID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiTable = New clsDtiJobContacts
                    sdaAdapter.Fill(dtiTable)
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataTable: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dtiTable
    End Function

#End Region

#Region "GetDataSet"

    ''' <summary>
    ''' Loads the whole iJobContacts table into a new typed data set, which the caller owns.
    ''' </summary>
    Friend Shared Function GetDataSet(scConnection As SqlClient.SqlConnection, _
        stTransaction As SqlClient.SqlTransaction) _
        As clsDsiJobContacts

        Dim dsiDataSet As clsDsiJobContacts

        Try
            Dim strCommand As String = _
                "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            Using scmCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dsiDataSet = New clsDsiJobContacts
                    ' With a table name given, the adapter puts the result into the DataTable
                    ' named iJobContacts in the data set, and creates that table if the data set
                    ' does not already hold one by that name.
                    sdaAdapter.Fill(dsiDataSet, "iJobContacts")
                End Using
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobContacts.GetDataSet: " & _
                "Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
        End Try

        Return dsiDataSet
    End Function

#End Region

End Class
