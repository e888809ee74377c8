' Runs SELECT queries against the iLocation table over a connection the caller supplies, and
' returns the rows either as a clsDtiLocation table or inside a clsDsiLocation set under the table
' name "iLocation". Overloads return all rows, filter on LocationID, filter by equality on each
' passed SqlParameter, or use LIKE for string-valued parameters. The Sort variants add an ORDER BY
' that BuildOrderBy builds only from the four known column names. Each method builds its SQL
' first, then creates the command and adapter in Using blocks and fills a new result object;
' SqlDataAdapter.Fill opens a closed connection and closes it again, but leaves an already open
' one open. Any failure other than a thread abort is rethrown as an ApplicationException that
' keeps the original as its inner exception.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
#End Region

Partial Friend NotInheritable Class clsDbiLocation

#Region "Public Methods"
#Region "Get DataTable"
    ''' <summary>
    ''' Returns every row of iLocation, sorted. Note that strOrderBy comes before the connection
    ''' here and in the other Sort overloads. BuildOrderBy runs while the SQL string is built, so an
    ''' invalid sort expression throws before any command exists or the database is touched. For
    ''' example, "LocationName desc" produces "ORDER BY [LocationName] DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection) As clsDtiLocation

        Dim strSQL As String

        Try
            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] " & _
                    "ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    ' The result object is created inside the Using block and filled in place. If
                    ' Fill fails, the catch below throws, so no partly filled table is returned.
                    GetDataTableSort = New clsDtiLocation
                    sdaToFill.Fill(GetDataTableSort)

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            ' The abort is rethrown unchanged so callers see the thread abort itself and not an
            ' ApplicationException wrapping it.
            Throw

        Catch ex As Exception

            ' Other errors, including invalid sort expressions from BuildOrderBy and SQL errors
            ' from Fill, are wrapped here. The original exception is kept as InnerException, and
            ' its message is appended to this one.
            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataTable: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try


    End Function

    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDtiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                ' The leading '@' is required because the same name is used both as the
                ' placeholder and, once Trim strips '@' from both ends, as the bracketed column
                ' name.
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters there is no WHERE clause, so every row is returned. With several
            ' parameters the clauses are joined with AND, so a row must satisfy all of them.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects themselves are added to this command. A
                ' SqlParameter can belong to only one parameter collection, so each call needs
                ' parameter objects that no other command holds.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataTable = New clsDtiLocation
                    sdaToFill.Fill(GetDataTable)

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataTable: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter of GetDataTable with a sort. The WHERE clause must be appended
    ''' before ORDER BY for the SQL to be valid, which is why the steps run in this order.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDtiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' An invalid sort expression throws here, after the filter text is built but before
            ' the command is created or the parameters are attached.
            strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataTableSort = New clsDtiLocation
                    sdaToFill.Fill(GetDataTableSort)

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataTable: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try
    End Function


    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDtiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice is made from the runtime type of Value. A DBNull value is not a
                ' String, so it produces "= @Name", and under the default ANSI_NULLS setting that
                ' comparison matches no rows.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' As in the equality overloads, an empty parameter list returns all rows, and multiple
            ' conditions must all hold.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataTableLike = New clsDtiLocation
                    sdaToFill.Fill(GetDataTableLike)

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataTable: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Applies the same LIKE-or-equality filter as GetDataTableLike, then appends the validated
    ''' ORDER BY after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDtiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A numeric parameter such as "@SiteID" = 3 takes the Else branch, so mixing LIKE
                ' on names with exact matches on IDs works in a single call.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' ORDER BY is added last so that it follows the WHERE clause. If the sort is invalid,
            ' the exception is raised before any parameter is attached.
            strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataTableLikeSort = New clsDtiLocation
                    sdaToFill.Fill(GetDataTableLikeSort)

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataTable: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Looks up rows by LocationID with a fixed parameter, so the caller does not build
    ''' SqlParameter objects. If nothing matches, the result is an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal lngLocationID As Long) As clsDtiLocation

        Dim strSQL As String

        Try
            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] " & _
                    "WHERE [LocationID] = @LocationID"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                cmdToExecute.Parameters.AddWithValue("@LocationID", lngLocationID)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataTable = New clsDtiLocation
                    sdaToFill.Fill(GetDataTable)

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataTable: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Does the same LocationID lookup with a validated ORDER BY appended after the WHERE clause;
    ''' the sort affects only the order of rows that share the ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal lngLocationID As Long) As clsDtiLocation

        Dim strSQL As String

        Try
            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] " & _
                    "WHERE [LocationID] = @LocationID " & _
                    "ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddWithValue("@LocationID", lngLocationID)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataTableSort = New clsDtiLocation
                    sdaToFill.Fill(GetDataTableSort)

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataTable: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try

    End Function

#End Region
#Region "Get DataSet"
    ''' <summary>
    ''' Loads all rows into a new clsDsiLocation.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection) As clsDsiLocation

        Dim strSQL As String

        Try
            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataSet = New clsDsiLocation
                    ' Passing "iLocation" makes Fill load the rows into the set's table of that
                    ' name. Every DataSet overload here uses the same name, so callers can find
                    ' the rows under it.
                    sdaToFill.Fill(GetDataSet, "iLocation")

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' DataSet failures are wrapped the same way as the DataTable ones, with a DataSet
            ' prefix in the message and the original exception kept as inner.
            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataSet: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try


    End Function

    ''' <summary>
    ''' Returns all rows sorted, in a DataSet. Sort validation happens while the SQL is built, so a
    ''' bad expression fails before the adapter is created.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection) As clsDsiLocation

        Dim strSQL As String

        Try
            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] " & _
                    "ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataSetSort = New clsDsiLocation
                    sdaToFill.Fill(GetDataSetSort, "iLocation")

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataSet: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try


    End Function


    ''' <summary>
    ''' Applies the same equality filter as the DataTable overload, with the column names taken from
    ''' the parameter names, and fills the "iLocation" table of a new set.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' An empty parameter list leaves the query unfiltered.
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataSet = New clsDsiLocation
                    sdaToFill.Fill(GetDataSet, "iLocation")

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataSet: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try


    End Function

    ''' <summary>
    ''' Applies the equality filter and then the ORDER BY; the clause order matters for the SQL to
    ''' parse.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataSetSort = New clsDsiLocation
                    sdaToFill.Fill(GetDataSetSort, "iLocation")

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataSet: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Uses LIKE for String values and = for all other values, like GetDataTableLike, but returns a
    ''' DataSet. Wildcards must already be in the string values.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A DBNull value falls to the equality branch here too, so it matches no rows
                ' under default ANSI_NULLS.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataSetLike = New clsDsiLocation
                    sdaToFill.Fill(GetDataSetLike, "iLocation")

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataSet: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filter with a validated sort and fills the "iLocation" table
    ''' of a new set.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String

        Try
            lstWhere = New List(Of String)

            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL += " WHERE " & Join(lstWhere.ToArray, " AND ")
            strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataSetLikeSort = New clsDsiLocation
                    sdaToFill.Fill(GetDataSetLikeSort, "iLocation")

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataSet: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Looks up rows by LocationID into a DataSet. The Long parameter again maps to bigint, and an
    ''' unmatched ID leaves the "iLocation" table empty.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlConnection, _
            ByVal lngLocationID As Long) As clsDsiLocation

        Dim strSQL As String

        Try
            strSQL = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] " & _
                    "WHERE [LocationID] = @LocationID"

            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdToExecute.Parameters.AddWithValue("@LocationID", lngLocationID)
                Using sdaToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

                    GetDataSet = New clsDsiLocation
                    sdaToFill.Fill(GetDataSet, "iLocation")

                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException( _
                    "clsDbiLocation.GetDataSet: " & _
                    "Error retrieving data from table ""iLocation"": " & _
                    ex.Message, ex)

        End Try

    End Function

#End Region
#End Region

    ''' <summary>
    ''' Turns a caller's sort text into ORDER BY items made only of the four known column names and
    ''' an optional ASC or DESC. Anything else throws, and the caller wraps the exception, so
    ''' arbitrary text never reaches the SQL. A Nothing argument fails at the first Split.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String

        Dim astrColumns() As String = {"LocationID", "LocationName", "SiteID", "LocationIsActive"}
        Dim lstItems As New List(Of String)

        ' Each comma-separated item is handled on its own. An empty string, or a stray or trailing
        ' comma as in "SiteID,", yields an empty item, which fails the length check below.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate the column from the direction, and runs of
            ' them count as one. An item must have exactly one or two words, so "SiteID DESC
            ' extra" throws.
            Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strColumn As String = astrParts(0)
            ' Surrounding brackets are removed only when both are present and something lies
            ' between them, so "[SiteID]" becomes "SiteID". A lone "[]" is left as it is and then
            ' fails to match.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)

            Dim strMatch As String = Nothing
            ' Matching ignores case, and the output uses the spelling from astrColumns, so
            ' "siteid" becomes "SiteID". The names in the list are distinct, so at most one can
            ' match even though the loop does not stop early.
            For Each strName As String In astrColumns
                If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strName
            Next
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' The bracketed text comes from the fixed list, never from the caller's input, and
            ' this is what keeps the ORDER BY limited to real columns.
            Dim strItemSQL As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' Only ASC or DESC is accepted, in any case, and it is written out in upper case.
                ' Any other second word makes the whole expression invalid.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                        String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strItemSQL &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If
            lstItems.Add(strItemSQL)
        Next

        ' Worked example: "siteid desc, [LocationName]" gives the items "[SiteID] DESC" and
        ' "[LocationName]", which are joined as "[SiteID] DESC, [LocationName]".
        Return Join(lstItems.ToArray, ", ")
    End Function

End Class
