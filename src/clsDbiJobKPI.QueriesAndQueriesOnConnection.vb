' Reads rows of the iJobKPI table through ADO.NET, either into the typed dataset clsDsiJobKPI
' under the table name "iJobKPI" or, for GetDataRow, as a single typed row. Every query selects
' the same eleven columns. The variants differ in the filter they build: none, equality conditions
' taken from the names of caller-supplied SqlParameter objects, LIKE conditions for string values,
' or a lookup by the Guid key. The Sort variants append caller text as the ORDER BY clause. All
' methods except GetDataRow open their own connection from gConnectionString, and every method
' wraps failures other than ThreadAbortException in an ApplicationException that keeps the
' original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobKPI
#Region "iJobKPI Get Routines"
    ''' <summary>
    ''' Retrieves all iJobKPI records
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            ' With no WHERE clause the whole table is returned, and the row order is whatever the
            ' server chooses.
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            ' The Using blocks dispose the connection, command and adapter even when Open or Fill
            ' throws, so a failed query leaves no connection open.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Assigning to the function name sets the return value. If Fill then
                        ' throws, the catch replaces this result with an exception, so the caller
                        ' never receives a partly filled dataset.
                        GetDataSet = New clsDsiJobKPI

                        ' The table name "iJobKPI" tells Fill which table of the typed dataset to
                        ' load. An empty iJobKPI table gives a dataset whose table has zero rows,
                        ' not Nothing.
                        sdaAdapter.Fill(GetDataSet, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, so it is not hidden inside the
            ' ApplicationException built below.
            Throw
        Catch exError As Exception
            ' Any other failure, including a bad connection string or a failed Open, reaches the
            ' caller as an ApplicationException with the SQL error as InnerException.
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all iJobKPI records
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            ' strOrderBy is concatenated into the SQL text without change, so it must be a valid
            ' ORDER BY list such as "[JobKPIOrder], [JobKPIDate] DESC". An empty string leaves
            ' "ORDER BY " with nothing after it, the server rejects the query, and the caller gets
            ' the wrapped ApplicationException.
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]" & _
                    " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiJobKPI

                        sdaAdapter.Fill(GetDataSetSort, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Builds an equality filter from the parameters: each parameter name without its '@' is used
    ''' as the column name. Called with no parameters, the loop adds nothing, no WHERE is appended,
    ''' and every row is returned. A call written as GetDataSet() with no arguments binds to the
    ''' parameterless overload instead.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            ' Collects one condition per parameter, and the conditions are later joined with AND.
            Dim lstrConditions As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            For Each spParam As SqlParameter In aspParams
                ' This check runs inside the Try, so the exception thrown here is caught by the
                ' general catch below. The caller receives it wrapped a second time, under the
                ' "Error retrieving data" message.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'." & _
                        " Parameter: " & spParam.ParameterName)

                ' Trim removes '@' from both ends of the name. A parameter named "@JobID" yields
                ' "[JobID] = @JobID". Adding "@JobKPIIsActive" as well gives "WHERE [JobID] =
                ' @JobID AND [JobKPIIsActive] = @JobKPIIsActive". A DBNull value compared with "="
                ' matches no rows under standard SQL NULL rules.
                lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'Insert the "where" clauses' if applicable.
            If lstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(lstrConditions.ToArray, " AND ")

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The same SqlParameter objects used to name the conditions are attached to
                    ' the command, so every placeholder in the WHERE text has a matching value. A
                    ' SqlParameter can belong to only one parameter collection at a time, so each
                    ' call needs its own parameter instances.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsiJobKPI

                        ' Only the rows that satisfy every condition are loaded; parameters that
                        ' match nothing give an empty table.
                        sdaAdapter.Fill(GetDataSet, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter of the ParamArray overload with the caller's ORDER BY text.
    ''' With no parameters it behaves like GetDataSetSort(strOrderBy).
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            Dim lstrConditions As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'." & _
                        " Parameter: " & spParam.ParameterName)

                ' For example, "@ContactID" becomes "[ContactID] = @ContactID".
                lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'Insert the "where" clauses' if applicable.
            If lstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(lstrConditions.ToArray, " AND ")

            ' ORDER BY is appended only after the optional WHERE clause, because SQL requires
            ' WHERE to come before ORDER BY.
            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The parameters are added after the SQL text is complete. Only their names
                    ' appear in the text, and their values are passed separately.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiJobKPI

                        sdaAdapter.Fill(GetDataSetSort, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            Dim lstrConditions As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'." & _
                        " Parameter: " & spParam.ParameterName)

                ' The test looks at the runtime type of Value. A Guid, Date, number, Boolean,
                ' DBNull or Nothing falls to the "=" branch, even when the parameter's SqlDbType
                ' is a text type.
                If TypeOf spParam.Value Is String Then
                    lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A non-string value, for example a Guid for "@JobID", produces "[JobID] =
                    ' @JobID".
                    lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'Insert the "where" clauses' if applicable.
            If lstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(lstrConditions.ToArray, " AND ")

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLike = New clsDsiJobKPI

                        sdaAdapter.Fill(GetDataSetLike, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE/equality filter of GetDataSetLike with the caller's ORDER BY text, which
    ''' is appended after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            Dim lstrConditions As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'." & _
                        " Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    ' String values are compared with LIKE, so any % or _ characters in the value
                    ' act as wildcards.
                    lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'Insert the "where" clauses' if applicable.
            If lstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(lstrConditions.ToArray, " AND ")

            ' The sort text goes last because ORDER BY must follow WHERE in SQL.
            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New clsDsiJobKPI

                        sdaAdapter.Fill(GetDataSetLikeSort, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    'Load by key
    Friend Shared Function GetDataSet(ByVal guidJobKPIID As System.Guid) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            ' Fixed key filter. The dataset holds every row whose JobKPIID equals the argument,
            ' and its table is empty when no row has that key.
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]" & _
                    " WHERE [JobKPIID] = @JobKPIID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the uniqueidentifier type from the Guid argument, so no
                    ' explicit SqlDbType is needed.
                    scCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsiJobKPI

                        sdaAdapter.Fill(GetDataSet, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Same key lookup as GetDataSet(Guid), with the caller's ORDER BY text appended after the
    ''' WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidJobKPIID As System.Guid) _
            As clsDsiJobKPI

        Try
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]" & _
                    " WHERE [JobKPIID] = @JobKPIID" & _
                    " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The key is bound as a parameter, while strOrderBy is placed directly in the
                    ' SQL text.
                    scCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiJobKPI

                        sdaAdapter.Fill(GetDataSetSort, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves one iJobKPI record, returned in a clsDsiJobKPI object 
    ''' </summary>
    ''' <param name="guidJobKPIID">Key of the iJobKPI record</param>
    ''' <returns>clsDsiJobKPI containing the matching iJobKPI record</returns>
    Friend Shared Function GetRecord(ByVal guidJobKPIID As System.Guid) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            ' The query and the result are the same as GetDataSet(Guid); only the method name in
            ' the error message differs. The caller reads the record from the "iJobKPI" table of
            ' the returned dataset and must handle that table being empty.
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]" & _
                    " WHERE [JobKPIID] = @JobKPIID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiJobKPI

                        sdaAdapter.Fill(GetRecord, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetRecord: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter built from the parameter names, the same as the ParamArray GetDataSet
    ''' overload. It is not limited to one row: with no parameters or a loose filter, every matching
    ''' row is loaded.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            Dim lstrConditions As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'." & _
                        " Parameter: " & spParam.ParameterName)

                ' "@JobKPIOrder" becomes "[JobKPIOrder] = @JobKPIOrder". The conditions are joined
                ' with AND, so a row must match all of them.
                lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'Insert the "where" clauses' if applicable.
            If lstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(lstrConditions.ToArray, " AND ")

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiJobKPI

                        sdaAdapter.Fill(GetRecord, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetRecord: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' The LIKE variant of GetRecord: String values use LIKE and other values use "=". The result
    ''' is a dataset that can hold any number of matching rows.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        Try
            Dim lstrConditions As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'." & _
                        " Parameter: " & spParam.ParameterName)

                ' The choice between LIKE and "=" depends only on the type of Value at call time,
                ' as in GetDataSetLike.
                If TypeOf spParam.Value Is String Then
                    lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'Insert the "where" clauses' if applicable.
            If lstrConditions.Count > 0 Then strSQL &= " WHERE " & Join(lstrConditions.ToArray, " AND ")

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsiJobKPI

                        sdaAdapter.Fill(GetRecordLike, "iJobKPI")
                    End Using
                End Using

                scConnection.Close()

            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobKPI.GetRecord: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Uses the connection passed in rather than opening one from gConnectionString, and does not
    ''' close or dispose it, so the caller keeps ownership. When the connection is closed,
    ''' SqlDataAdapter.Fill opens it for the query and closes it again; an open connection is left
    ''' open. The result is Nothing when the table has no rows.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiJobKPI.clsDriJobKPI
        'JobKPIID, JobKPIDate, JobKPIOrder, JobKPIDescription, ContactID, JobID, JobKPIDurationPercentage, JobKPICompletePercentage, JobKPIStartDate, JobKPILastCheckDate, JobKPIIsActive

        GetDataRow = Nothing

        ' The return value is set to Nothing before this Try, so an empty table leaves Nothing as
        ' the result.
        Try
            ' No WHERE or ORDER BY is used, so the whole table is read and the first row returned
            ' is whichever row the server sends first.
            Dim strSQL As String = "SELECT [JobKPIID], [JobKPIDate], [JobKPIOrder], [JobKPIDescription], " & _
                    "[ContactID], [JobID], [JobKPIDurationPercentage], [JobKPICompletePercentage], " & _
                    "[JobKPIStartDate], [JobKPILastCheckDate], [JobKPIIsActive] " & _
                    "FROM [iJobKPI]"

            ' Only the command and adapter are in Using blocks; the connection belongs to the
            ' caller.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDbiJobKPI.clsDtiJobKPI
                        ' Fill loads into a standalone typed table rather than a dataset, so no
                        ' table name is needed.
                        sdaAdapter.Fill(dtData)
                        ' DirectCast expects the typed table to hold rows of type clsDriJobKPI. A
                        ' row of another type would raise InvalidCastException, and the catch
                        ' below would wrap it.
                        If dtData.Rows.Count > 0 Then GetDataRow = DirectCast(dtData.Rows(0), clsDbiJobKPI.clsDriJobKPI)
                    End Using
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The wrapped message begins with "clsDbiJobKPI.GetDataRow" and keeps the original
            ' error as InnerException.
            Throw New ApplicationException("clsDbiJobKPI.GetDataRow: " & _
                    "Error retrieving data from table ""iJobKPI"": " & _
                    exError.Message, exError)
        End Try
    End Function

#End Region

End Class
