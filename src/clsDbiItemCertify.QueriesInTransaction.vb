' Reads rows of the iItemCertify table through a SqlConnection and SqlTransaction supplied by the
' caller, so each read runs inside whatever transaction the caller passes. Each method builds the
' same seven-column SELECT and may add a WHERE clause, either derived from SqlParameter names or
' from an ItemCertifyID Guid. It may also append an ORDER BY string that EnsureSafeOrderBy checks
' first, then fills a typed DataTable, a DataSet or a single DataRow through a SqlDataAdapter. The
' class keeps no state between calls, and the caller owns the connection and the transaction. Any
' failure except ThreadAbortException is rethrown as an ApplicationException that carries the
' method name, the driver message and the original exception.
Option Compare Binary
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Imports System.Collections.Generic

#Region " Custom Business Logic Here (insert code below this line) "



#End Region 'Custom Business Logic Here (insert code above this line)

Partial Friend NotInheritable Class clsDbiItemCertify

    '****************************************** Get Routines ******************************************
#Region " clsDriItemCertify GetDataRow() "

    'Gets a Single DataRow from the Database Table: iItemCertify
    Friend Shared Function GetDataRow _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) _
     As clsDriItemCertify
        ' Stays Nothing when the query returns no rows, so callers must test for Nothing rather
        ' than expect an exception when nothing is found.
        Dim driReturn As clsDriItemCertify = Nothing

        Try
            'Define Sql
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            ' The transaction is attached to the command because SqlClient refuses to run a
            ' command on a connection that has a pending local transaction unless the command
            ' carries that transaction.
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    ' With no WHERE clause the whole table is loaded even though only one row is
                    ' kept, and because the SELECT has no ORDER BY, which row comes first is not
                    ' fixed.
                    Using dtiItemCertify As New clsDtiItemCertify
                        sdaAdapter.Fill(dtiItemCertify)

                        'Only the first DataRow is returned
                        If dtiItemCertify.Rows.Count > 0 Then
                            ' The cast relies on the typed table creating its rows as
                            ' clsDriItemCertify; filling a plain DataTable here would make CType
                            ' fail.
                            driReturn = CType(dtiItemCertify.Rows(0), clsDriItemCertify)
                        End If
                    End Using
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as it is, so an abort is not hidden inside an
            ' ApplicationException.
            Throw
        Catch excAs As Exception
            ' The inner exception is kept, so the SqlException or other original error stays
            ' reachable through InnerException.
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataRow
        Return driReturn
    End Function    'GetDataRow()

    'Gets a Single DataRow from the Database Table: iItemCertify
    Friend Shared Function GetDataRow _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) _
     As clsDriItemCertify
        ' Returns the first row matching every parameter, or Nothing when none match.
        Dim driReturn As clsDriItemCertify = Nothing

        Try
            'Build the WHERE clause
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            ' Each parameter name doubles as the column name: '@ItemNo' becomes [ItemNo] =
            ' @ItemNo, and the pair @ItemNo and @ContactID becomes [ItemNo] = @ItemNo AND
            ' [ContactID] = @ContactID.
            For Each sprParam As SqlParameter In aspParams
                ' A name without a leading '@' would not match a SQL placeholder, so it is
                ' rejected before any SQL runs; the Catch below wraps this throw again.
                If Not sprParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so the text left over must be an
                ' existing column of iItemCertify or the server rejects the query.
                lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
            Next sprParam
            ' With an empty ParamArray no WHERE is added and every row is read, and the first row
            ' the server yields is returned.
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Define Sql
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are added here; SqlClient lets a parameter
                ' sit in only one collection at a time, so pass new instances on each call.
                sqlComm.Parameters.AddRange(aspParams)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    Using dtiItemCertify As New clsDtiItemCertify
                        sdaAdapter.Fill(dtiItemCertify)

                        'Only the first DataRow is returned
                        If dtiItemCertify.Rows.Count > 0 Then
                            driReturn = CType(dtiItemCertify.Rows(0), clsDriItemCertify)
                        End If
                    End Using
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            ' Wraps both database errors and the missing-'@' ApplicationException thrown above, so
            ' callers always receive an ApplicationException with the original error as
            ' InnerException.
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataRow
        Return driReturn
    End Function    'GetDataRow()

    'Gets a Single DataRow from the Database Table: iItemCertify using LIKE with strings
    Friend Shared Function GetDataRowLike _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) _
     As clsDriItemCertify
        ' Returns Nothing when no row matches; when several rows match, the first one returned by
        ' the server is kept, in no guaranteed order.
        Dim driReturn As clsDriItemCertify = Nothing

        Try
            'Build the WHERE clause
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            For Each sprParam As SqlParameter In aspParams
                If Not sprParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                End If
                ' TypeOf Nothing Is String is False and DBNull.Value is not a String, so a null
                ' value takes the '=' branch, and under SQL Server's default ANSI_NULLS setting '=
                ' NULL' matches no row.
                If TypeOf sprParam.Value Is String Then
                    ' String values act as patterns: 'AB%' for @ItemCertifySerial matches every
                    ' serial that starts with AB, and '_' matches any single character, so a
                    ' literal % or _ in the value must be escaped by the caller.
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
                Else
                    ' Guids, dates, numbers and other non-string values keep exact equality, so
                    ' mixed parameters combine, for example, as [ItemCertifySerial] LIKE
                    ' @ItemCertifySerial AND [ContactID] = @ContactID.
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                End If
            Next sprParam
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Define Sql
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlComm.Parameters.AddRange(aspParams)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    Using dtiItemCertify As New clsDtiItemCertify
                        sdaAdapter.Fill(dtiItemCertify)

                        'Only the first DataRow is returned
                        If dtiItemCertify.Rows.Count > 0 Then
                            driReturn = CType(dtiItemCertify.Rows(0), clsDriItemCertify)
                        End If
                    End Using
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataRow
        Return driReturn
    End Function    'GetDataRowLike()

    'Gets a Single DataRow from the Database Table: iItemCertify
    Friend Shared Function GetDataRow _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidItemCertifyID As Guid) _
     As clsDriItemCertify
        ' Looks up a row by ItemCertifyID; Nothing means no row has that Guid.
        Dim driReturn As clsDriItemCertify = Nothing

        Try
            'Define Sql
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID"
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers the UniqueIdentifier type from the Guid, so the value is
                ' compared as a Guid rather than as text; Guid.Empty is sent as an ordinary value,
                ' not as NULL.
                sqlComm.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    Using dtiItemCertify As New clsDtiItemCertify
                        sdaAdapter.Fill(dtiItemCertify)

                        'Only the first DataRow is returned
                        If dtiItemCertify.Rows.Count > 0 Then
                            driReturn = CType(dtiItemCertify.Rows(0), clsDriItemCertify)
                        End If
                    End Using
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataRow
        Return driReturn
    End Function    'GetDataRow()

