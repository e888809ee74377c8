' Reads rows of the iTimeSheetAction table (TimeSheetActionID, TimeSheetActionCode,
' TimeSheetActionDescription) into typed ADO.NET containers. Methods that take only a connection
' return a data set, and methods that also take a SqlTransaction return a single row or a data
' table. Each method builds its SELECT text, wraps it in a SqlCommand bound to the caller's
' connection, and lets a SqlDataAdapter fill a new container. The caller owns the connection and
' any transaction, while the command and adapter live only for the call. Filters come either from
' one Guid key or from caller-built SqlParameters whose names double as column names, joined with
' AND; the Sort variants append the text returned by ValidateOrderBy.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiTimeSheetAction

#Region " Public Functions "

#Region " Data Set "

#Region " Get "

    ''' <summary>
    ''' Returns a data set of the rows matching every supplied parameter. String values are compared
    ''' with LIKE, so callers can put SQL wildcards such as '%' in the value, and other values are
    ''' compared with '='. Passing no parameters returns every row of the table.
    ''' </summary>
    Friend Overloads Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        Try

            '  create initial sql statement
            Dim arWhere As New System.Collections.Generic.List(Of String)
            ' Every read in this class selects the same three columns in this order, so each
            ' container is filled with the same shape.
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            ' validate parameters and build where clause
            For Each spParam As SqlParameter In aspParams
                ' The column name is derived from the parameter name by trimming '@', and the same
                ' name is reused as the placeholder in the SQL text, so the prefix is required.
                ' This ApplicationException is raised inside the Try, so the generic handler below
                ' wraps it again and callers see it as the inner exception.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: @TimeSheetActionCode with value "AB%" gives "[TimeSheetActionCode] LIKE
                ' @TimeSheetActionCode", and @TimeSheetActionID with a Guid gives
                ' "[TimeSheetActionID] = @TimeSheetActionID"; both together become "WHERE ... LIKE
                ' ... AND ... = ...". A DBNull value is not a String, so it takes '=' and, under
                ' the default ANSI_NULLS setting, matches no rows.
                If TypeOf spParam.Value Is String Then
                    ' Trim removes '@' from both ends of the name, not only the leading one.
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' add Where to SQL if specified
            If arWhere.Count > 0 Then strSql &= " WHERE " & Join(arWhere.ToArray(), " AND ")

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection)

                '  add parameters
                scCommand.Parameters.AddRange(aspParams)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetDataSetLike = New clsDsiTimeSheetAction
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. Rows land in the data set's
                    ' table named iTimeSheetAction, and the adapter adds that table if the data
                    ' set has none by that name. The caller's SqlParameter objects were attached
                    ' to this command's collection, and a parameter can belong to only one
                    ' collection, so pass new parameter objects on each call.
                    sdaAdapter.Fill(GetDataSetLike, "iTimeSheetAction")

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged rather than being reported as a data retrieval
            ' error.
            Throw
        Catch oExcept As Exception
            ' Every other failure, whether from the database, the adapter or the name check above,
            ' is wrapped in an ApplicationException whose message appends the original text and
            ' whose InnerException keeps the original.
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Uses the same LIKE-or-equals filtering as GetDataSetLike, and strOrderBy is passed through
    ''' ValidateOrderBy and appended as an ORDER BY clause. The filter parameters have no effect on
    ''' the sort.
    ''' </summary>
    Friend Overloads Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        Try

            '  create initial sql statement
            Dim arWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            ' validate parameters and build where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' add Where to SQL if specified
            If arWhere.Count > 0 Then strSql &= " WHERE " & Join(arWhere.ToArray(), " AND ")
            ' ORDER BY is appended after the optional WHERE so the clauses stay in valid SQL
            ' order. It is added even with no filter parameters, in which case the whole table
            ' comes back sorted.
            strSql &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection)

                '  add parameters
                scCommand.Parameters.AddRange(aspParams)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetDataSetLikeSort = New clsDsiTimeSheetAction
                    sdaAdapter.Fill(GetDataSetLikeSort, "iTimeSheetAction")

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Returns a data set holding the rows whose TimeSheetActionID equals the given Guid. An
    ''' unmatched Guid still returns a data set rather than Nothing, just with no rows filled.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidTimeSheetActionID As System.Guid) As clsDsiTimeSheetAction

        Try

            '  create sql statement
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID"

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection)

                '  add parameters
                scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetDataSet = New clsDsiTimeSheetAction
                    ' The Guid was added through AddWithValue, so its SQL type is inferred from
                    ' the .NET type as uniqueidentifier.
                    sdaAdapter.Fill(GetDataSet, "iTimeSheetAction")

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Performs the key lookup of GetDataSet but adds an ORDER BY built from ValidateOrderBy's
    ''' result. The sort text is concatenated into the statement, while the key stays a parameter.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidTimeSheetActionID As System.Guid) As clsDsiTimeSheetAction

        Try

            '  create sql statement
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID ORDER BY " & ValidateOrderBy(strOrderBy)

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection)

                '  add parameters
                scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetDataSetSort = New clsDsiTimeSheetAction
                    sdaAdapter.Fill(GetDataSetSort, "iTimeSheetAction")

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

