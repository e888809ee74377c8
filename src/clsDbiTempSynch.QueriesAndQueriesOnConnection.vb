' Builds and runs SELECT queries against the iTempSynch table and returns either a filled typed
' dataset or a single typed row. Callers pass filters as SqlParameter objects. Each parameter
' name, minus its '@', becomes a column name, and the conditions are joined with AND. The Like
' variants switch string-valued filters from '=' to LIKE. Sort text from callers never reaches SQL
' directly, because GetSafeOrderBy rebuilds it from a column whitelist before any connection
' opens. Dataset methods open and dispose their own connection from
' ApplicationVariables.gConnectionString, while the GetDataRow methods run on a connection the
' caller supplies. Each failure except a thread abort is rethrown as an ApplicationException that
' wraps the original.
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbiTempSynch

#Region " Subs and Functions Outside Typical Dbi "

#Region " Get Data Set Methods "

    ' Columns allowed in an ORDER BY clause
    Private Shared ReadOnly astrSortColumns() As String = {"TempSynchID", "TaskItemID", "InventoryRemoveID", "JobID", _
        "InventoryRemoveQuantity", "InventoryRemoveJobNo", "SerialNumber", "ItemID", "InventoryID", "TempSynchMachine"}

    ' Rebuilds an ORDER BY clause from known columns and ASC/DESC only
    Private Shared Function GetSafeOrderBy(strOrderBy As String) As String
        ' Each comma-separated term is checked and rewritten on its own. Any bad term rejects the
        ' whole clause instead of being dropped, so a caller never silently gets a different sort
        ' than it asked for.
        Dim lstOrderBy As New List(Of String)
        ' Splitting on commas first means an empty term yields no words and is rejected below.
        ' That covers the middle of "JobID,,ItemID", a trailing comma, or an empty string. A
        ' Nothing argument fails at this Split, and the caller's Catch turns that failure into an
        ' ApplicationException.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Spaces and tabs both separate words, and runs of them collapse, so "JobID    DESC"
            ' is two words. A term with a third word, such as "JobID DESC X", leaves strColumn
            ' Nothing and is rejected.
            Dim astrWords() As String = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim strColumn As String = Nothing
            If astrWords.Length = 1 OrElse astrWords.Length = 2 Then
                ' Trim strips any number of brackets from both ends, so "JobID", "[JobID]" and
                ' "[[JobID]]" all resolve to the same name.
                Dim strName As String = astrWords(0).Trim("["c, "]"c)
                ' Array.Find returns the whitelist entry rather than the caller's text, so "jobid"
                ' is emitted as "JobID". It returns Nothing when no entry matches, ignoring case.
                strColumn = Array.Find(astrSortColumns, Function(strCol) String.Equals(strCol, strName, StringComparison.OrdinalIgnoreCase))
            End If
            ' strColumn is Nothing here both for unknown names and for terms with zero or more
            ' than two words.
            If strColumn Is Nothing Then
                ' Inside the callers this ArgumentException is caught and wrapped in an
                ' ApplicationException, so callers find it as the InnerException.
                Throw New ArgumentException("Invalid column in ORDER BY clause: " & strOrderBy)
            End If
            Dim strDirection As String = ""
            If astrWords.Length = 2 Then
                ' Upper-casing accepts "desc" or "Desc" and normalizes the text that gets emitted.
                strDirection = astrWords(1).ToUpperInvariant
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
                    Throw New ArgumentException("Invalid sort direction in ORDER BY clause: " & strOrderBy)
                End If
                ' With only one word the direction stays empty, which leaves SQL Server's default
                ' ascending order for that column.
                strDirection = " " & strDirection
            End If
            ' Brackets go back around the whitelisted name, so the emitted identifier is always
            ' quoted.
            lstOrderBy.Add("[" & strColumn & "]" & strDirection)
        Next
        ' For the input "itemid desc, [JobID]" the terms become "[ItemID] DESC" and "[JobID]",
        ' which are joined into "[ItemID] DESC, [JobID]".
        Return Join(lstOrderBy.ToArray, ", ")
    End Function

    ''' <summary>
    ''' Filters on equality for every parameter and orders by the validated sort clause. It returns
    ''' a new typed dataset whose iTempSynch table holds the matching rows, which may be none.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempSynch
        Try

            ' Create a Generic List<String> to hold each WHERE clause
            Dim lstStringBuilder As List(Of String) = New List(Of String)
            ' Each parameter name doubles as a column name, so "@JobID" produces "[JobID] =
            ' @JobID". Trim removes '@' from both ends of the name. With no parameters nothing is
            ' added and the whole table is read.
            For Each spParameter As SqlClient.SqlParameter In aspParams
                ' A name without the leading '@' would not match the placeholder written into the
                ' SQL, so it is refused before any connection opens. The ApplicationException
                ' thrown here is caught by the general Catch below and wrapped again.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " = " & spParameter.ParameterName)
                End If
            Next

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Append WHERE clause to SELECT statement if at least 1 search parameter was passed
            If lstStringBuilder.Count > 0 Then
                ' Parameters @JobID and @ItemID give " WHERE [JobID] = @JobID AND [ItemID] =
                ' @ItemID".
                strSelect &= " WHERE " & Join(lstStringBuilder.ToArray, " AND ")
            End If
            ' ORDER BY is always appended, unlike WHERE, so an empty or Nothing sort string makes
            ' the call fail. Validation happens here, before the connection opens.
            strSelect &= " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Fill leaves an already-open connection open. The Using block disposes the
                ' connection even when Fill throws.
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Append parameters if supplied
                    scCommand.Parameters.AddRange(aspParams)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetDataSetSort = New clsDsiTempSynch
                        ' The new dataset is assigned before Fill, so a query with no matches
                        ' returns an empty iTempSynch table rather than Nothing.
                        daAdapter.Fill(GetDataSetSort, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            ' A thread abort is passed on unwrapped so it is not reported as a data error; the
            ' general Catch below would otherwise wrap it.
            Throw

        Catch excError As Exception
            ' Parameter-name errors, sort errors, and connection or SQL errors all arrive here.
            ' They are wrapped with the table name in the message and the original as
            ' InnerException.
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Uses the same filtering as the equality methods, except that string values are compared with
    ''' LIKE. There is no ORDER BY, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempSynch
        Try

            ' Create a Generic List<String> to hold each WHERE clause
            Dim lstStringBuilder As List(Of String) = New List(Of String)
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' The choice depends on the runtime value, not the declared type. A String
                    ' value such as "AB%" gives LIKE, while a Guid, a number, Nothing or DBNull
                    ' gives '='. Wildcards must be inside the value itself.
                    If TypeOf spParameter.Value Is String Then
                        ' With @SerialNumber = "AB%" this adds "[SerialNumber] LIKE
                        ' @SerialNumber", which matches serial numbers starting with AB.
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " LIKE " & spParameter.ParameterName)
                    Else
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " = " & spParameter.ParameterName)
                    End If
                End If
            Next

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Append WHERE clause to SELECT statement if at least 1 search parameter was passed
            If lstStringBuilder.Count > 0 Then
                ' With a string @SerialNumber and a Guid @JobID the result is " WHERE
                ' [SerialNumber] LIKE @SerialNumber AND [JobID] = @JobID".
                strSelect &= " WHERE " & Join(lstStringBuilder.ToArray, " AND ")
            End If

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Opening happens only after the WHERE text is complete, so name errors never use
                ' a connection.
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Append parameters if supplied
                    scCommand.Parameters.AddRange(aspParams)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetDataSetLike = New clsDsiTempSynch
                        ' Rows land in the dataset's iTempSynch table, and an empty result still
                        ' returns the dataset.
                        daAdapter.Fill(GetDataSetLike, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            ' Passing the abort on unwrapped keeps it distinguishable from a query failure.
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Combines LIKE matching for string values with the whitelisted ORDER BY from GetSafeOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempSynch
        Try

            ' Create a Generic List<String> to hold each WHERE clause
            Dim lstStringBuilder As List(Of String) = New List(Of String)
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' As in GetDataSetLike, a String value selects LIKE and any other value,
                    ' including Nothing, selects '='.
                    If TypeOf spParameter.Value Is String Then
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " LIKE " & spParameter.ParameterName)
                    Else
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " = " & spParameter.ParameterName)
                    End If
                End If
            Next

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Append WHERE clause to SELECT statement if at least 1 search parameter was passed
            If lstStringBuilder.Count > 0 Then
                strSelect &= " WHERE " & Join(lstStringBuilder.ToArray, " AND ")
            End If
            ' The sort is validated after the WHERE text is built but still before the connection
            ' opens, so a rejected sort costs no round trip.
            strSelect &= " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The parameters are attached only after this point, once the SQL text is fixed.
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Append parameters if supplied
                    scCommand.Parameters.AddRange(aspParams)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetDataSetLikeSort = New clsDsiTempSynch
                        ' An empty match returns a dataset with an empty iTempSynch table.
                        daAdapter.Fill(GetDataSetLikeSort, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            ' Passed on unchanged, as in the other methods.
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try
    End Function
    ''' <summary>
    ''' Looks up rows whose TempSynchID equals the given Guid. The query text is fixed and has one
    ''' named parameter, so no name checks are needed.
    ''' </summary>
    Friend Shared Function GetDataSet(guidTempSynchID As Guid) As clsDsiTempSynch
        Try

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID"

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection string comes from ApplicationVariables, the same source the other
                ' dataset methods use.
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Add search parameters
                    scCommand.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetDataSet = New clsDsiTempSynch
                        ' If no row has that ID, the returned dataset holds an empty table rather
                        ' than being Nothing.
                        daAdapter.Fill(GetDataSet, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Uses the same ID lookup as GetDataSet(Guid) plus a validated ORDER BY. The sort only affects
    ''' results when several rows share the given TempSynchID.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, guidTempSynchID As Guid) As clsDsiTempSynch
        Try

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID" & _
                    " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' GetSafeOrderBy already ran while the query text was built inside the Try. A bad
                ' sort therefore becomes an ApplicationException before this Open.
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Add search parameters
                    scCommand.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetDataSetSort = New clsDsiTempSynch
                        ' The result is a new dataset even when no row matches.
                        daAdapter.Fill(GetDataSetSort, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try
    End Function
#End Region

    ''' <summary>
    ''' Runs the same single-ID query as GetDataSet(Guid). It differs only in the method name given
    ''' in error messages.
    ''' </summary>
    Friend Shared Function GetRecord(guidTempSynchID As Guid) As clsDsiTempSynch
        Try

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID"

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Add search parameters
                    scCommand.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetRecord = New clsDsiTempSynch
                        ' Every matching row is loaded, so the returned dataset can hold more than
                        ' one row.
                        daAdapter.Fill(GetRecord, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetRecord: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Filters on equality like GetDataSetSort but without ordering. Despite the name, it loads all
    ''' matching rows, not just one.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempSynch
        Try

            ' Create a Generic List<String> to hold each WHERE clause
            Dim lstStringBuilder As List(Of String) = New List(Of String)
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' Every parameter is compared with '=', regardless of its value's type.
                    lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " = " & spParameter.ParameterName)
                End If
            Next

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Append WHERE clause to SELECT statement if at least 1 search parameter was passed
            If lstStringBuilder.Count > 0 Then
                ' With no parameters there is no WHERE clause and the whole table is returned.
                strSelect &= " WHERE " & Join(lstStringBuilder.ToArray, " AND ")
            End If

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Append parameters if supplied
                    scCommand.Parameters.AddRange(aspParams)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetRecord = New clsDsiTempSynch
                        ' Rows go to the iTempSynch table of the new dataset.
                        daAdapter.Fill(GetRecord, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetRecord: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Uses the same LIKE-or-equality filtering as GetDataSetLike with no ORDER BY. Only the method
    ''' name in error messages differs.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempSynch
        Try

            ' Create a Generic List<String> to hold each WHERE clause
            Dim lstStringBuilder As List(Of String) = New List(Of String)
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' A String value selects LIKE, so the caller controls matching through
                    ' wildcards in the value.
                    If TypeOf spParameter.Value Is String Then
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " LIKE " & spParameter.ParameterName)
                    Else
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " = " & spParameter.ParameterName)
                    End If
                End If
            Next

            ' Declare Select SQL statement
            Dim strSelect As String = _
                    "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                    "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                    "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Append WHERE clause to SELECT statement if at least 1 search parameter was passed
            If lstStringBuilder.Count > 0 Then
                ' Conditions are joined with AND, so a row must satisfy every filter.
                strSelect &= " WHERE " & Join(lstStringBuilder.ToArray, " AND ")
            End If

            ' Create connection and open it
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                ' Define command
                Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                    ' Append parameters if supplied
                    scCommand.Parameters.AddRange(aspParams)

                    ' Open data adapter
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        ' Fill dataset
                        GetRecordLike = New clsDsiTempSynch
                        ' All matching rows are loaded, not only the first.
                        daAdapter.Fill(GetRecordLike, "iTempSynch")
                    End Using
                End Using

                ' Close connection
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            ' Passed on unchanged, as in the other methods.
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetRecord: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table through the caller's connection and returns its first row, or Nothing
    ''' when the table is empty. The connection is not opened or closed here. SqlDataAdapter.Fill
    ''' opens a closed connection for the call and closes it afterwards, and leaves an open one
    ''' open.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlClient.SqlConnection) As clsDriTempSynch
        ' drRecord stays Nothing unless Fill returns at least one row.
        Dim drRecord As clsDriTempSynch = Nothing
        Try
            ' Declare Select SQL statement
            Dim strSelect As String = _
                "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Create command
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' Open data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill dataset
                    Using dtData As New clsDtiTempSynch
                        ' Fill without a table name loads straight into the typed table. With no
                        ' ORDER BY, which row comes first is up to the server.
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' The cast relies on the typed table creating its rows as
                            ' clsDriTempSynch. Any rows after the first are ignored.
                            drRecord = CType(dtData.Rows(0), clsDriTempSynch)
                        End If
                    End Using
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            ' Failures are wrapped like the dataset methods', but the caller's connection is left
            ' as it was.
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

        ' This line is reached only when no exception occurred, and returns either the first row
        ' or Nothing.
        Return drRecord
    End Function

    ''' <summary>
    ''' Filters on equality like GetRecord but on the supplied connection, and keeps only the first
    ''' matching row.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTempSynch
        Dim drRecord As clsDriTempSynch = Nothing
        Try

            ' Create a Generic List<String> to hold each WHERE clause
            Dim lstStringBuilder As List(Of String) = New List(Of String)
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' The name is checked before any command is created, so a bad name never
                    ' touches the caller's connection.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " = " & spParameter.ParameterName)
                End If
            Next

            ' Declare Select SQL statement
            Dim strSelect As String = _
                "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Append WHERE clause to SELECT statement if at least 1 search parameter was passed
            If lstStringBuilder.Count > 0 Then
                ' With no parameters this overload behaves like GetDataRow(connection) and returns
                ' the table's first row.
                strSelect &= " WHERE " & Join(lstStringBuilder.ToArray, " AND ")
            End If

            ' Create command
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' Append parameters if supplied
                scCommand.Parameters.AddRange(aspParams)

                ' Open data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill dataset
                    Using dtData As New clsDtiTempSynch
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' Several rows may match, and only the one the server returns first is
                            ' kept.
                            drRecord = CType(dtData.Rows(0), clsDriTempSynch)
                        End If
                    End Using
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

        Return drRecord
    End Function

    ''' <summary>
    ''' Uses LIKE for string values and '=' otherwise, on the caller's connection, and returns the
    ''' first match or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTempSynch
        Dim drRecord As clsDriTempSynch = Nothing
        Try

            ' Create a Generic List<String> to hold each WHERE clause
            Dim lstStringBuilder As List(Of String) = New List(Of String)
            For Each spParameter As SqlClient.SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                Else
                    ' A String value such as "AB%" gives a prefix match, while Nothing, DBNull and
                    ' non-string values fall back to '='.
                    If TypeOf spParameter.Value Is String Then
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " LIKE " & spParameter.ParameterName)
                    Else
                        lstStringBuilder.Add("[" & spParameter.ParameterName.Trim("@"c) & "]" & " = " & spParameter.ParameterName)
                    End If
                End If
            Next
            ' Declare Select SQL statement
            Dim strSelect As String = _
                "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], " & _
                "[InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], " & _
                "[InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Append WHERE clause to SELECT statement if at least 1 search parameter was passed
            If lstStringBuilder.Count > 0 Then
                strSelect &= " WHERE " & Join(lstStringBuilder.ToArray, " AND ")
            End If

            ' Create command
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' Append parameters if supplied
                scCommand.Parameters.AddRange(aspParams)

                ' Open data adapter
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill dataset
                    Using dtData As New clsDtiTempSynch
                        daAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' As in the other row methods, only the first row is kept and the rest
                            ' are ignored.
                            drRecord = CType(dtData.Rows(0), clsDriTempSynch)
                        End If
                    End Using
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            ' The wrapped message carries the inner error text, with the original exception kept
            ' as InnerException.
            Throw New ApplicationException("clsDbiTempSynch.GetDataRow: Error retrieving data from table ""iTempSynch"": " & excError.Message, excError)

        End Try

        ' Nothing here means no row matched the filters.
        Return drRecord
    End Function

#End Region

End Class