#End Region ' clsDriItemCertify GetDataRow() 
#Region " clsDtiItemCertify GetDataTable() "

    'Gets a DataTable from the Database Table: iItemCertify
    Friend Shared Function GetDataTable _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) _
     As clsDtiItemCertify
        ' Assigned only inside the Try; each failure path throws, so the Return below is reached
        ' only after a successful Fill.
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Define Sql
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    ' When iItemCertify has no rows, the result is an empty table rather than
                    ' Nothing.
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTable()

    'Gets a DataTable from the Database Table: iItemCertify
    Friend Shared Function GetDataTableSort _
     (ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) _
     As clsDtiItemCertify
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Define Sql
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] ORDER BY " & EnsureSafeOrderBy(strOrderBy)
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTableSort()

    'Gets a DataTable from the Database Table: iItemCertify
    Friend Shared Function GetDataTable _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) _
     As clsDtiItemCertify
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Build the WHERE clause
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            ' Follows the same name-to-column rule as the parameter overload of GetDataRow, but
            ' returns every matching row instead of the first.
            For Each sprParam As SqlParameter In aspParams
                If Not sprParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                End If
                lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
            Next sprParam
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Define Sql
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlComm.Parameters.AddRange(aspParams)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    ' An empty ParamArray produces no WHERE clause, so the table comes back with
                    ' every row.
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTable()

    'Gets a DataTable from the Database Table: iItemCertify
    Friend Shared Function GetDataTableSort _
     (ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) _
     As clsDtiItemCertify
        ' Combines the equality filter of the parameter overload of GetDataTable with the
        ' validated sort of GetDataTableSort.
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Build the WHERE clause
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            For Each sprParam As SqlParameter In aspParams
                If Not sprParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                End If
                lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
            Next sprParam
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' ORDER BY is appended after WHERE, following SQL clause order; the parameters fill
            ' only the WHERE placeholders and play no part in the sorting.
            strSql &= " ORDER BY " & EnsureSafeOrderBy(strOrderBy)

            'Define Sql
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlComm.Parameters.AddRange(aspParams)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTableSort()

    'Gets a DataTable from the Database Table: iItemCertify using LIKE with strings
    Friend Shared Function GetDataTableLike _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) _
     As clsDtiItemCertify
        ' Returns every row matching all conditions, or an empty table when none match.
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Build the WHERE clause
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            For Each sprParam As SqlParameter In aspParams
                If Not sprParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                End If
                ' Uses the same LIKE-for-strings rule as GetDataRowLike, so a string value with no
                ' wildcard behaves much like equality.
                If TypeOf sprParam.Value Is String Then
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
                Else
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                End If
            Next sprParam
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Define Sql
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlComm.Parameters.AddRange(aspParams)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTableLike()

    'Gets a DataTable from the Database Table: iItemCertify using LIKE with strings
    Friend Shared Function GetDataTableLikeSort _
     (ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) _
     As clsDtiItemCertify
        ' Combines the LIKE filter of GetDataTableLike with the validated sort used by the other
        ' Sort methods.
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Build the WHERE clause
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            For Each sprParam As SqlParameter In aspParams
                If Not sprParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                End If
                If TypeOf sprParam.Value Is String Then
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
                Else
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                End If
            Next sprParam
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' Sorting applies after the LIKE filtering; for example, 'ItemCertifyDate DESC' lists
            ' the matching rows in descending ItemCertifyDate order.
            strSql &= " ORDER BY " & EnsureSafeOrderBy(strOrderBy)

            'Define Sql
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlComm.Parameters.AddRange(aspParams)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTableLikeSort()

    'Gets a DataTable from the Database Table: iItemCertify
    Friend Shared Function GetDataTable _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidItemCertifyID As Guid) _
     As clsDtiItemCertify
        ' Unlike the single-row lookup by Guid, this returns a table that is empty when no row has
        ' the Guid and holds every row that does.
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Define Sql
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID"
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The Guid is passed as a typed parameter, in the same way as the GetDataRow
                ' lookup by ID.
                sqlComm.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTable()

    'Gets a DataTable from the Database Table: iItemCertify
    Friend Shared Function GetDataTableSort _
     (ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidItemCertifyID As Guid) _
     As clsDtiItemCertify
        Dim dtiReturn As clsDtiItemCertify

        Try
            'Define Sql
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID ORDER BY " & EnsureSafeOrderBy(strOrderBy)
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlComm.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)

                'Get the DataTable
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dtiReturn = New clsDtiItemCertify
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataTable
        Return dtiReturn
    End Function    'GetDataTableSort()

