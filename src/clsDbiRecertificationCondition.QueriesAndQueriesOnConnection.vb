' Loads rows of the iRecertificationCondition table, always selecting the same four columns, and
' returns them either as a clsDsiRecertificationCondition data set or as a single typed row. The
' parameter-array overloads turn each SqlParameter name into a column filter, so "@X" yields "[X]
' = @X" (or LIKE for string values in the Like variants), joined with AND. The Sort variants
' append an ORDER BY that ValidateOrderBy must accept first. The data set methods open their own
' connection from gConnectionString, while the GetDataRow overloads run on a connection the caller
' supplies. Every failure is rethrown as an ApplicationException that wraps the original, except
' ThreadAbortException, which passes through as is.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertificationCondition

#Region "Methods - Shared - Data Retrieval - DataSet / DataTable"

    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition"
    ''' ' </summary>
    ''' <returns>"clsDsiRecertificationCondition" with data from table "iRecertificationCondition"</returns>
    Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsiRecertificationCondition

        ' Everything inside this Try is wrapped on failure, including the ApplicationException for
        ' a missing '@' below, so callers see it nested inside a second ApplicationException whose
        ' message starts with the method name.
        Try

            Dim strSql As String
            Dim colWhereStatements As New List(Of String)
            Dim spCurrent As SqlParameter

            ' Every overload selects these same four columns, so every caller gets the same table
            ' layout whichever filter is used.
            strSql = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Build "WHERE" statements
            For Each spCurrent In aspParams
                ' The check runs before any connection is opened, so a name such as
                ' "RecertificationConditionOrder" without '@' fails without touching the database.
                If spCurrent.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCurrent.ParameterName)
                End If
                ' Only the parameter name becomes SQL text and the value travels as a parameter.
                ' For example, "@RecertificationConditionIsActive" with value True becomes
                ' "[RecertificationConditionIsActive] = @RecertificationConditionIsActive". Trim
                ' strips '@' from both ends of the name.
                colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
            Next

            'Use built "WHERE" statements if they exist
            If colWhereStatements.Count > 0 Then strSql += " WHERE " + Join(colWhereStatements.ToArray, " AND ")

            'Fill and return requested sqlDataTable
            Using scConnection As New SqlConnection(gConnectionString)
                ' Fill would also open a closed connection, but opening it here makes a connection
                ' failure surface before the command and adapter are built.
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' These are the same SqlParameter objects whose names were used to build the
                    ' WHERE text, so each placeholder in strSql has a matching value.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        ' Assigning to the function name sets the value that is returned at End
                        ' Function, so the data set outlives the disposed adapter, command and
                        ' connection.
                        GetDataSet = New clsDsiRecertificationCondition
                        ' The table name makes Fill load rows into the data set's
                        ' "iRecertificationCondition" table and not into a default-named new
                        ' table.
                        sdaAdapten.Fill(GetDataSet, "iRecertificationCondition")
                    End Using
                End Using
                ' Disposal at End Using closes the connection as well, so it is still released if
                ' Fill throws before this line runs.
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition"
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationCondition

        Try

            Dim strSql As String
            Dim colWhereStatements As New List(Of String)
            Dim spCurrent As SqlParameter

            strSql = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Build "WHERE" statements
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCurrent.ParameterName)
                End If
                colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
            Next

            'Use built "WHERE" statements if they exist
            If colWhereStatements.Count > 0 Then strSql += " WHERE " + Join(colWhereStatements.ToArray, " AND ")

            ' ORDER BY goes after the WHERE clause. A Nothing strOrderBy fails inside
            ' ValidateOrderBy with a NullReferenceException, and an empty one fails its word count
            ' check. Both end up wrapped by the Catch below, so this overload always needs a valid
            ' sort.
            strSql = strSql & " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Fill and return requested sqlDataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetDataSetSort, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition" with string fields using "LIKE" instead of "="
    ''' ' </summary>
    ''' <returns>"clsDsiRecertificationCondition" with data from table "iRecertificationCondition"</returns>
    Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsiRecertificationCondition

        Try

            Dim strSql As String
            Dim colWhereStatements As New List(Of String)
            Dim spCurrent As SqlParameter

            strSql = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Build "WHERE" statements
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCurrent.ParameterName)
                End If
                ' Only String values get LIKE, so the caller puts any wildcards into the value
                ' itself. For example, "@RecertificationCondition" with "Exp%" matches every
                ' condition starting with "Exp", while a Guid or Boolean value still gets "=". A
                ' Nothing value is not a String, so it also takes the "=" branch.
                If TypeOf (spCurrent.Value) Is String Then
                    colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    ' Non-string values keep exact equality, which matches GetDataSet's filter for
                    ' the same parameter.
                    colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next

            'Use built "WHERE" statements if they exist
            If colWhereStatements.Count > 0 Then strSql += " WHERE " + Join(colWhereStatements.ToArray, " AND ")

            'Fill and return requested sqlDataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetDataSetLike = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetDataSetLike, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition" with string fields using "LIKE" instead of "="
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationCondition

        Try

            Dim strSql As String
            Dim colWhereStatements As New List(Of String)
            Dim spCurrent As SqlParameter

            strSql = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Build "WHERE" statements
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCurrent.ParameterName)
                End If
                ' Same LIKE or "=" choice as GetDataSetLike, with the value's runtime type
                ' deciding for each parameter.
                If TypeOf (spCurrent.Value) Is String Then
                    colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next

            'Use built "WHERE" statements if they exist
            If colWhereStatements.Count > 0 Then strSql += " WHERE " + Join(colWhereStatements.ToArray, " AND ")

            ' The sort is checked against the column list before any connection is opened, so an
            ' invalid sort costs no database round trip.
            strSql = strSql & " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Fill and return requested sqlDataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetDataSetLikeSort, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition"
    ''' </summary>
    ''' <returns>"clsDsiRecertificationCondition" with data from table "iRecertificationCondition"</returns>
    Friend Shared Function GetDataSet(ByVal guidRecertificationConditionID As Guid) As clsDsiRecertificationCondition

        Try

            'Create SQL string with parameterized avlues
            Dim strSql As String = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition] WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Fill and return requested dataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' AddWithValue infers the SQL type from the Guid argument, so the value is
                    ' sent as a uniqueidentifier with no string conversion.
                    scCommand.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetDataSet, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition"
    ''' </summary>
    ''' <returns>"clsDsiRecertificationCondition" with data from table "iRecertificationCondition"</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRecertificationConditionID As Guid) As clsDsiRecertificationCondition

        Try

            'Create SQL string with parameterized avlues
            Dim strSql As String = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition] WHERE [RecertificationConditionID] = @RecertificationConditionID ORDER BY " & ValidateOrderBy(strOrderBy)

            'Fill and return requested dataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetDataSetSort, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Accept only known columns with an optional ASC / DESC direction for "ORDER BY"
    ''' </summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' The whitelist repeats the four selected columns, so only a column in the result set can
        ' be used as a sort key.
        Dim astrColumns() As String = {"RecertificationConditionID", "RecertificationCondition", "RecertificationConditionOrder", "RecertificationConditionIsActive"}
        ' Directions are compared after ToUpperInvariant, so "desc" and "Desc" are accepted as
        ' well.
        Dim astrDirections() As String = {"ASC", "DESC"}

        ' Each comma-separated term is checked on its own. A trailing comma gives an empty term
        ' with zero words, which is rejected.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Only spaces separate words, and RemoveEmptyEntries lets repeated spaces through. For
            ' example, "RecertificationConditionOrder  DESC" splits into two words.
            Dim astrWords() As String = strPart.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' A term needs one or two words, a first word that names a known column ignoring case
            ' and any surrounding brackets, and an optional second word of ASC or DESC. For
            ' example, "[RecertificationConditionOrder] desc, RecertificationCondition" passes,
            ' while "RecertificationConditionOrder DESC NULLS" (three words) and "Order" (unknown
            ' column) both throw.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 _
                OrElse Not astrColumns.Contains(astrWords(0).TrimStart("["c).TrimEnd("]"c), StringComparer.OrdinalIgnoreCase) _
                OrElse (astrWords.Length = 2 AndAlso Array.IndexOf(astrDirections, astrWords(1).ToUpperInvariant()) < 0) Then
                ' No Try surrounds this method, so the exception reaches the calling method's
                ' Catch and is wrapped there with that method's name.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next

        ' The input is returned unchanged once every term has passed, so the caller's brackets,
        ' casing and spacing go into the SQL exactly as written.
        Return strOrderBy
    End Function

#End Region

#Region "Methods - Shared - Data Retrieval - DataRow"

    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition" for a single record
    ''' </summary>
    ''' <returns>"clsDsiRecertificationCondition" with data from table "iRecertificationCondition"</returns>
    Friend Shared Function GetRecord(ByVal guidRecertificationConditionID As Guid) As clsDsiRecertificationCondition

        Try

            ' The query is the same as GetDataSet(Guid). Only the method name in the error message
            ' differs, and a data set is returned, not a row.
            Dim strSql As String = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition] WHERE [RecertificationConditionID] = @RecertificationConditionID"

            'Fill and return requested dataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetRecord, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetRecord: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

#End Region

#Region "Methods - Shard - Data Retrieval - DataRow - Parameterized - Equality"
    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition" for a single record
    ''' </summary>
    ''' <returns>"clsDsiRecertificationCondition" with data from table "iRecertificationCondition"</returns>
    Friend Shared Function GetRecord(ParamArray aspParams() As SqlParameter) As clsDsiRecertificationCondition

        Try

            Dim strSql As String
            Dim colWhereStatements As New List(Of String)
            Dim spCurrent As SqlParameter

            ' No TOP clause limits this query, so every row that matches the parameters is loaded
            ' into the returned data set.
            strSql = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Build "WHERE" statements
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCurrent.ParameterName)
                End If
                ' The filter text is built exactly as in GetDataSet, so the same parameters select
                ' the same rows through either method.
                colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
            Next

            'Use built "WHERE" statements if they exist
            If colWhereStatements.Count > 0 Then strSql += " WHERE " + Join(colWhereStatements.ToArray, " AND ")

            'Fill and return requested sqlDataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetRecord, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetRecord: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

#End Region

#Region "Methods - Shard - Data Retrieval - DataRow - Parameterized - Equality / Like"
    ''' <summary>
    ''' Retrieve data from table "iRecertificationCondition" for a single record (using STRING fields as LIKE instead of "=")
    ''' </summary>
    ''' <returns>"clsDsiRecertificationCondition" with data from table "iRecertificationCondition"</returns>
    Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsiRecertificationCondition

        Try

            Dim strSql As String
            Dim colWhereStatements As New List(Of String)
            Dim spCurrent As SqlParameter

            ' This builds the same LIKE or "=" filter as GetDataSetLike. Every matching row is
            ' returned, not only the first.
            strSql = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Build "WHERE" statements
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCurrent.ParameterName)
                End If
                ' A string value such as "%renew%" matches anywhere in the column, while any
                ' non-string value is compared with "=".
                If TypeOf (spCurrent.Value) Is String Then
                    colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next

            'Use built "WHERE" statements if they exist
            If colWhereStatements.Count > 0 Then strSql += " WHERE " + Join(colWhereStatements.ToArray, " AND ")

            'Fill and return requested sqlDataTable
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapten As New SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsiRecertificationCondition
                        sdaAdapten.Fill(GetRecordLike, "iRecertificationCondition")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetRecord: Error retrieving data from table ""iRecertificationCondition"": " & excError.Message, excError)
        End Try
    End Function

#End Region

#Region "Methods - Shard - Data Retrieval - DataTable - Parameterized - Equality"
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiRecertificationCondition.clsDriRecertificationCondition

        ' The row stays Nothing when the query returns no rows, and the caller receives that
        ' Nothing as the result.
        Dim drRecertificationCondition As clsDbiRecertificationCondition.clsDriRecertificationCondition = Nothing

        Try

            ' No WHERE or ORDER BY is added, so "first row" means whichever row the server returns
            ' first.
            Dim strSql As String = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            ' The caller owns scConnection, and it is neither opened nor disposed here. If it is
            ' closed, Fill opens it and closes it again afterwards, while an open connection is
            ' left open.
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapten As New SqlDataAdapter(scCommand)
                    Using TemporaryDataTable As New clsDbiRecertificationCondition.clsDtiRecertificationCondition
                        ' Fill with only a table argument loads the rows straight into this typed
                        ' table, with no data set needed.
                        sdaAdapten.Fill(TemporaryDataTable)
                        If TemporaryDataTable.Rows.Count > 0 Then
                            ' Assigning Rows(0) narrows a DataRow to
                            ' clsDriRecertificationCondition. If the typed table produced plain
                            ' rows, an InvalidCastException would be raised here and wrapped by
                            ' the Catch.
                            drRecertificationCondition = TemporaryDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " + excError.Message, excError)
        End Try

        ' The return sits after the Try, so the result is either the first row or Nothing, and
        ' every error leaves through the Catch.
        Return drRecertificationCondition
    End Function

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDbiRecertificationCondition.clsDriRecertificationCondition

        Dim drRecertificationCondition As clsDbiRecertificationCondition.clsDriRecertificationCondition = Nothing

        Try

            Dim strSql As String
            Dim colWhereStatements As New List(Of String)
            Dim spCurrent As SqlParameter

            strSql = "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder], [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            'Build "WHERE" statements
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCurrent.ParameterName)
                End If
                ' The filter text is built as in GetDataSet, but only the first matching row is
                ' kept below, in whatever order the server returns the rows.
                colWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
            Next

            'Use built "WHERE" statements if they exist
            If colWhereStatements.Count > 0 Then strSql += " WHERE " + Join(colWhereStatements.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The command runs on the caller's connection. This lets the lookup run on a
                ' connection the caller already has open.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapten As New SqlDataAdapter(scCommand)
                    Using TemporaryDataTable As New clsDbiRecertificationCondition.clsDtiRecertificationCondition
                        sdaAdapten.Fill(TemporaryDataTable)
                        If TemporaryDataTable.Rows.Count > 0 Then
                            ' Any rows after the first are discarded, so several matches give the
                            ' same kind of result as a single match.
                            drRecertificationCondition = TemporaryDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch excError As Threading.ThreadAbortException
            'This error does not need to be handled

            'Throw error to parent
            Throw
        Catch excError As Exception

            'Throw error to parent
            Throw New ApplicationException("clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " + excError.Message, excError)
        End Try

        ' The method returns Nothing when no row matched and the first filtered row otherwise.
        Return drRecertificationCondition
    End Function

#End Region

End Class
