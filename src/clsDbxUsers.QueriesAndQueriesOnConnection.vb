' Reads rows of the [xUsers] table into a typed dataset, typed table or typed row, and every query
' selects the same six columns. Filters come in one of two forms: a single Long bound to @UserID,
' or a list of SqlParameters. For the list, each name minus its leading '@' becomes a column in an
' AND-joined WHERE clause, and the Like variants compare string values with LIKE. Methods without
' a connection argument open and close their own connection from gConnectionString, while
' GetDataRow, GetDataRowLike and GetDataTable run on the caller's SqlConnection. Sort expressions
' pass through SafeOrderBy before being appended, and failures are rethrown as
' ApplicationException wrapping the original, except ThreadAbortException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxUsers

#Region " xUsers Get Methods "

#Region " GetDataSet "
    ''' <summary>
    ''' Gets a typed dataset containing the records in table [xUsers] matching the given parameters, sorted by the given sort expression.
    ''' </summary>
    ''' <param name="strOrderBy">The field(s) for sorting. For example, [LastName] DESC, [FirstName] ASC</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        ' The parameter-name check and SafeOrderBy both run inside this Try, so their
        ' ApplicationExceptions reach the caller wrapped again with the "Error retrieving data"
        ' prefix.
        Try
            ' Build the dynamic sql query:
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            ' Each parameter name maps to a column: "@UserName" yields "[UserName] = @UserName".
            ' With no parameters the loop adds nothing, and the query returns every row of
            ' [xUsers], sorted.
            For Each sp As SqlParameter In aspParams
                ' Without the leading '@', the same text would be emitted as a column name on both
                ' sides of '=', so such names are rejected before any connection is opened.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name. The value never enters the SQL text;
                ' it travels only through the parameter bound below.
                strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If 0 < strWhereClauses.Count Then
                ' Join combines the clauses, e.g. two parameters give " WHERE [UserName] =
                ' @UserName AND [UserIsActive] = @UserIsActive".
                strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            End If

            ' SafeOrderBy either returns strOrderBy unchanged or throws, so an empty or Nothing
            ' sort expression fails here, before the connection is opened.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cn As New SqlConnection(gConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)

                    ' The caller's SqlParameter objects are attached to this command as they are.
                    ' ADO.NET rejects a parameter that already belongs to another
                    ' SqlParameterCollection, so each call needs its own instances.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetSort = New clsDsxUsers
                        ' Fill loads matching rows into the dataset's table named xUsers. When
                        ' nothing matches, the table stays empty and the dataset is still
                        ' returned.
                        da.Fill(GetDataSetSort, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrowing here keeps a thread abort from being wrapped by the general handler
            ' below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended to the
            ' prefix.
            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function


    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            ' Build the dynamic sql query:
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The test looks at the runtime value, not the SqlDbType. A Long, Boolean or
                ' DBNull value falls to '=', and so does a parameter whose Value is still Nothing,
                ' because TypeOf Nothing Is String is False.
                If TypeOf sp.Value Is String Then
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If 0 < strWhereClauses.Count Then
                strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            End If

            Using cn As New SqlConnection(gConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)

                    ' Binding happens only after the SQL text is final, so each placeholder in the
                    ' WHERE clause has exactly the parameter whose name produced it.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetLike = New clsDsxUsers
                        da.Fill(GetDataSetLike, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines GetDataSetLike's LIKE-or-equals filtering with the ORDER BY that SafeOrderBy has
    ''' checked.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            ' Build the dynamic sql query:
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf sp.Value Is String Then
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If 0 < strWhereClauses.Count Then
                strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            End If

            ' ORDER BY must follow WHERE in SQL, so it is appended only after the optional filter.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cn As New SqlConnection(gConnectionString)
                ' Each call opens its own connection from gConnectionString and releases it at End
                ' Using, so no connection state is shared between calls.
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)

                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetLikeSort = New clsDsxUsers
                        da.Fill(GetDataSetLikeSort, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a typed dataset containing the record(s) from table [xUsers] matching the given keys.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngUserID As Long) As clsDsxUsers
        ' Loads every row whose UserID equals the key into a new dataset; it runs the same query
        ' as GetRecord(Long).
        Try
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] " & _
              "WHERE " & _
                "[UserID] = @UserID"

            Using cn As New SqlConnection(gConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)
                    ' AddWithValue infers the parameter type from the Long argument, so @UserID is
                    ' sent as a bigint.
                    cmd.Parameters.AddWithValue("@UserID", lngUserID)

                    Using da As New SqlDataAdapter(cmd)
                        GetDataSet = New clsDsxUsers
                        da.Fill(GetDataSet, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Visual Basic picks this overload over the ParamArray one when the second argument is a Long
    ''' or widens to one. SafeOrderBy runs while the string is built, so an invalid sort throws
    ''' before the connection opens.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngUserID As Long) As clsDsxUsers
        Try
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] " & _
              "WHERE " & _
                "[UserID] = @UserID " & _
              "ORDER BY " & SafeOrderBy(strOrderBy)

            Using cn As New SqlConnection(gConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("@UserID", lngUserID)

                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetSort = New clsDsxUsers
                        da.Fill(GetDataSetSort, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the sort expression if it only consists of column names with an optional ASC or DESC.
    ''' </summary>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' Concatenating with "" turns Nothing into an empty string. That gives a single empty
        ' term, which the pattern rejects because \w+ needs at least one character.
        For Each strTerm As String In (strOrderBy & "").Split(","c)
            ' Each comma-separated term must be a column name, bracketed or not, optionally after
            ' a qualifier and a dot, then optionally ASC or DESC in any case. Example: "[LastName]
            ' DESC, FirstName" splits into "[LastName] DESC" and " FirstName", and both match;
            ' "LEN(UserName)" fails on its parentheses.
            If Not Regex.IsMatch(strTerm, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next
        ' The input is returned exactly as given, spaces included; it is only checked, never
        ' rewritten.
        Return strOrderBy
    End Function

#End Region  'GetDataSet

#Region " GetRecord "
    ''' <summary>
    ''' Gets a single record into a typed dataset.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngUserID As Long) As clsDsxUsers
        Try
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] " & _
              "WHERE " & _
                "[UserID] = @UserID"

            Using cn As New SqlConnection(gConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)
                    ' The key is bound as a parameter, so the SQL text is identical for every user
                    ' ID.
                    cmd.Parameters.AddWithValue("@UserID", lngUserID)

                    Using da As New SqlDataAdapter(cmd)
                        GetRecord = New clsDsxUsers
                        da.Fill(GetRecord, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetRecord: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a single record into a typed dataset.
    ''' </summary>
    ''' <remarks>
    ''' Parameters' names must match and sync with column names.
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        ' Builds the same AND-joined equality filter as GetDataSetSort but adds no ORDER BY. Every
        ' matching row is loaded, with nothing limiting the result to one.
        Try
            ' Build the dynamic sql query:
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If 0 < strWhereClauses.Count Then
                strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            End If

            Using cn As New SqlConnection(gConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)

                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        ' An empty result still returns a dataset with an empty xUsers table, not
                        ' Nothing.
                        GetRecord = New clsDsxUsers
                        da.Fill(GetRecord, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetRecord: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same SQL as GetDataSetLike; string values use LIKE and other values use '='.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            ' Build the dynamic sql query:
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf sp.Value Is String Then
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If 0 < strWhereClauses.Count Then
                strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            End If

            Using cn As New SqlConnection(gConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSQL, cn)

                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        GetRecordLike = New clsDsxUsers
                        da.Fill(GetRecordLike, "xUsers")
                    End Using ' da
                End Using ' cmd
                cn.Close()
            End Using ' cn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetRecord: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

#End Region  'GetRecord

#Region " GetDataRow "
    ''' <summary>
    ''' Returns the first DataRow found in table xUsers or Nothing if none found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrxUsers
        ' Nothing stays the result when the query returns no rows.
        GetDataRow = Nothing

        Try
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            ' The caller owns scConnection; it is never opened, closed or disposed here.
            ' SqlDataAdapter.Fill opens a closed connection for the fill and closes it again, and
            ' uses an already open one as it is.
            Using cmdGetDataRow As New SqlCommand(strSQL, scConnection)

                Using da As New SqlDataAdapter(cmdGetDataRow)

                    Using dt As New clsDtxUsers
                        ' The whole table is read and only the first row kept. With no ORDER BY,
                        ' SQL Server decides which row comes first.
                        da.Fill(dt)
                        ' DirectCast assumes the typed table produces clsDrxUsers rows; the row is
                        ' handed out after the table's Using block ends.
                        If 0 < dt.Rows.Count Then GetDataRow = DirectCast(dt.Rows(0), clsDrxUsers)
                    End Using ' dt

                End Using ' da

            End Using ' cmdGetDataRow

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filtered variant that turns parameters into an AND-joined equality WHERE clause as GetRecord
    ''' does, and returns the first matching row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxUsers
        GetDataRow = Nothing

        Try
            ' Build the dynamic sql query:
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If 0 < strWhereClauses.Count Then
                strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            End If

            Using cmdGetDataRow As New SqlCommand(strSQL, scConnection)

                cmdGetDataRow.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmdGetDataRow)

                    Using dt As New clsDtxUsers
                        da.Fill(dt)
                        ' Only the first row is returned, and any further matches are discarded.
                        If 0 < dt.Rows.Count Then GetDataRow = DirectCast(dt.Rows(0), clsDrxUsers)
                    End Using ' dt

                End Using ' da

            End Using ' cmdGetDataRow

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Like the previous overload, but string values are compared with LIKE, so a pattern such as
    ''' "a%" returns only the first of possibly many matches.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxUsers
        GetDataRowLike = Nothing

        Try
            ' Build the dynamic sql query:
            Dim strWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf sp.Value Is String Then
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    strWhereClauses.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If 0 < strWhereClauses.Count Then
                strSQL &= " WHERE " & Join(strWhereClauses.ToArray, " AND ")
            End If

            Using cmdGetDataRow As New SqlCommand(strSQL, scConnection)

                cmdGetDataRow.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmdGetDataRow)

                    Using dt As New clsDtxUsers
                        da.Fill(dt)
                        ' Nothing, set at the top, is returned when no row matched the pattern.
                        If 0 < dt.Rows.Count Then GetDataRowLike = DirectCast(dt.Rows(0), clsDrxUsers)
                    End Using ' dt

                End Using ' da

            End Using ' cmdGetDataRow

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Key lookup on the caller's connection that returns the first row with that UserID, or
    ''' Nothing when there is none.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngUserID As Long) As clsDrxUsers
        GetDataRow = Nothing

        Try
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] " & _
              "WHERE " & _
                "[UserID] = @UserID"

            Using cmdGetDataRow As New SqlCommand(strSQL, scConnection)

                cmdGetDataRow.Parameters.AddWithValue("@UserID", lngUserID)

                Using da As New SqlDataAdapter(cmdGetDataRow)

                    Using dt As New clsDtxUsers
                        da.Fill(dt)
                        If 0 < dt.Rows.Count Then GetDataRow = DirectCast(dt.Rows(0), clsDrxUsers)
                    End Using ' dt

                End Using ' da

            End Using ' cmdGetDataRow

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

#End Region  'GetDataRow

#Region " GetDataTable "
    ''' <summary>
    ''' Gets the records from table [xUsers] and returns them in a typed data table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtxUsers
        ' Loads every row of [xUsers], unfiltered and unsorted, through the caller's connection.
        ' An empty table gives an empty typed table rather than Nothing.
        Try
            Dim strSQL As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

            Using cmdGetDataTable As New SqlCommand(strSQL, scConnection)

                Using da As New SqlDataAdapter(cmdGetDataTable)
                    GetDataTable = New clsDtxUsers
                    ' Fill here targets the table object directly, so no table name is needed,
                    ' unlike the dataset variants.
                    da.Fill(GetDataTable)
                End Using ' da

            End Using ' cmdGetDataTable

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
        End Try
    End Function

#End Region  'GetDataTable

#End Region  'xUsers Get Methods

End Class