#End Region ' clsDtiItemCertify GetDataTable() 
#Region " clsDsiItemCertify GetDataSet() "

    'Gets a DataSet (one table) from the Database Table: iItemCertify
    Friend Shared Function GetDataSet _
     (ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) _
     As clsDsiItemCertify
        ' Loads the whole table, unfiltered and unsorted, into the typed DataSet.
        Dim dsiReturn As clsDsiItemCertify

        Try
            'Define Sql
            Dim strSql As String = "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus] FROM [iItemCertify]"
            Using sqlComm As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                'Get the DataSet
                Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlComm)
                    dsiReturn = New clsDsiItemCertify
                    ' The second argument names the target table: rows go into the DataSet's table
                    ' called iItemCertify if it defines one, and otherwise Fill creates a table
                    ' with that name.
                    sdaAdapter.Fill(dsiReturn, "iItemCertify")
                End Using
            End Using
        Catch excAs As Threading.ThreadAbortException
            Throw
        Catch excAs As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & excAs.Message, excAs)
        End Try

        'Return DataSet
        Return dsiReturn
    End Function    'GetDataSet()

#End Region ' clsDsiItemCertify GetDataSet() 

    'Allows only a plain column list (names, brackets, commas, periods, spaces) in an ORDER BY clause
    Private Shared Function EnsureSafeOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is returned unchanged, and an empty string passes the loop, so neither one is
        ' rejected here.
        If strOrderBy Is Nothing Then Return strOrderBy
        For Each chrValue As Char In strOrderBy
            ' Permits letters and digits (any Unicode letter counts), whitespace, brackets,
            ' underscore, comma and period, so 'ItemNo DESC, [ItemCertifyDate]' passes while
            ' quotes, semicolons, hyphens, parentheses and '@' are refused.
            If Not (Char.IsLetterOrDigit(chrValue) OrElse Char.IsWhiteSpace(chrValue) OrElse "[]_,.".IndexOf(chrValue) >= 0) Then
                ' This throw happens inside the calling Get method's Try, so it is wrapped again
                ' there, and the outer message also contains the refused order string.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next chrValue
        ' Returns the input with no quoting or rewriting, so the text must already be a valid
        ' T-SQL ORDER BY column list.
        Return strOrderBy
    End Function    'EnsureSafeOrderBy()

End Class   'clsDbiItemCertify
