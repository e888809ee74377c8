' Reads rows of the iDateCode table over a caller-supplied SqlConnection and returns them either
' in a clsDtiDateCode table or in a clsDsiDateCode set. Filtered overloads turn each SqlParameter
' into a WHERE condition, but only after its name passes the '@' check and CheckParameterName. As
' a result, only a known column name and a parameter placeholder reach the SQL text, while the
' values travel as parameters. Like variants compare string values with LIKE, and Sort variants
' append an ORDER BY that GetOrderByClause rebuilds from the same column list. Each query method
' rethrows ThreadAbortException unchanged and wraps every other failure in an ApplicationException
' that keeps the original as inner exception.
#Region "Imports"

Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiDateCode

#Region "Methods - 4-8"

    ''' <summary>
    ''' Returns every row when no parameters are passed, otherwise only rows where each named column
    ''' equals its parameter value, with the conditions joined by AND. The connection stays owned by
    ''' the caller: Fill opens it if it is closed and closes it again afterwards, and it leaves an
    ''' already open connection open.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode

        Try
            ' Collects one condition per parameter, in the order the parameters were passed.
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because the name is reused verbatim as the
                ' placeholder in the condition; this check runs first, so a bare column name fails
                ' here rather than in CheckParameterName.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Throws unless the name without '@' matches an entry of mastrColumnNames,
                ' ignoring case, which keeps arbitrary text out of the bracketed column name.
                CheckParameterName(spParam)
                ' For @DateCodeID this adds "[DateCodeID] = @DateCodeID"; Trim strips '@' from
                ' both ends of the name, not just the front.
                lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With @DateCodeID and @DateCodeIsActive the text ends in "WHERE [DateCodeID] =
            ' @DateCodeID AND [DateCodeIsActive] = @DateCodeIsActive"; with no parameters no WHERE
            ' is added at all.
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            ' The Using blocks dispose the command and adapter on every exit path, including the
            ' return and any exception; the connection itself is not disposed.
            Using cmd As New SqlCommand(strCmdText, scConnection)
                ' The caller's parameter objects supply the values; a SqlParameterCollection
                ' rejects a parameter already held by another collection, so passing the same
                ' instances to a second call can fail.
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dtTable As New clsDtiDateCode
                    ' Fill loads the result rows into the typed table; a query that matches
                    ' nothing yields an empty table, not Nothing.
                    dpAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            ' Validation errors thrown above are caught here too, so their text arrives prefixed
            ' with this method-and-table message and the original exception stays available as
            ' InnerException.
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Same filter as the equality GetDataTable overload, plus an ORDER BY built from strOrderBy; a
    ''' Nothing or malformed sort string ends up as the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode

        Try
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                CheckParameterName(spParam)
                lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            ' ORDER BY is appended after WHERE, as SQL requires, and the clause is rebuilt from
            ' validated column names rather than copied, e.g. "datecodeid desc" becomes
            ' "[DateCodeID] DESC".
            strCmdText &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dtTable As New clsDtiDateCode
                    dpAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataTable, except that a parameter whose value is a String becomes a LIKE
    ''' condition, so '%' and '_' in that value act as wildcards; a value without wildcards matches
    ''' only the whole text.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode

        Try
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                CheckParameterName(spParam)
                ' The choice rests on the runtime type of Value, not on SqlDbType:
                ' @DateCodeDescription = "Q%" gives "[DateCodeDescription] LIKE
                ' @DateCodeDescription", while @DateCodeID = 5L keeps "=".
                If TypeOf spParam.Value Is String Then
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, Booleans and any other non-String value keep the equality test.
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dtTable As New clsDtiDateCode
                    dpAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE rules of GetDataTableLike with the ORDER BY of GetDataTableSort; the WHERE
    ''' clause is completed before ORDER BY is appended.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode

        Try
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                ' The same name rules apply as in the equality overloads, whatever the value type.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                CheckParameterName(spParam)
                If TypeOf spParam.Value Is String Then
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            strCmdText &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dtTable As New clsDtiDateCode
                    dpAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Fetches rows whose DateCodeID equals the given key and gives an empty table when none
    ''' matches; the fixed query text needs no name checks.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Int64) As clsDtiDateCode

        Try
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID"
            Using cmd As New SqlCommand(strCmdText, scConnection)
                ' AddWithValue infers the parameter type from the Int64 argument, which maps to
                ' SQL bigint.
                cmd.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dtTable As New clsDtiDateCode
                    dpAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            ' Any database error during the key lookup, including a failure to open the connection
            ' inside Fill, is wrapped here.
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Key lookup in a caller-chosen order; the ORDER BY clause is validated before the command is
    ''' created, so a bad sort string fails without touching the database.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Int64) As clsDtiDateCode

        Try
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dtTable As New clsDtiDateCode
                    dpAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows of iDateCode inside a clsDsiDateCode, with no filter and no parameters.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiDateCode

        Try
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            Using cmd As New SqlCommand(strCmdText, scConnection)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    ' Rows go into the DataSet table named "iDateCode"; the adapter adds a table
                    ' of that name if the set does not already contain one.
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            ' Because the exception escapes before the return, a partly filled set is never handed
            ' to the caller.
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows in the order given by strOrderBy, e.g. "DateCodeIsActive DESC,
    ''' DateCodeDescription" yields "ORDER BY [DateCodeIsActive] DESC, [DateCodeDescription]".
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiDateCode

        Try
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode] ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmd As New SqlCommand(strCmdText, scConnection)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of the equality GetDataTable overload; the same '@' and column-name
    ''' rules apply, and an empty argument list returns every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode

        Try
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                CheckParameterName(spParam)
                lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter plus sort, returned as a DataSet; the filter is validated before the sort
    ''' expression.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode

        Try
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                CheckParameterName(spParam)
                lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            strCmdText &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLike: String values filter with LIKE and all other values
    ''' with equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode

        Try
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                CheckParameterName(spParam)
                If TypeOf spParam.Value Is String Then
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLikeSort, with LIKE for String values and the validated
    ''' ORDER BY appended last.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode

        Try
            Dim lstrWhereItems As New List(Of String)
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                CheckParameterName(spParam)
                If TypeOf spParam.Value Is String Then
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWhereItems.Count > 0 Then strCmdText &= " WHERE " & Join(lstrWhereItems.ToArray(), " AND ")
            strCmdText &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddRange(aspParams)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' DataSet form of the key lookup; the set holds an empty iDateCode table when no row has this
    ''' DateCodeID.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Int64) As clsDsiDateCode

        Try
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID"
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Key lookup with ORDER BY, returned as a DataSet.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngDateCodeID As Int64) As clsDsiDateCode

        Try
            Dim strCmdText As String = "SELECT [DateCodeID], [DateCodeDescription], [DateCodeIsActive] FROM [iDateCode] WHERE [DateCodeID] = @DateCodeID ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmd As New SqlCommand(strCmdText, scConnection)
                cmd.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                Using dpAdapter As New SqlDataAdapter(cmd)
                    Dim dsSet As New clsDsiDateCode
                    dpAdapter.Fill(dsSet, "iDateCode")
                    Return dsSet
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' we want to rethrow this unaltered!
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Canonical column names, shared by CheckParameterName and GetOrderByClause through
    ''' GetColumnName; a column added to the SELECT lists cannot be filtered or sorted on until it
    ''' is listed here as well.
    ''' </summary>
    Private Shared ReadOnly mastrColumnNames() As String = {"DateCodeID", "DateCodeDescription", "DateCodeIsActive"}

    ''' <summary>
    ''' Matches ignoring case and returns the spelling stored in mastrColumnNames, e.g. "DATECODEID"
    ''' gives "DateCodeID"; it returns Nothing when no entry matches, which both callers treat as
    ''' invalid.
    ''' </summary>
    Private Shared Function GetColumnName(ByVal strName As String) As String
        For Each strColumn As String In mastrColumnNames
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then Return strColumn
        Next
        Return Nothing
    End Function

    Private Shared Sub CheckParameterName(ByVal spParam As SqlParameter)
        If GetColumnName(spParam.ParameterName.Trim("@"c)) Is Nothing Then Throw New ApplicationException("Parameter name does not match a column. Parameter: " & spParam.ParameterName)
    End Sub

    ''' <summary>
    ''' Rebuilds a sort string item by item from comma-separated entries, each a column name,
    ''' optionally in brackets, followed by an optional ASC or DESC. Only canonical bracketed column
    ''' names and upper-case directions reach the output.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        Dim lstrOrderItems As New List(Of String)
        ' A trailing or doubled comma produces an empty item, which fails the part count below.
        For Each strItem As String In strOrderBy.Split(","c)
            ' An empty separator array splits on whitespace, and RemoveEmptyEntries drops runs of
            ' spaces, so " DateCodeID   desc " gives two parts.
            Dim astrParts() As String = strItem.Split(New Char() {}, StringSplitOptions.RemoveEmptyEntries)
            ' An item with no parts, or with more than two such as "DateCodeID DESC NULLS",
            ' rejects the whole expression.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strName As String = astrParts(0)
            ' Brackets are optional: "[DateCodeID]" and "DateCodeID" both reduce to DateCodeID,
            ' while "[]" reduces to an empty name that fails the lookup.
            If strName.Length > 1 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then strName = strName.Substring(1, strName.Length - 2)
            Dim strColumn As String = GetColumnName(strName)
            If strColumn Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            ' The output uses the canonical name from GetColumnName in brackets, not the caller's
            ' spelling.
            Dim strOrderItem As String = "[" & strColumn & "]"
            If astrParts.Length = 2 Then
                ' The direction is matched ignoring case and written in upper case, so "desc"
                ' becomes DESC; when it is absent, SQL's default ascending order applies.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strOrderItem &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If
            lstrOrderItems.Add(strOrderItem)
        Next
        ' Items keep the caller's order, e.g. "datecodedescription desc, [DateCodeID]" returns
        ' "[DateCodeDescription] DESC, [DateCodeID]".
        Return Join(lstrOrderItems.ToArray(), ", ")
    End Function

#End Region

End Class
