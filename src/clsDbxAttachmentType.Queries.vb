' Builds SELECT queries over the xAttachmentType table and returns the rows in strongly-typed
' DataTable or DataSet containers. Each shared function opens its own connection from
' ApplicationVariables.gConnectionString, runs one command through a SqlDataAdapter and disposes
' everything before returning, so no state is kept between calls and they may be called in any
' order. The overloads differ in how the WHERE clause is made: no filter, a fixed AttachmentTypeID
' placeholder, or clauses built from the names of caller-supplied SqlParameter objects. Sort
' variants append an ORDER BY clause that SafeOrderBy checks first, and failures are rethrown as
' ApplicationException, except ThreadAbortException.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#Region " clsDbxAttachmentType "

Partial Friend NotInheritable Class clsDbxAttachmentType

#Region " GetDataTable Procedures "

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    Friend Shared Function GetDataTable() As clsDtxAttachmentType

        ' The text is fixed and takes no input, so it can be a Const; with no ORDER BY the row
        ' order is whatever the server returns.
        Const cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                             & "FROM [xAttachmentType]"

        Try
            ' The connection is created, opened and disposed inside this call, so it is never
            ' shared with any other method here.
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    Using adapter As New SqlDataAdapter(command)
                        ' Assigning to the function name sets the return value; the typed table is
                        ' created only once the connection is open, so on any failure no table is
                        ' returned and the exception below is raised instead.
                        GetDataTable = New clsDtxAttachmentType()
                        ' Fill adds one row per result row, matching result columns to the typed
                        ' table's columns by name; an empty result gives an empty table, not an
                        ' error.
                        adapter.Fill(GetDataTable)
                    End Using ' adapter
                End Using ' command
                ' Closes the connection on the normal path; when an exception leaves the block,
                ' End Using closes and disposes it instead.
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            ' Caught before the general handler so that a thread abort passes out unchanged and is
            ' not turned into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure, from opening the connection, running the SQL or filling the
            ' table, is rethrown with a prefix naming the method and table, and the original
            ' exception is kept as InnerException.
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="strOrderBy">Optional "ORDER BY" clause (without the words "ORDER BY").</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxAttachmentType

        ' The SQL is built before the Try block, so an ArgumentException from SafeOrderBy reaches
        ' the caller unwrapped. Example: "AttachmentTypeDescription DESC" gives "SELECT ... FROM
        ' [xAttachmentType] ORDER BY AttachmentTypeDescription DESC".
        Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                           & "FROM [xAttachmentType] " _
                           & "ORDER BY " & SafeOrderBy(strOrderBy)

        ' From here on the flow is the same as in the parameterless GetDataTable; only the SQL
        ' text differs.
        Try
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataTableSort = New clsDtxAttachmentType()
                        adapter.Fill(GetDataTableSort)
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="aspParams">List of optional query parameters.</param>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachmentType

        ' Here the SQL is assembled inside the Try block, so the ApplicationException for a bad
        ' parameter name is caught by the general handler below and rethrown wrapped a second
        ' time, with the method prefix added.
        Try
            Dim settings As New List(Of String)

            Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                               & "FROM [xAttachmentType]"
            ' Each parameter name serves twice, as the column name and as the placeholder.
            ' Example: a parameter named "@AttachmentTypeID" becomes "[AttachmentTypeID] =
            ' @AttachmentTypeID".
            For Each sp As SqlParameter In aspParams
                ' A name without the leading @ is rejected before any connection is opened, so the
                ' database is never contacted for such a call.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    ' Trim removes @ characters from both ends of the name to give the bracketed
                    ' column name, while the untrimmed name stays as the placeholder.
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' With an empty ParamArray no WHERE is added and every row of the table is returned.
            If settings.Count > 0 Then
                ' Clauses are joined with AND, so every condition must hold. Example: parameters
                ' "@AttachmentTypeID" and "@AttachmentTypeDescription" give "WHERE
                ' [AttachmentTypeID] = @AttachmentTypeID AND [AttachmentTypeDescription] =
                ' @AttachmentTypeDescription".
                cSQL &= " WHERE " & Join(settings.ToArray(), " AND ")
            End If

            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    ' The caller's own SqlParameter objects supply the types and values, so their
                    ' names must match the placeholders built above exactly.
                    command.Parameters.AddRange(aspParams)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataTable = New clsDtxAttachmentType()
                        adapter.Fill(GetDataTable)
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="strOrderBy">Optional "ORDER BY" clause (without the words "ORDER BY").</param>
    ''' <param name="aspParams">List of optional query parameters.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachmentType

        ' Same WHERE building as the unsorted parameter overload, with ORDER BY appended
        ' afterwards.
        Try
            Dim settings As New List(Of String)

            Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                               & "FROM [xAttachmentType]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If settings.Count > 0 Then
                cSQL &= " WHERE " & Join(settings.ToArray(), " AND ")
            End If
            ' ORDER BY must follow WHERE in the statement, so it is appended last; being inside
            ' the Try block, an ArgumentException from SafeOrderBy arrives here wrapped in
            ' ApplicationException, unlike the single-argument sort overload.
            cSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    command.Parameters.AddRange(aspParams)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataTableSort = New clsDtxAttachmentType()
                        adapter.Fill(GetDataTableSort)
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="aspParams">List of optional query parameters.</param>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachmentType

        ' Same flow as the parameter overload of GetDataTable, except that the comparison chosen
        ' for each parameter depends on its value.
        Try
            Dim settings As New List(Of String)

            Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                               & "FROM [xAttachmentType]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ElseIf TypeOf sp.Value Is String Then
                    ' Example: "@AttachmentTypeDescription" with value "Inv%" gives
                    ' "[AttachmentTypeDescription] LIKE @AttachmentTypeDescription" and matches
                    ' descriptions starting with "Inv"; a string with no wildcard matches only
                    ' whole values.
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If settings.Count > 0 Then
                cSQL &= " WHERE " & Join(settings.ToArray(), " AND ")
            End If

            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    command.Parameters.AddRange(aspParams)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataTableLike = New clsDtxAttachmentType()
                        adapter.Fill(GetDataTableLike)
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="strOrderBy">Optional "ORDER BY" clause (without the words "ORDER BY").</param>
    ''' <param name="aspParams">List of optional query parameters.</param>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxAttachmentType

        ' Combines the LIKE-or-equals clause building of GetDataTableLike with the ORDER BY
        ' handling of the sorted parameter overload.
        Try
            Dim settings As New List(Of String)

            Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                               & "FROM [xAttachmentType]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ElseIf TypeOf sp.Value Is String Then
                    ' Same rule as the unsorted LIKE overload: a String value makes a LIKE clause,
                    ' anything else an equality clause.
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If settings.Count > 0 Then
                cSQL &= " WHERE " & Join(settings.ToArray(), " AND ")
            End If
            ' Appended after the WHERE clause and checked by SafeOrderBy inside the Try block, so
            ' a rejected clause surfaces wrapped in ApplicationException.
            cSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    command.Parameters.AddRange(aspParams)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataTableLikeSort = New clsDtxAttachmentType()
                        adapter.Fill(GetDataTableLikeSort)
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="lngAttachmentTypeID">clsDbxAttachmentType.AttachmentTypeID field used to extract records.</param>
    Friend Shared Function GetDataTable(ByVal lngAttachmentTypeID As Long) As clsDtxAttachmentType

        ' The placeholder name is fixed here, so it can be a Const; the filter value travels only
        ' as a parameter.
        Const cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                             & "FROM [xAttachmentType] " _
                             & "WHERE [AttachmentTypeID] = @AttachmentTypeID"

        Try
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' bigint; an ID with no matching row gives an empty table.
                    command.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataTable = New clsDtxAttachmentType()
                        adapter.Fill(GetDataTable)
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataTable containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="strOrderBy">Optional "ORDER BY" clause (without the words "ORDER BY").</param>
    ''' <param name="lngAttachmentTypeID">clsDbxAttachmentType.AttachmentTypeID field used to extract records.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngAttachmentTypeID As Long) As clsDtxAttachmentType

        ' Built before the Try block like the other single-argument sort overload, so a clause
        ' rejected by SafeOrderBy raises ArgumentException directly to the caller.
        Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                           & "FROM [xAttachmentType] " _
                           & "WHERE [AttachmentTypeID] = @AttachmentTypeID " _
                           & "ORDER BY " & SafeOrderBy(strOrderBy)

        Try
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    command.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataTableSort = New clsDtxAttachmentType()
                        adapter.Fill(GetDataTableSort)
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " GetDataSet Procedures "

    ''' <summary>Returns a strongly-typed DataSet containing records extracted from table "xAttachmentType".</summary>
    Friend Shared Function GetDataSet() As clsDsxAttachmentType

        ' Same query as the parameterless GetDataTable; only the container filled differs.
        Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                           & "FROM [xAttachmentType]"

        Try
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataSet = New clsDsxAttachmentType()
                        ' Passing the name "xAttachmentType" makes Fill put the rows into the
                        ' DataSet table of that name, creating it if the typed DataSet lacks it,
                        ' so callers read the rows from that table.
                        adapter.Fill(GetDataSet, "xAttachmentType")
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message prefix names GetDataSet, and the original exception stays available as
            ' InnerException.
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataSet containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="strOrderBy">Optional "ORDER BY" clause (without the words "ORDER BY").</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxAttachmentType
        ' Built before the Try block, so a clause rejected by SafeOrderBy raises ArgumentException
        ' to the caller without wrapping.
        Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                           & "FROM [xAttachmentType] " _
                           & "ORDER BY " & SafeOrderBy(strOrderBy)

        Try
            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataSetSort = New clsDsxAttachmentType()
                        adapter.Fill(GetDataSetSort, "xAttachmentType")
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataSet containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="aspParams">List of optional query parameters.</param>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachmentType
        ' Same WHERE building as the GetDataTable parameter overload; only the container and the
        ' Fill call differ.
        Try
            Dim settings As New List(Of String)

            Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                               & "FROM [xAttachmentType]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If settings.Count > 0 Then
                cSQL &= " WHERE " & Join(settings.ToArray(), " AND ")
            End If

            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    command.Parameters.AddRange(aspParams)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataSet = New clsDsxAttachmentType()
                        ' The table name passed to Fill matches the other DataSet overloads, so
                        ' every DataSet variant returns its rows under the same table name.
                        adapter.Fill(GetDataSet, "xAttachmentType")
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataSet containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="strOrderBy">Optional "ORDER BY" clause (without the words "ORDER BY").</param>
    ''' <param name="aspParams">List of optional query parameters.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachmentType

        ' Builds the WHERE clause from the parameters first and then appends the checked ORDER BY,
        ' as the DataTable sort variant does.
        Try
            Dim settings As New List(Of String)

            Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                               & "FROM [xAttachmentType]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If settings.Count > 0 Then
                cSQL &= " WHERE " & Join(settings.ToArray(), " AND ")
            End If
            cSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    command.Parameters.AddRange(aspParams)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataSetSort = New clsDsxAttachmentType()
                        adapter.Fill(GetDataSetSort, "xAttachmentType")
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Returns a strongly-typed DataSet containing records extracted from table "xAttachmentType".</summary>
    ''' <param name="aspParams">List of optional query parameters.</param>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachmentType
        ' LIKE-or-equals clause building as in GetDataTableLike, with the rows filled into the
        ' typed DataSet instead.
        Try
            Dim settings As New List(Of String)

            Dim cSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] " _
                               & "FROM [xAttachmentType]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ElseIf TypeOf sp.Value Is String Then
                    ' Only a String value becomes a LIKE comparison; any other value, Nothing
                    ' included, stays an equality test.
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    settings.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If settings.Count > 0 Then
                cSQL &= " WHERE " & Join(settings.ToArray(), " AND ")
            End If

            Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using command As New SqlCommand(cSQL, connection)
                    command.Parameters.AddRange(aspParams)
                    Using adapter As New SqlDataAdapter(command)
                        GetDataSetLike = New clsDsxAttachmentType()
                        ' Rows land in the "xAttachmentType" table of the returned DataSet, as in
                        ' the other DataSet overloads.
                        adapter.Fill(GetDataSetLike, "xAttachmentType")
                    End Using ' adapter
                End Using ' command
                connection.Close()
            End Using ' connection
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Helper Procedures "

    ''' <summary>Returns the "ORDER BY" clause unchanged if it holds only column names, brackets, commas, dots and sort keywords.</summary>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is handed back unchecked, because Regex.IsMatch does not accept a Nothing input.
        If strOrderBy Is Nothing Then Return strOrderBy
        ' The whole string may hold only letters, digits, underscores, whitespace, square
        ' brackets, commas and dots; an empty string matches too. The pattern checks characters
        ' only, not which words are used. Example: "[AttachmentTypeDescription] DESC,
        ' AttachmentTypeID" passes, while any semicolon, quote, parenthesis or hyphen fails.
        If Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$") Then
            ' Throwing here keeps a rejected clause from ever being joined into the SQL text.
            Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The accepted text is returned exactly as given: nothing is quoted, trimmed or rewritten
        ' before it is joined into the SQL.
        Return strOrderBy
    End Function

#End Region

End Class

#End Region
