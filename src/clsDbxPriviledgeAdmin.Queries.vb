' Reads rows of the xPriviledgeAdmin table from SQL Server through ADO.NET and returns them either
' in the typed table clsDtxPriviledgeAdmin or in the typed data set clsDsxPriviledgeAdmin, under
' the table name xPriviledgeAdmin. Every query selects the same seven columns. The variants differ
' only in how the WHERE clause is built (from caller parameters with = or LIKE, or from a single
' ID) and in whether an ORDER BY string is appended after ValidatedOrderBy has checked it. Each
' call opens its own connection from ApplicationVariables.gConnectionString, fills the result and
' disposes the connection, so nothing is kept between calls. Failures other than a thread abort
' reach the caller wrapped in an ApplicationException.
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

#Region "Public Shared Functions"

#Region "GetDataTable"

    ''' <summary>
    ''' Gets a clsDtxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="aspParams">Where parameters</param>
    ''' <returns>clsDtxPriviledgeAdmin</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        ' Everything runs inside this Try, including the parameter-name check below, so even that
        ' check's ApplicationException reaches the caller wrapped a second time by the general
        ' handler at the end.
        Try

            ' Holds one "[Column] = @Column" fragment per parameter; the fragments are joined with
            ' AND once the loop ends.
            Dim lstrings_Where As New List(Of String)
            ' The same seven-column list is repeated in every query of this class, so adding or
            ' renaming a column means changing each copy.
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            'Add Where part for those parameters present
            For Each sqlp As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so each name must be "@"
                ' followed by a column of xPriviledgeAdmin. A name without the "@" is rejected
                ' here, before any SQL is built or sent.
                If Not sqlp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlp.ParameterName)
                End If

                ' Trim removes "@" from both ends of the name, so "@PrivilegeID" yields
                ' "[PrivilegeID] = @PrivilegeID". Only the name reaches the SQL text; the value
                ' travels separately as a parameter.
                lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] = " & sqlp.ParameterName)
            Next

            'Build Sql statement
            If lstrings_Where.Count > 0 Then
                ' With the two parameters @PrivilegeID and @PriviledgeAdminForm, this appends "
                ' WHERE [PrivilegeID] = @PrivilegeID AND [PriviledgeAdminForm] =
                ' @PriviledgeAdminForm". With no parameters, no WHERE is added and every row of
                ' the table is returned.
                sql_Select += " WHERE " & Join(lstrings_Where.ToArray, " AND ")
            End If

            ' Each call gets a fresh connection, and the nested Using blocks dispose the
            ' connection, command and adapter even when Open or Fill throws.
            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    ' The caller's own SqlParameter objects join this command's collection.
                    ' ADO.NET refuses a parameter that already belongs to another command's
                    ' collection, so callers should build new parameters for each call.
                    sqlcmdCommand.Parameters.AddRange(aspParams)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        ' Fill matches the result columns to the typed table's columns by name and
                        ' adds the rows; no matching rows leaves the table empty, which is not an
                        ' error.
                        sqldaAdapter.Fill(dtxPriviledgeAdmin)

                        ' Returning from inside the Using blocks still disposes the adapter,
                        ' command and connection on the way out.
                        Return dtxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so it is not turned into an ordinary
            ' ApplicationException by the handler below.
            Throw

        Catch ex As Exception
            ' Any other failure (a bad parameter name, a connection error or a SQL error such as
            ' an unknown column) is wrapped with the table name, and the original exception is
            ' kept as InnerException.
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDtxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="strOrderBy">Order By columns, in SQL format</param>
    ''' <param name="aspParams">Where parameters</param>
    ''' <returns>clsDtxPriviledgeAdmin</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        ' Builds the same equality filter as the ParamArray GetDataTable and then adds an ORDER BY
        ' after the WHERE clause.
        Try

            Dim lstrings_Where As New List(Of String)
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            'Add Where part for those parameters present
            For Each sqlp As SqlParameter In aspParams
                If Not sqlp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlp.ParameterName)
                End If

                lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] = " & sqlp.ParameterName)
            Next

            'Build Sql statement
            If lstrings_Where.Count > 0 Then
                sql_Select += " WHERE " & Join(lstrings_Where.ToArray, " AND ")
            End If
            ' The ORDER BY text is spliced into the SQL rather than passed as a parameter, so it
            ' goes through ValidatedOrderBy first. For example, "PriviledgeAdminForm DESC" gives
            ' "... WHERE ... ORDER BY PriviledgeAdminForm DESC". An invalid string throws here,
            ' before any connection is opened.
            sql_Select += " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    ' Only the WHERE values are bound as parameters; the ORDER BY part is already
                    ' fixed in the command text.
                    sqlcmdCommand.Parameters.AddRange(aspParams)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sqldaAdapter.Fill(dtxPriviledgeAdmin)

                        Return dtxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDtxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="aspParams">Where parameters</param>
    ''' <returns>clsDtxPriviledgeAdmin</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        ' Works like the ParamArray GetDataTable, except that parameters with string values are
        ' matched with LIKE instead of =.
        Try

            Dim lstrings_Where As New List(Of String)
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            'Add Where part for those parameters present
            For Each sqlp As SqlParameter In aspParams
                If Not sqlp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlp.ParameterName)
                End If

                ' The choice follows the runtime type of Value, not SqlDbType. A String value
                ' becomes "[Col] LIKE @Col", while a Guid, Boolean, number, DBNull or Nothing gets
                ' "=". No wildcards are added, so the caller's string is used as the pattern
                ' exactly as given: "Frm%" matches values that start with Frm, and "Frm" alone
                ' acts as an exact match.
                If TypeOf sqlp.Value Is String Then
                    lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] LIKE " & sqlp.ParameterName)
                Else
                    ' For example, @PrivilegeID holding a Guid and @PriviledgeAdminForm holding
                    ' "Frm%" give "WHERE [PrivilegeID] = @PrivilegeID AND [PriviledgeAdminForm]
                    ' LIKE @PriviledgeAdminForm".
                    lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] = " & sqlp.ParameterName)
                End If
            Next

            'Build Sql statement
            If lstrings_Where.Count > 0 Then
                sql_Select += " WHERE " & Join(lstrings_Where.ToArray, " AND ")
            End If

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    ' The pattern strings are bound as values, so quotes inside them need no
                    ' escaping; only %, _ and [ carry meaning as LIKE pattern characters.
                    sqlcmdCommand.Parameters.AddRange(aspParams)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sqldaAdapter.Fill(dtxPriviledgeAdmin)

                        Return dtxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDtxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="strOrderBy">Order By columns, in SQL format</param>
    ''' <param name="aspParams">Where parameters</param>
    ''' <returns>clsDtxPriviledgeAdmin</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxPriviledgeAdmin

        ' Combines the LIKE filter of GetDataTableLike with the checked ORDER BY of
        ' GetDataTableSort.
        Try

            Dim lstrings_Where As New List(Of String)
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            'Add Where part for those parameters present
            For Each sqlp As SqlParameter In aspParams
                If Not sqlp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlp.ParameterName)
                End If

                If TypeOf sqlp.Value Is String Then
                    lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] LIKE " & sqlp.ParameterName)
                Else
                    lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] = " & sqlp.ParameterName)
                End If
            Next

            'Build Sql statement
            If lstrings_Where.Count > 0 Then
                sql_Select += " WHERE " & Join(lstrings_Where.ToArray, " AND ")
            End If
            ' The ORDER BY is appended only after the WHERE clause is complete, because SQL
            ' requires it to come after WHERE.
            sql_Select += " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    sqlcmdCommand.Parameters.AddRange(aspParams)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sqldaAdapter.Fill(dtxPriviledgeAdmin)

                        Return dtxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDtxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="guidPriviledgeAdminID">Where field</param>
    ''' <returns>clsDtxPriviledgeAdmin</returns>
    Friend Shared Function GetDataTable(ByVal guidPriviledgeAdminID As Guid) As clsDtxPriviledgeAdmin

        ' The filter is fixed to the ID column, so this overload needs no parameter-name check and
        ' no clause building.
        Try
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin] WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    ' AddWithValue infers the UniqueIdentifier type from the Guid, so the
                    ' comparison with the ID column runs as a Guid comparison.
                    sqlcmdCommand.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        ' The table receives every row whose ID equals the given value; when none
                        ' matches, an empty table is returned.
                        sqldaAdapter.Fill(dtxPriviledgeAdmin)

                        Return dtxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDtxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="strOrderBy">Order By columns, in SQL format</param>
    ''' <param name="guidPriviledgeAdminID">Where field</param>
    ''' <returns>clsDtxPriviledgeAdmin</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidPriviledgeAdminID As Guid) As clsDtxPriviledgeAdmin

        Try
            ' ValidatedOrderBy runs while this string is built, so a bad order string fails before
            ' the connection is opened.
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin] WHERE [PriviledgeAdminID] = @PriviledgeAdminID ORDER BY " + ValidatedOrderBy(strOrderBy)

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    sqlcmdCommand.Parameters.AddWithValue("@PriviledgeAdminID", guidPriviledgeAdminID)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dtxPriviledgeAdmin As New clsDtxPriviledgeAdmin
                        sqldaAdapter.Fill(dtxPriviledgeAdmin)

                        Return dtxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataTable: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

#End Region

#Region "GetDataSet"


    ''' <summary>
    ''' Gets a clsDsxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <returns>clsDsxPriviledgeAdmin</returns>
    Friend Shared Function GetDataSet() As clsDsxPriviledgeAdmin

        ' Returns the whole table without a filter; a call with no arguments resolves to this
        ' overload rather than to the ParamArray one.
        Try
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin
                        ' Fill with a table name puts the rows into the data set's table of that
                        ' name and creates that table if the data set does not already have one.
                        ' Callers read the result through the name xPriviledgeAdmin.
                        sqldaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                        Return dsxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDsxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="strOrderBy">Order By columns, in SQL format</param>
    ''' <returns>clsDsxPriviledgeAdmin</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxPriviledgeAdmin

        Try
            ' Returns the whole table ordered by the checked string; an invalid order string
            ' throws before the connection is opened.
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin] ORDER BY " + ValidatedOrderBy(strOrderBy)

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin
                        ' Rows arrive in the order the ORDER BY produced, and the data set table
                        ' keeps them in that order.
                        sqldaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                        Return dsxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDsxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="aspParams">Where parameters</param>
    ''' <returns>clsDsxPriviledgeAdmin</returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxPriviledgeAdmin

        ' Uses the same equality filtering as the ParamArray GetDataTable, but the rows are placed
        ' in the data set instead of a standalone table.
        Try

            Dim lstrings_Where As New List(Of String)
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            'Add Where part for those parameters present
            For Each sqlp As SqlParameter In aspParams
                If Not sqlp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlp.ParameterName)
                End If

                ' As in the other builders, "@PriviledgeAdminMenu" becomes "[PriviledgeAdminMenu]
                ' = @PriviledgeAdminMenu"; a parameter that names no column makes SQL Server fail,
                ' and that failure comes back wrapped below.
                lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] = " & sqlp.ParameterName)
            Next

            'Build Sql statement
            If lstrings_Where.Count > 0 Then
                sql_Select += " WHERE " & Join(lstrings_Where.ToArray, " AND ")
            End If

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    sqlcmdCommand.Parameters.AddRange(aspParams)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin
                        ' The result goes into the table named xPriviledgeAdmin, so a caller using
                        ' both GetDataSet overloads finds the rows under the same name.
                        sqldaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                        Return dsxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDsxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="strOrderBy">Order By columns, in SQL format</param>
    ''' <param name="aspParams">Where parameters</param>
    ''' <returns>clsDsxPriviledgeAdmin</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxPriviledgeAdmin

        ' Builds the equality filter of the ParamArray GetDataSet and then adds a checked ORDER
        ' BY.
        Try

            Dim lstrings_Where As New List(Of String)
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            'Add Where part for those parameters present
            For Each sqlp As SqlParameter In aspParams
                If Not sqlp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlp.ParameterName)
                End If

                lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] = " & sqlp.ParameterName)
            Next

            'Build Sql statement
            If lstrings_Where.Count > 0 Then
                sql_Select += " WHERE " & Join(lstrings_Where.ToArray, " AND ")
            End If
            ' Appended after the WHERE clause, or straight after the FROM clause when no
            ' parameters were passed. For example, "[PrivilegeID] ASC, PriviledgeAdminForm" sorts
            ' by privilege and then by form.
            sql_Select += " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    sqlcmdCommand.Parameters.AddRange(aspParams)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin
                        sqldaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                        Return dsxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Gets a clsDsxPriviledgeAdmin containing records from PriviledgeAdmin
    ''' </summary>
    ''' <param name="aspParams">Where parameters</param>
    ''' <returns>clsDsxPriviledgeAdmin</returns>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxPriviledgeAdmin

        ' Works like GetDataSet with parameters, but matches string values with LIKE, following
        ' the same rule as GetDataTableLike.
        Try

            Dim lstrings_Where As New List(Of String)
            Dim sql_Select As String = "SELECT [PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible] FROM [xPriviledgeAdmin]"

            'Add Where part for those parameters present
            For Each sqlp As SqlParameter In aspParams
                If Not sqlp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlp.ParameterName)
                End If

                ' A string value such as "%Menu%" matches any value that contains Menu, while a
                ' Boolean value for PriviledgeAdminEnable still uses "=".
                If TypeOf sqlp.Value Is String Then
                    lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] LIKE " & sqlp.ParameterName)
                Else
                    lstrings_Where.Add("[" & sqlp.ParameterName.Trim("@"c) & "] = " & sqlp.ParameterName)
                End If
            Next

            'Build Sql statement
            If lstrings_Where.Count > 0 Then
                sql_Select += " WHERE " & Join(lstrings_Where.ToArray, " AND ")
            End If

            Using sqlcnnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                sqlcnnConnection.Open()

                Using sqlcmdCommand As New SqlCommand(sql_Select, sqlcnnConnection)
                    sqlcmdCommand.Parameters.AddRange(aspParams)

                    Using sqldaAdapter As New SqlDataAdapter(sqlcmdCommand)
                        Dim dsxPriviledgeAdmin As New clsDsxPriviledgeAdmin
                        ' The filled data set keeps all rows under xPriviledgeAdmin, just as the
                        ' unfiltered GetDataSet does.
                        sqldaAdapter.Fill(dsxPriviledgeAdmin, "xPriviledgeAdmin")

                        Return dsxPriviledgeAdmin
                    End Using

                End Using

                sqlcnnConnection.Close()
            End Using

        Catch ex1 As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message names the table, and the original exception is kept as InnerException
            ' for diagnosis.
            Throw New ApplicationException("clsDbxPriviledgeAdmin.GetDataSet: Error retrieving data from table ""xPriviledgeAdmin"": " + ex.Message, ex)
        End Try

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Accepts only a list of column names, each optionally followed by ASC or DESC
    ''' </summary>
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String
        ' The pattern accepts one or more comma-separated items, each a run of letters, digits or
        ' underscores, optionally in brackets and optionally followed by ASC or DESC in any case,
        ' with free spacing. "PriviledgeAdminForm, [PrivilegeID] desc" passes, but "Form; DROP",
        ' "t.Form", "LEN(Form)" and a trailing comma all fail. An empty or blank string also
        ' fails, because each item needs at least one word character. Nothing skips the test.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid Order By clause: " & strOrderBy)
        End If
        ' The string is returned unchanged, with its spacing and brackets, for the callers to
        ' append after " ORDER BY ".
        Return strOrderBy
    End Function

End Class
