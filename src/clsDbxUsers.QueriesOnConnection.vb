' Reads rows from the xUsers table over a caller-supplied SqlConnection, returning either a
' clsDtxUsers table or a clsDsxUsers set. The shared functions differ only in how they filter and
' sort. Filtered variants turn each SqlParameter into a WHERE term, using the parameter name
' without its '@' as the column and joining the terms with AND; the Like variants use LIKE for
' String values. Sorted variants rebuild the caller's sort text through GetOrderByClause before
' appending it. Every function wraps failures in ApplicationException, keeping the original as
' InnerException, except ThreadAbortException, which passes through unchanged.
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbxUsers

    ''' <summary>
    ''' Unfiltered, sorted read of every row. The sort text never reaches the SQL directly:
    ''' GetOrderByClause rebuilds it from a fixed column list, so any bad sort text throws before
    ''' the command is created.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtxUsers
        Try
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] ORDER BY " + GetOrderByClause(strOrderBy)

            Using scCmd As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDtxUsers As New clsDtxUsers
                    ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
                    ' afterwards, but leaves an already open connection open. Callers can
                    ' therefore pass the connection in either state, and it ends in the state it
                    ' started in.
                    sdaAdapter.Fill(ThisDtxUsers)

                    Return ThisDtxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            ' Caught separately only so that the general Catch below does not wrap a thread abort
            ' into an ApplicationException.
            Throw

        Catch ex As Exception

            ' Everything thrown inside the Try ends up here, including the ArgumentException from
            ' GetOrderByClause. Callers therefore see those errors as the InnerException of this
            ' ApplicationException, not directly.
            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Each parameter does double duty: its name, minus the '@', picks the column and its value is
    ''' the equality match. The names must therefore be real xUsers column names.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                ' The ApplicationException thrown here is itself inside the Try. The general Catch
                ' wraps it again, so the caller receives it nested one level deep.
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                ' Trim strips every leading and trailing '@'. For example, a parameter named
                ' "@UserName" yields the term "[UserName] = @UserName", and the same name binds
                ' the value below.
                alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
            Next

            ' With no parameters the list stays empty and no WHERE is added, so the call returns
            ' all rows.
            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                ' The caller's parameter objects themselves are added, so the placeholders written
                ' into the WHERE text bind to exactly these values by name.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDtxUsers As New clsDtxUsers
                    sdaAdapter.Fill(ThisDtxUsers)

                    Return ThisDtxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Equality filter plus sort. The WHERE clause must be appended before ORDER BY, because SQL
    ''' accepts them only in that order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
            Next

            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            ' Appended last, after any WHERE clause, and only once GetOrderByClause has accepted
            ' every term.
            strSql += " ORDER BY " + GetOrderByClause(strOrderBy)

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDtxUsers As New clsDtxUsers
                    sdaAdapter.Fill(ThisDtxUsers)

                    Return ThisDtxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Pattern filter: String values are compared with LIKE and all other values with '='.
    ''' Wildcards are not added here, so callers put them in the value themselves; for example,
    ''' "ad%" matches user names beginning with "ad".
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on the parameter's declared
                ' SqlDbType. A numeric value for "@PrivilegeID" gives "[PrivilegeID] =
                ' @PrivilegeID", while a String for "@UserName" gives "[UserName] LIKE @UserName".
                ' A DBNull value is not a String, so it takes the '=' branch.
                If TypeOf (splCurrent.Value) Is String Then
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] LIKE " + splCurrent.ParameterName)
                Else
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
                End If
            Next

            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDtxUsers As New clsDtxUsers
                    sdaAdapter.Fill(ThisDtxUsers)

                    Return ThisDtxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Same LIKE-or-equals filtering as GetDataTableLike, followed by an ORDER BY clause validated
    ''' by GetOrderByClause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                If TypeOf (splCurrent.Value) Is String Then
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] LIKE " + splCurrent.ParameterName)
                Else
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
                End If
            Next

            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            ' Added after the WHERE clause so the sort applies to the filtered rows.
            strSql += " ORDER BY " + GetOrderByClause(strOrderBy)

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDtxUsers As New clsDtxUsers
                    sdaAdapter.Fill(ThisDtxUsers)

                    Return ThisDtxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Reads by UserID alone. The SQL text is fixed and only the value is bound, so no name checks
    ''' are needed.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngUserID As Int64) As clsDtxUsers
        Try
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID"

            Using scCmd As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Int64 argument, giving a bigint
                ' parameter.
                scCmd.Parameters.AddWithValue("@UserID", lngUserID)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDtxUsers As New clsDtxUsers
                    sdaAdapter.Fill(ThisDtxUsers)

                    Return ThisDtxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' UserID lookup with sorting. The ORDER BY is built after the fixed WHERE clause, in the same
    ''' string.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngUserID As Int64) As clsDtxUsers
        Try
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID ORDER BY " + GetOrderByClause(strOrderBy)

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddWithValue("@UserID", lngUserID)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDtxUsers As New clsDtxUsers
                    sdaAdapter.Fill(ThisDtxUsers)

                    Return ThisDtxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Returns all rows inside a clsDsxUsers set instead of a bare table; the query matches the
    ''' table variants.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxUsers

        Try
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            Using scCmd As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDsxUsers As New clsDsxUsers
                    ' Fill maps the results to the table named "xUsers" in the set, creating it if
                    ' the set has no table by that name. Code that reads the result should look
                    ' the table up by that name.
                    sdaAdapter.Fill(ThisDsxUsers, "xUsers")

                    Return ThisDsxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Set-returning counterpart of the unfiltered GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsxUsers

        Try
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] ORDER BY " + GetOrderByClause(strOrderBy)

            Using scCmd As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDsxUsers As New clsDsxUsers
                    ' Same "xUsers" table name as GetDataSet, so readers of either result find the
                    ' rows in the same place.
                    sdaAdapter.Fill(ThisDsxUsers, "xUsers")

                    Return ThisDsxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Set-returning counterpart of the equality-filtered GetDataTable. The parameter names must
    ''' follow the same '@' and column rules.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
            Next

            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                ' Parameters are bound after the command is created and before Fill, the only
                ' point at which the adapter sends them.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDsxUsers As New clsDsxUsers
                    sdaAdapter.Fill(ThisDsxUsers, "xUsers")

                    Return ThisDsxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Equality filter and validated sort, returning a set. The clauses are built in
    ''' WHERE-then-ORDER BY order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
            Next

            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            strSql += " ORDER BY " + GetOrderByClause(strOrderBy)

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDsxUsers As New clsDsxUsers
                    sdaAdapter.Fill(ThisDsxUsers, "xUsers")

                    Return ThisDsxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' Set-returning counterpart of GetDataTableLike: LIKE for String values, '=' for the rest.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                ' As in the table variant, the runtime type of the value decides between LIKE and
                ' '='.
                If TypeOf (splCurrent.Value) Is String Then
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] LIKE " + splCurrent.ParameterName)
                Else
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
                End If
            Next

            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDsxUsers As New clsDsxUsers
                    sdaAdapter.Fill(ThisDsxUsers, "xUsers")

                    Return ThisDsxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' LIKE-or-equals filter plus validated sort, returning a set with the rows in the "xUsers"
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            Dim alstWhere As New List(Of String)
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each splCurrent As SqlParameter In aspParams
                If Not splCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + splCurrent.ParameterName)
                End If

                If TypeOf (splCurrent.Value) Is String Then
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] LIKE " + splCurrent.ParameterName)
                Else
                    alstWhere.Add("[" + splCurrent.ParameterName.Trim(New Char() {"@"c}) + "] = " + splCurrent.ParameterName)
                End If
            Next

            If alstWhere.Count > 0 Then
                strSql += " WHERE " + String.Join(" AND ", alstWhere.ToArray())
            End If

            strSql += " ORDER BY " + GetOrderByClause(strOrderBy)

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDsxUsers As New clsDsxUsers
                    sdaAdapter.Fill(ThisDsxUsers, "xUsers")

                    Return ThisDsxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function
    ''' <summary>
    ''' UserID lookup returning a set. The bigint parameter is bound the same way as in the table
    ''' overload.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngUserID As Int64) As clsDsxUsers

        Try
            Dim strSql As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID"

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddWithValue("@UserID", lngUserID)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Dim ThisDsxUsers As New clsDsxUsers
                    sdaAdapter.Fill(ThisDsxUsers, "xUsers")

                    Return ThisDsxUsers
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " + ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Rebuilds a caller's comma-separated sort list into SQL, accepting only known column names
    ''' and an optional ASC or DESC. For example, "username desc, [UserID]" becomes "[UserName]
    ''' DESC, [UserID]". Any invalid piece throws ArgumentException, and a Nothing argument fails at
    ''' Split.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' Only these six names can appear in the output, and the output uses the spelling given
        ' here rather than the caller's casing.
        Dim astrColumns() As String = {"UserID", "UserName", "UserPassword", "UserIsActive", "PrivilegeID", "ContactID"}
        Dim alstTerms As New List(Of String)

        ' Splitting on commas keeps empty pieces. An empty string, or a trailing comma as in
        ' "UserID,", therefore yields an empty term that the length check rejects.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces, tabs, CR and LF all separate words, and runs of them count as one separator.
            ' "  UserID   DESC " therefore gives exactly two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column name with at most one direction word. "UserID DESC NULLS"
            ' has three parts and is rejected, as is an empty term.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid sort expression: " + strOrderBy)
            End If

            Dim strName As String = astrParts(0)
            ' Removes one pair of surrounding brackets, so "[UserID]" is matched as "UserID". The
            ' length test leaves "[]" unchanged, so it then fails the column lookup.
            If strName.Length > 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
                strName = strName.Substring(1, strName.Length - 2)
            End If

            ' The match ignores case, and the result is the list's own entry: "userid" returns
            ' "UserID". Array.Find returns Nothing when no entry matches.
            Dim strColumn As String = Array.Find(astrColumns, Function(strCandidate As String) String.Equals(strCandidate, strName, StringComparison.OrdinalIgnoreCase))
            If strColumn Is Nothing Then
                Throw New ArgumentException("Invalid sort column: " + astrParts(0))
            End If

            ' The column is bracketed here again, whether or not the caller used brackets.
            Dim strTermSql As String = "[" + strColumn + "]"
            If astrParts.Length = 2 Then
                ' The direction is upper-cased before the comparison, so "desc" and "Desc" both
                ' pass and are written out as "DESC".
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
                    Throw New ArgumentException("Invalid sort direction: " + astrParts(1))
                End If
                strTermSql += " " + strDirection
            End If

            alstTerms.Add(strTermSql)
        Next

        ' With no direction word the term is emitted bare and SQL Server's default ascending order
        ' applies. Terms keep the caller's order, separated by ", ".
        Return String.Join(", ", alstTerms.ToArray())
    End Function

End Class