#End Region

#End Region

#Region " Retrieve "

    ''' <summary>
    ''' Runs the same query and returns the same result shape as GetDataSet for one Guid; only the
    ''' method name reported in the error message differs.
    ''' </summary>
    Friend Overloads Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidTimeSheetActionID As System.Guid) As clsDsiTimeSheetAction

        Try

            '  create sql statement
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID"

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection)

                '  add parameters
                scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetRecord = New clsDsiTimeSheetAction
                    sdaAdapter.Fill(GetRecord, "iTimeSheetAction")

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetRecord: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Returns a data set of the rows matching all supplied parameters exactly. With an empty
    ''' parameter array no WHERE is added and the whole table is returned.
    ''' </summary>
    Friend Overloads Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        Try

            '  create initial sql statement
            Dim arWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            ' validate parameters and build where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every parameter becomes "column = @name" whatever its value type. A string such
                ' as "AB%" is therefore compared literally, not as a pattern, unlike in
                ' GetRecordLike.
                arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' add Where to SQL if specified
            If arWhere.Count > 0 Then strSql &= " WHERE " & Join(arWhere.ToArray(), " AND ")

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection)

                '  add parameters
                scCommand.Parameters.AddRange(aspParams)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetRecord = New clsDsiTimeSheetAction
                    sdaAdapter.Fill(GetRecord, "iTimeSheetAction")

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetRecord: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Applies the same LIKE-or-equals filtering as GetDataSetLike and returns the matches in a
    ''' data set.
    ''' </summary>
    Friend Overloads Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        Try

            '  create initial sql statement
            Dim arWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            ' validate parameters and build where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' add Where to SQL if specified
            If arWhere.Count > 0 Then strSql &= " WHERE " & Join(arWhere.ToArray(), " AND ")

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection)

                '  add parameters
                scCommand.Parameters.AddRange(aspParams)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetRecordLike = New clsDsiTimeSheetAction
                    sdaAdapter.Fill(GetRecordLike, "iTimeSheetAction")

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetRecord: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

#End Region

#Region " Data Row "

