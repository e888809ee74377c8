' Reads rows of the iInventoryCheckOut table over a caller-supplied SqlConnection, returning
' either a clsDtiInventoryCheckOut table or a clsDsiInventoryCheckOut set. Every query selects the
' same fifteen columns. The variants differ only in filtering: none, one InventoryCheckOutID
' value, or a WHERE clause built from the names of the SqlParameter objects passed in. That clause
' uses = throughout, or LIKE for String values in the Like variants. The Sort variants append
' caller text as an ORDER BY only after IsSafeOrderByClause accepts it. Each method creates and
' disposes only its own command and adapter, and any failure other than a thread abort reaches the
' caller as an ApplicationException wrapping the original.
Option Explicit On
Option Strict On

Imports CyrofenInventoryBusinessFramework.clsDbiUtilities
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryCheckOut

#Region " Read "

    ''' <summary>
    ''' Accepts only a comma-separated list of sort keys, each a run of word characters (letters,
    ''' digits, underscore), square brackets and dots, optionally followed by ASC or DESC in any
    ''' letter case. Whitespace is allowed around commas and at either end. For example
    ''' "[InventoryCheckOutDate] desc, InventoryCheckOutID" matches, while text with a semicolon,
    ''' quote, parenthesis, dash or a third word after a key fails. The pattern does not know the
    ''' table's columns, so an unknown column name passes here and fails only when the server runs
    ''' the query.
    ''' </summary>
    Private Shared Function IsSafeOrderByClause(ByVal strOrderBy As String) As Boolean
        ' Nothing is rejected outright; an empty or all-whitespace string also fails the pattern,
        ' since it needs at least one key character.
        If strOrderBy Is Nothing Then Return False
        Return Regex.IsMatch(strOrderBy, "^\s*[\w\[\]\.]+(\s+(ASC|DESC))?(\s*,\s*[\w\[\]\.]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase)
    End Function


    ''' <summary>
    ''' Returns the matching rows in a new clsDtiInventoryCheckOut, with one condition per supplied
    ''' parameter, all joined by AND. Each parameter's name with its '@' removed becomes the column
    ''' name, so the caller must name every parameter after a column of iInventoryCheckOut. With no
    ''' parameters at all the query has no WHERE clause and every row is returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckOut

        Try

            Dim lstWhereClauses As New List(Of String)

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]"

            ' Example: @InventoryCheckOutNote = "%late%" and @InventoryItemTrackingID = 7L produce
            ' WHERE [InventoryCheckOutNote] LIKE @InventoryCheckOutNote AND
            ' [InventoryItemTrackingID] = @InventoryItemTrackingID, in the order the parameters
            ' were passed.
            For Each pParam As SqlParameter In aspParams

                ' The name check comes first because the column name is derived by stripping the
                ' '@'. The ApplicationException thrown here is caught by the general handler below
                ' and rewrapped, so the caller sees it inside this method's own error message.
                If (Not pParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' Only a String value selects LIKE, so the caller puts any % or _ wildcards in the
                ' value itself; a value without wildcards acts much like an equality test.
                ' Numbers, dates, Booleans and DBNull.Value all take the = branch.
                If TypeOf pParam.Value Is String Then
                    ' Trim removes '@' from both ends of the name, so "@InventoryCheckOutJobNo"
                    ' becomes [InventoryCheckOutJobNo]. The placeholder keeps the full name so it
                    ' pairs with the parameter added to the command below.
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & pParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & pParam.ParameterName)
                End If
            Next

            ' Join is the Visual Basic string join: one condition gives " WHERE a", two give "
            ' WHERE a AND b". With an empty list this step is skipped entirely.
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray(), " AND ")

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)
                ' The same SqlParameter objects are attached to the command, so each placeholder
                ' written into the WHERE clause finds its value under the identical name.
                sqlcomSelect.Parameters.AddRange(aspParams)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    ' Assigning to the function name sets the return value; with no explicit
                    ' Return, this filled table is what the function returns. Fill opens
                    ' scConnection if it is closed and closes it again afterwards, but leaves an
                    ' already open connection open.
                    GetDataTableLike = New clsDtiInventoryCheckOut()
                    sqldatAdapter.Fill(GetDataTableLike)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged instead of being wrapped, so it keeps its own
            ' type for any code that handles it.
            Throw

        Catch ex As Exception
            ' Every other failure, including the '@' check, becomes an ApplicationException whose
            ' message carries the original text and whose InnerException keeps the original
            ' exception and its stack trace.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Same filtering as GetDataTableLike, with strOrderBy added as an ORDER BY clause. strOrderBy
    ''' comes first in the argument list because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckOut

        Try

            Dim lstWhereClauses As New List(Of String)

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]"

            For Each pParam As SqlParameter In aspParams

                If (Not pParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                If TypeOf pParam.Value Is String Then
                    ' String values use LIKE here too, exactly as in GetDataTableLike.
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & pParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & pParam.ParameterName)
                End If
            Next

            ' The WHERE clause must be complete before ORDER BY is appended, since SQL requires
            ' that clause order.
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray(), " AND ")

            ' The check runs after the WHERE clause is built but before any command exists, so a
            ' rejected strOrderBy, including Nothing, stops the call without reaching the
            ' database. Its message reaches the caller wrapped by the catch below.
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause.")
            ' The text is appended exactly as given, e.g. " ORDER BY InventoryCheckOutDueDate
            ' DESC", because a sort column cannot be supplied as a SQL parameter.
            strSql &= " ORDER BY " & strOrderBy

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)
                sqlcomSelect.Parameters.AddRange(aspParams)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    ' Returned implicitly through the function-name variable, as in
                    ' GetDataTableLike.
                    GetDataTableLikeSort = New clsDtiInventoryCheckOut()
                    sqldatAdapter.Fill(GetDataTableLikeSort)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' An ORDER BY rejection appears here as "Invalid ORDER BY clause." after the prefix,
            ' with the original exception kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Fetches the rows whose InventoryCheckOutID equals lngInventoryCheckOutID into a new
    ''' clsDtiInventoryCheckOut. If no row matches, the table comes back empty rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngInventoryCheckOutID As Int64) As clsDtiInventoryCheckOut

        Try

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)

                ' AddWithValue infers the SQL type from the Int64 argument, giving a bigint
                ' parameter, so the ID is never formatted into the SQL text.
                sqlcomSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataTable = New clsDtiInventoryCheckOut()
                    ' Fill matches the result columns to the table's columns by name.
                    sqldatAdapter.Fill(GetDataTable)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Same ID lookup as GetDataTable, with strOrderBy appended after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngInventoryCheckOutID As Int64) As clsDtiInventoryCheckOut

        Try

            ' Here the check runs before the SQL string is built, so the concatenation below only
            ' ever receives text the pattern accepted.
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause.")

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID" & _
                               " ORDER BY " & strOrderBy

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)

                ' The value is bound as in GetDataTable; only the appended ORDER BY differs.
                sqlcomSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataTableSort = New clsDtiInventoryCheckOut()
                    sqldatAdapter.Fill(GetDataTableSort)
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Loads every row of iInventoryCheckOut, unfiltered and in whatever order the server returns
    ''' them, into a new clsDsiInventoryCheckOut.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiInventoryCheckOut

        Try

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]"

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)

                'The SqlDataAdapter doesn't need a SqlConnection, just a SqlCommand.
                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataSet = New clsDsiInventoryCheckOut()
                    ' Rows go into the set's table named "iInventoryCheckOut". A table already
                    ' defined under that name receives them; otherwise Fill creates one with that
                    ' name.
                    sqldatAdapter.Fill(GetDataSet, "iInventoryCheckOut")
                End Using

            End Using

            ' Explicit Return of the function-name variable. The Sort and Like variants return the
            ' same value implicitly at End Function.
            Return GetDataSet

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Whole-table read into a set, sorted by strOrderBy once IsSafeOrderByClause accepts it.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiInventoryCheckOut

        Try

            ' Validated before concatenation, as in GetDataTableSort.
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause.")

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]" & _
                               " ORDER BY " & strOrderBy

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataSetSort = New clsDsiInventoryCheckOut()
                    ' Same target table name as the unsorted GetDataSet, so callers read the rows
                    ' from the set in the same place either way.
                    sqldatAdapter.Fill(GetDataSetSort, "iInventoryCheckOut")
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Try

            Dim lstWhereClauses As New List(Of String)

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]"

            For Each pParam As SqlParameter In aspParams

                If (Not pParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' Same name-to-column rule as the Like methods, but the comparison is always =,
                ' whatever the value's type.
                lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & pParam.ParameterName)
            Next

            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray(), " AND ")

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)
                ' Attaching the caller's parameters lets each @name placeholder in the WHERE text
                ' resolve to its value.
                sqlcomSelect.Parameters.AddRange(aspParams)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataSet = New clsDsiInventoryCheckOut()
                    sqldatAdapter.Fill(GetDataSet, "iInventoryCheckOut")
                End Using

            End Using

            ' Explicit Return, as in the unfiltered GetDataSet.
            Return GetDataSet

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Equality filter as in the GetDataSet overload above, followed by the ORDER BY check and
    ''' append in the same sequence as GetDataTableLikeSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Try

            Dim lstWhereClauses As New List(Of String)

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]"

            For Each pParam As SqlParameter In aspParams

                If (Not pParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & pParam.ParameterName)
            Next

            ' The WHERE clause is finished before ORDER BY is added, keeping the SQL clause order.
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray(), " AND ")

            ' A rejected or missing strOrderBy throws before the command is created, so no query
            ' is sent.
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause.")
            strSql &= " ORDER BY " & strOrderBy

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)
                sqlcomSelect.Parameters.AddRange(aspParams)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataSetSort = New clsDsiInventoryCheckOut()
                    ' The sorted rows land in the set's "iInventoryCheckOut" table in server order
                    ' for the given keys.
                    sqldatAdapter.Fill(GetDataSetSort, "iInventoryCheckOut")
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' The DataSet counterpart of GetDataTableLike: String values are matched with LIKE and all
    ''' others with =. The rows are placed in the set's "iInventoryCheckOut" table.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Try

            Dim lstWhereClauses As New List(Of String)

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]"

            For Each pParam As SqlParameter In aspParams

                If (Not pParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' String values choose LIKE, so callers control partial matching through wildcards
                ' in the value.
                If TypeOf pParam.Value Is String Then
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & pParam.ParameterName)
                Else
                    ' Non-string values, such as an Int64 tracking ID, are compared with =.
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & pParam.ParameterName)
                End If
            Next

            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray(), " AND ")

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)
                sqlcomSelect.Parameters.AddRange(aspParams)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataSetLike = New clsDsiInventoryCheckOut()
                    ' The table name must match the one the other GetDataSet methods use so
                    ' callers find the rows in the same place.
                    sqldatAdapter.Fill(GetDataSetLike, "iInventoryCheckOut")
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Combines GetDataSetLike's filter with a validated ORDER BY. The checks run in the same order
    ''' as GetDataTableLikeSort: parameter names first, then the sort text, and only then the
    ''' database.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

        Try

            Dim lstWhereClauses As New List(Of String)

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut]"

            For Each pParam As SqlParameter In aspParams

                If (Not pParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                End If
                ' LIKE for String values, = otherwise, exactly as in GetDataSetLike.
                If TypeOf pParam.Value Is String Then
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & pParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & pParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & pParam.ParameterName)
                End If
            Next

            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray(), " AND ")

            ' An invalid strOrderBy is reported only after every parameter name has passed the '@'
            ' check, because that loop runs first.
            If Not IsSafeOrderByClause(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause.")
            strSql &= " ORDER BY " & strOrderBy

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)
                sqlcomSelect.Parameters.AddRange(aspParams)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataSetLikeSort = New clsDsiInventoryCheckOut()
                    ' Returned implicitly through the function-name variable once Fill completes.
                    sqldatAdapter.Fill(GetDataSetLikeSort, "iInventoryCheckOut")
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' The ID lookup of GetDataTable, delivered inside a clsDsiInventoryCheckOut. An unmatched ID
    ''' yields no rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngInventoryCheckOutID As Int64) As clsDsiInventoryCheckOut

        Try

            Dim strSql As String = "SELECT [InventoryCheckOutID]" & _
                                    ", [InventoryItemTrackingID]" & _
                                    ", [InventoryCheckOutDate]" & _
                                    ", [InventoryCheckOutSiteName]" & _
                                    ", [InventoryCheckOutLocationName]" & _
                                    ", [InventoryCheckOutQuantity]" & _
                                    ", [InventoryCheckOutNote]" & _
                                    ", [InventoryCheckOutFirstName]" & _
                                    ", [InventoryCheckOutLastName]" & _
                                    ", [InventoryCheckOutJobNo]" & _
                                    ", [InventoryCheckOutDueDate]" & _
                                    ", [InventoryCheckOutUserName]" & _
                                    ", [InventoryCheckOutIsReturn]" & _
                                    ", [InventoryCheckOutReturnDate]" & _
                                    ", [InventoryCheckOutIsRemain]" & _
                               " FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

            Using sqlcomSelect As New SqlCommand(strSql, scConnection)

                ' Bound as a bigint parameter inferred from the Int64 argument, matching
                ' GetDataTable.
                sqlcomSelect.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                Using sqldatAdapter As New SqlDataAdapter(sqlcomSelect)

                    GetDataSet = New clsDsiInventoryCheckOut()
                    ' Rows go under the same table name as every other GetDataSet variant.
                    sqldatAdapter.Fill(GetDataSet, "iInventoryCheckOut")
                End Using

            End Using

            ' Explicit Return of the filled set.
            Return GetDataSet

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Wrapped like the other set readers, with the original exception kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
        End Try

    End Function

#End Region


End Class
