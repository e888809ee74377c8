' Reads rows of the iRecertificationStatus table into new data sets, or returns a single typed
' row, always selecting the same four columns. Most methods follow one path. They build the SELECT
' text and turn each SqlParameter's name into a WHERE condition on the column of that name. Some
' then check and append an ORDER BY. Finally they open a connection from
' ApplicationVariables.gConnectionString and let a SqlDataAdapter fill the result. The Like
' variants compare string values with LIKE instead of '=', and the GetDataRow methods run on a
' connection the caller supplies. Failures reach callers wrapped in ApplicationException, except
' thread aborts, which pass through unchanged.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationStatus

#Region " Read (SELECT from Database) "

#Region " GetDataSet "

    ''' <summary>
    ''' Returns every row whose columns equal all the given parameter values, combined with AND;
    ''' with no parameters there is no WHERE clause and the whole table comes back. Each parameter's
    ''' name doubles as the column name, so a parameter must be named '@' plus a column of
    ''' iRecertificationStatus, otherwise the server rejects the query and the error arrives
    ''' wrapped.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim colWhereList As List(Of String)
        Dim param As SqlParameter
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            ' Collects one condition text per parameter, later joined with AND.
            colWhereList = New List(Of String)()

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"

            ' Conditions are built in the order the parameters are given; the parameter objects
            ' themselves are attached to the command later, so their values never enter the SQL
            ' text.
            For Each param In aspParams
                ' Names must start with '@' because the same text serves both as the SQL variable
                ' and, after trimming, as the column name. This exception is caught by the Catch
                ' below and rewrapped, so callers see it as the InnerException.
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Trim removes '@' from both ends, so '@RecertificationStatusOrder' with value 3
                ' yields '[RecertificationStatusOrder] = @RecertificationStatusOrder', matching
                ' rows whose order is 3.
                colWhereList.Add( _
                    "[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next param

            ' Two parameters, @RecertificationStatusID and @RecertificationStatusIsActive, give '
            ' WHERE [RecertificationStatusID] = @RecertificationStatusID AND
            ' [RecertificationStatusIsActive] = @RecertificationStatusIsActive'.
            If colWhereList.Count > 0 Then
                strQuery &= " WHERE " & Join(colWhereList.ToArray(), " AND ")
            End If

            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            ' Using disposes the connection even when opening or filling fails, so the error path
            ' leaves nothing open; the explicit Close below only runs on success.
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    ' AddRange attaches the caller's parameter objects, whose names match the
                    ' placeholders written into the WHERE text above.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        ' Fill writes the results into the data set's table named
                        ' iRecertificationStatus; zero matches leave that table empty rather than
                        ' making the result Nothing.
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' Thread aborts are rethrown unchanged so they are not wrapped like ordinary failures.
            Throw

        Catch exception As Exception

            ' Every other failure, including the '@' check above, becomes an ApplicationException
            ' that names the method and table and keeps the original as InnerException.
            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataSet: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function

    ''' <summary>
    ''' Same filtering as GetDataSet, with the rows ordered by strOrderBy, which must be a
    ''' comma-separated list of column names with optional ASC or DESC, as checked by IsSafeOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim colWhereList As List(Of String)
        Dim param As SqlParameter
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            colWhereList = New List(Of String)()

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                colWhereList.Add( _
                    "[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next param

            If colWhereList.Count > 0 Then
                strQuery &= " WHERE " & Join(colWhereList.ToArray(), " AND ")
            End If

            ' The sort text is concatenated into the SQL rather than passed as a parameter, so it
            ' is checked first. The check runs before the connection opens, and its exception is
            ' rewrapped by the Catch below. A Nothing or empty strOrderBy also fails here, so this
            ' method cannot be called unsorted.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' ORDER BY follows the WHERE clause, e.g. ' WHERE [RecertificationStatusIsActive] =
            ' @RecertificationStatusIsActive ORDER BY RecertificationStatusOrder DESC'.
            strQuery &= " ORDER BY " & strOrderBy

            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataSet: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function

    ''' <summary>
    ''' Like GetDataSet, but a parameter whose value is a String is compared with LIKE, so the
    ''' caller supplies any wildcards; other value types still use '='.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim colWhereList As List(Of String)
        Dim param As SqlParameter
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            colWhereList = New List(Of String)()

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' The choice depends on the runtime type of Value. '@RecertificationStatus' set to
                ' 'A%' gives '[RecertificationStatus] LIKE @RecertificationStatus' and matches
                ' statuses starting with A, while a Guid or Boolean value gives '='. A string
                ' value containing '%', '_' or '[' is read as a pattern, not literally.
                If TypeOf param.Value Is String Then
                    colWhereList.Add( _
                        "[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    colWhereList.Add( _
                        "[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next param

            If colWhereList.Count > 0 Then
                strQuery &= " WHERE " & Join(colWhereList.ToArray(), " AND ")
            End If

            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataSet: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function

    ''' <summary>
    ''' Combines GetDataSetLike's LIKE-or-equals filter with GetDataSetSort's checked ORDER BY;
    ''' strOrderBy must pass IsSafeOrderBy or the call fails before reaching the database.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim colWhereList As List(Of String)
        Dim param As SqlParameter
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            colWhereList = New List(Of String)()

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                If TypeOf param.Value Is String Then
                    colWhereList.Add( _
                        "[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    ' Non-string values, e.g. a Boolean for RecertificationStatusIsActive, keep
                    ' exact equality even in the Like variants.
                    colWhereList.Add( _
                        "[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next param

            If colWhereList.Count > 0 Then
                strQuery &= " WHERE " & Join(colWhereList.ToArray(), " AND ")
            End If

            ' As in GetDataSetSort, the sort check comes after the WHERE text is built but still
            ' before any connection is opened.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            strQuery &= " ORDER BY " & strOrderBy

            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataSet: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function

    ''' <summary>
    ''' Fetches the rows whose RecertificationStatusID equals the given Guid. The condition is
    ''' written directly into the query, so no parameter naming rules apply. An unmatched Guid
    ''' returns a data set with an empty table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal guidRecertificationStatusID As System.Guid) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus] " & _
                "WHERE [RecertificationStatusID] = @RecertificationStatusID"
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    ' AddWithValue infers the SQL type from the Guid value, so it is sent as a
                    ' uniqueidentifier.
                    scCommand.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataSet: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function

    ''' <summary>
    ''' Guid lookup with a checked sort order appended after the fixed WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRecertificationStatusID As System.Guid) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            ' Rejecting the sort text first means an invalid expression never reaches the query
            ' string or the connection; the exception is still rewrapped by the Catch below.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus] " & _
                "WHERE [RecertificationStatusID] = @RecertificationStatusID ORDER BY " & strOrderBy
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    scCommand.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataSet: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function

    ' Accepts only column names, optionally bracketed, with ASC/DESC, separated by commas.
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean

        ' Nothing is treated as invalid rather than as 'no sort', so the Sort methods throw for
        ' it.
        If strOrderBy Is Nothing Then
            Return False
        End If

        ' The pattern needs at least one column term, each a run of word characters, bare or in
        ' one pair of brackets, optionally followed by ASC or DESC in any case, with further terms
        ' after commas. 'RecertificationStatusOrder desc, [RecertificationStatus]' matches; an
        ' empty string, 'dbo.RecertificationStatus', '[Recertification Status]' and anything with
        ' parentheses or semicolons do not. Names are not checked against the table, so an unknown
        ' column passes here and fails on the server.
        Return Regex.IsMatch(strOrderBy, _
            "^\s*(\[\w+\]|\w+)(\s+(ASC|DESC))?(\s*,\s*(\[\w+\]|\w+)(\s+(ASC|DESC))?)*\s*$", _
            RegexOptions.IgnoreCase)

    End Function

#End Region

#Region " Get a single record - GetRecord "

    ''' <summary>
    ''' Returns a data set holding the rows whose RecertificationStatusID equals the Guid; query and
    ''' result match GetDataSet(Guid), and only the error text names GetRecord.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidRecertificationStatusID As System.Guid) As clsDsiRecertificationStatus

        Dim strSelect As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dsiRecertificationStatus As clsDsiRecertificationStatus

        Try

            strSelect = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus] " & _
                "WHERE [RecertificationStatusID] = @RecertificationStatusID"
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()
                scCommand = New SqlCommand(strSelect, scConnection)
                ' The command and adapter are declared up front and then bound in Using blocks,
                ' which disposes them just as the inline Using declarations in the other methods
                ' do.
                Using scCommand
                    scCommand.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)
                    sdaAdapter = New SqlDataAdapter(scCommand)
                    Using sdaAdapter
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetRecord: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, exception)

        End Try

        Return dsiRecertificationStatus

    End Function
    ''' <summary>
    ''' Same query building and filling as GetDataSet with parameters. Nothing limits the result to
    ''' one row, so every matching row is in the returned table, and with no parameters the whole
    ''' table is returned.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim colWhereList As List(Of String)
        Dim param As SqlParameter
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            colWhereList = New List(Of String)()

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                colWhereList.Add( _
                    "[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next param

            If colWhereList.Count > 0 Then
                strQuery &= " WHERE " & Join(colWhereList.ToArray(), " AND ")
            End If

            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetRecord: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function
    ''' <summary>
    ''' LIKE-for-strings counterpart of GetRecord, built exactly as GetDataSetLike. A pattern can
    ''' match several rows, and all of them are returned.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationStatus

        Dim dsiRecertificationStatus As clsDsiRecertificationStatus
        Dim colWhereList As List(Of String)
        Dim param As SqlParameter
        Dim strQuery As String
        Dim scConnection As SqlConnection

        Try

            colWhereList = New List(Of String)()

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"

            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                If TypeOf param.Value Is String Then
                    colWhereList.Add( _
                        "[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    colWhereList.Add( _
                        "[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next param

            If colWhereList.Count > 0 Then
                strQuery &= " WHERE " & Join(colWhereList.ToArray(), " AND ")
            End If

            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Using scConnection
                scConnection.Open()

                Using scCommand As SqlCommand = New SqlCommand(strQuery, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                        dsiRecertificationStatus = New clsDsiRecertificationStatus
                        sdaAdapter.Fill(dsiRecertificationStatus, "iRecertificationStatus")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetRecord: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, _
                      exception)

        End Try

        Return dsiRecertificationStatus

    End Function

#End Region

#Region " Get a single DataRow - GetDataRow "

    ''' <summary>
    ''' Returns the first row of the whole table as a typed row, or Nothing when the table is empty.
    ''' The query runs on the caller's connection, which is neither created nor disposed here. If
    ''' that connection is closed, SqlDataAdapter.Fill opens it for the fill and closes it again; if
    ''' it is open, it stays open.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiRecertificationStatus.clsDriRecertificationStatus

        Dim driRecertificationStatus As clsDriRecertificationStatus = Nothing
        Dim strQuery As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtiRecertificationStatus As clsDtiRecertificationStatus

        Try

            ' There is no WHERE or ORDER BY, so which row comes first is left to the server.
            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"
            scCommand = New SqlCommand(strQuery, scConnection)
            Using scCommand

                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    ' A fresh typed table is filled instead of a data set, so its first row can be
                    ' cast straight to the row type.
                    dtiRecertificationStatus = New clsDtiRecertificationStatus()
                    Using dtiRecertificationStatus
                        sdaAdapter.Fill(dtiRecertificationStatus)
                        If (dtiRecertificationStatus.Rows.Count > 0) Then
                            ' DirectCast succeeds only because this table produces
                            ' clsDriRecertificationStatus rows; a plain DataRow would throw
                            ' InvalidCastException here, which the Catch would wrap.
                            driRecertificationStatus = DirectCast(dtiRecertificationStatus.Rows(0), clsDriRecertificationStatus)
                        End If
                    End Using
                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataRow: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, exception)

        End Try

        Return driRecertificationStatus

    End Function
    ''' <summary>
    ''' Filtered variant of GetDataRow: each parameter becomes an equality condition exactly as in
    ''' GetDataSet. The first matching row is returned, or Nothing if none match. The caller's
    ''' connection is used as in the overload above.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbiRecertificationStatus.clsDriRecertificationStatus

        Dim driRecertificationStatus As clsDriRecertificationStatus = Nothing
        Dim colWhereList As List(Of String)
        Dim param As SqlParameter
        Dim strQuery As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtiRecertificationStatus As clsDtiRecertificationStatus

        Try

            colWhereList = New List(Of String)()

            strQuery = "" & _
                "SELECT " & _
                "[RecertificationStatusID], " & _
                "[RecertificationStatus], " & _
                "[RecertificationStatusOrder], " & _
                "[RecertificationStatusIsActive] " & _
                "FROM [iRecertificationStatus]"

            ' Parameter names need the leading '@' and must name columns, as in GetDataSet; a
            ' failing check is wrapped by the Catch below.
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                colWhereList.Add( _
                    "[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next param

            If colWhereList.Count > 0 Then
                strQuery &= " WHERE " & Join(colWhereList.ToArray(), " AND ")
            End If

            scCommand = New SqlCommand(strQuery, scConnection)
            Using scCommand

                ' The parameters are attached only after the WHERE text is built from their names,
                ' so the names and placeholders always agree.
                scCommand.Parameters.AddRange(aspParams)

                sdaAdapter = New SqlDataAdapter(scCommand)
                Using sdaAdapter
                    dtiRecertificationStatus = New clsDtiRecertificationStatus()
                    Using dtiRecertificationStatus
                        sdaAdapter.Fill(dtiRecertificationStatus)
                        ' Only the first row is used and any further matches are dropped; without
                        ' ORDER BY, which one is first is up to the server.
                        If (dtiRecertificationStatus.Rows.Count > 0) Then
                            driRecertificationStatus = DirectCast(dtiRecertificationStatus.Rows(0), clsDriRecertificationStatus)
                        End If
                    End Using
                End Using

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch exception As Exception

            ' Errors from the caller's connection, such as one that cannot be opened, are wrapped
            ' the same way as query errors.
            Throw New ApplicationException( _
                      "clsDbiRecertificationStatus.GetDataRow: " & _
                      "Error retrieving data from table ""iRecertificationStatus"": " & _
                      exception.Message, exception)

        End Try

        Return driRecertificationStatus

    End Function

#End Region

#End Region

End Class