#Region " Get "

    ''' <summary>
    ''' Returns the first row the server sends back from the whole table, or Nothing when the table
    ''' is empty. With no ORDER BY, SQL Server does not guarantee which row that is. The command is
    ''' enlisted in stTransaction, which must be the pending transaction on scConnection if there is
    ''' one, because SqlClient rejects commands that are outside a connection's open transaction;
    ''' Nothing works when no transaction is open.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTimeSheetAction.clsDriTimeSheetAction

        ' Preset to Nothing so that the function returns Nothing when the fill yields no rows.
        GetDataRow = Nothing

        Try

            '  create sql statement
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    Using dtaTable As New clsDbiTimeSheetAction.clsDtiTimeSheetAction
                        sdaAdapter.Fill(dtaTable)
                        If dtaTable.Rows.Count > 0 Then
                            ' Only index 0 is kept, so any further rows are discarded. The
                            ' returned row keeps its link to dtaTable, which the Using block
                            ' disposes on exit.
                            GetDataRow = CType(dtaTable.Rows(0), clsDbiTimeSheetAction.clsDriTimeSheetAction)
                        End If
                    End Using

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row matching all parameters by exact equality, or Nothing when nothing
    ''' matches. String values are compared with '=' here, not LIKE as in GetDataRowLike.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTimeSheetAction.clsDriTimeSheetAction

        GetDataRow = Nothing

        Try

            '  create initial sql statement
            Dim arWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            ' validate parameters and build where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' With an empty parameter array no WHERE clause is added, and the method then
                ' behaves like the unfiltered overload.
                arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' add Where to SQL if specified
            If arWhere.Count > 0 Then strSql &= " WHERE " & Join(arWhere.ToArray(), " AND ")

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                '  add parameters
                scCommand.Parameters.AddRange(aspParams)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    Using dtaTable As New clsDbiTimeSheetAction.clsDtiTimeSheetAction
                        sdaAdapter.Fill(dtaTable)
                        If dtaTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtaTable.Rows(0), clsDbiTimeSheetAction.clsDriTimeSheetAction)
                        End If
                    End Using

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' In this pattern variant of GetDataRow, string values use LIKE and others use '='. When a
    ''' pattern matches several rows only one is returned, and no ORDER BY decides which one.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiTimeSheetAction.clsDriTimeSheetAction

        GetDataRowLike = Nothing

        Try

            '  create initial sql statement
            Dim arWhere As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            ' validate parameters and build where clause
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' add Where to SQL if specified
            If arWhere.Count > 0 Then strSql &= " WHERE " & Join(arWhere.ToArray(), " AND ")

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                '  add parameters
                scCommand.Parameters.AddRange(aspParams)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    Using dtaTable As New clsDbiTimeSheetAction.clsDtiTimeSheetAction
                        sdaAdapter.Fill(dtaTable)
                        If dtaTable.Rows.Count > 0 Then
                            GetDataRowLike = CType(dtaTable.Rows(0), clsDbiTimeSheetAction.clsDriTimeSheetAction)
                        End If
                    End Using

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Returns the row whose TimeSheetActionID equals the Guid, or Nothing if none matches. The
    ''' read runs inside stTransaction, so it sees changes made earlier in that same transaction
    ''' even before they are committed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTimeSheetActionID As System.Guid) As clsDbiTimeSheetAction.clsDriTimeSheetAction

        GetDataRow = Nothing

        Try

            '  create sql statement
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID"

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                '  add parameters
                scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    Using dtaTable As New clsDbiTimeSheetAction.clsDtiTimeSheetAction
                        sdaAdapter.Fill(dtaTable)
                        If dtaTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtaTable.Rows(0), clsDbiTimeSheetAction.clsDriTimeSheetAction)
                        End If
                    End Using

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

#End Region

#End Region

#Region " Data Table "

#Region " Get "

    ''' <summary>
    ''' Returns every row of the table in a new typed data table, read on the caller's connection
    ''' and transaction. An empty table yields an empty data table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTimeSheetAction.clsDtiTimeSheetAction

        Try

            '  create sql statement
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetDataTable = New clsDbiTimeSheetAction.clsDtiTimeSheetAction
                    ' Fill(DataTable) maps the result columns to the table's columns by name and
                    ' adds any columns the table lacks.
                    sdaAdapter.Fill(GetDataTable)

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

    ''' <summary>
    ''' Returns all rows sorted by the clause that ValidateOrderBy returns for strOrderBy. That call
    ''' runs while the SQL text is being built inside the Try, so anything it throws is wrapped by
    ''' the handler below like any retrieval error.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiTimeSheetAction.clsDtiTimeSheetAction

        Try

            '  create sql statement
            Dim strSql As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] ORDER BY " & ValidateOrderBy(strOrderBy)

            '  create command
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                '  create data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    '  fill data in data set
                    GetDataTableSort = New clsDbiTimeSheetAction.clsDtiTimeSheetAction
                    ' Rows are appended in the order the server returns them, so the table's row
                    ' order follows the ORDER BY.
                    sdaAdapter.Fill(GetDataTableSort)

                End Using

            End Using

        Catch oExcept As System.Threading.ThreadAbortException
            Throw
        Catch oExcept As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & oExcept.Message, oExcept)
        End Try

    End Function

#End Region

#End Region

#End Region


End Class
