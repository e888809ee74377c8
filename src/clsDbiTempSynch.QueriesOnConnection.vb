' Builds and runs SELECT queries against the iTempSynch table on a SqlConnection the caller
' supplies, and returns the rows as a single typed row, a typed DataTable or a typed DataSet.
' Every query lists the same ten columns, so each result has the same shape. The parameter-array
' overloads turn each SqlParameter's name into a WHERE condition and then add the same parameter
' objects to the command. The Sort overloads pass the caller's ORDER BY text through CheckOrderBy
' before adding it to the SQL. Each method disposes its command and adapter in nested Finally
' blocks and wraps any failure in an ApplicationException that keeps the original as
' InnerException.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTempSynch

#Region " GetDataRow() overloads "

    ''' <summary>
    ''' Looks up one row by its TempSynchID Guid and returns it cast to the typed row class, or
    ''' Nothing when no row matches. The caller owns scConnection; this method neither opens nor
    ''' closes it directly and leaves that to the adapter's Fill.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal guidTempSynchID As System.Guid _
    ) As clsDriTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataRow()
        ' 
        ' Retrieves a single record by primary key from table "iTempSynch" and returns it in a data row.
        '****************************************************************************************************************************

        Dim driReturn As clsDriTempSynch = Nothing
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter
        ' Temporary typed table that only carries the matched row out of Fill; it is disposed
        ' before the method returns.
        Dim dtiData As clsDtiTempSynch

        ' The outer Try turns every failure below, including disposal failures in the inner
        ' Finally blocks, into the single ApplicationException raised in the general Catch.
        Try

            ' This column list is repeated in every query in the file, so the typed table and data
            ' set always receive the same ten columns. A column added to one query has to be added
            ' to all of them.
            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "WHERE [TempSynchID] = @TempSynchID"

            ' The command is bound to the caller's connection and to any transaction state that
            ' connection already has; no transaction is set on the command here.
            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                ' AddWithValue infers the SQL type from the value, so a System.Guid is sent as
                ' uniqueidentifier. The name must match the @TempSynchID placeholder in strSql
                ' exactly.
                sqlCmd.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiData = New clsDtiTempSynch

                    Try

                        ' SqlDataAdapter.Fill opens the connection if it is closed and closes it
                        ' again afterwards, and leaves an already open connection open, so the
                        ' caller's connection state is the same after the call.
                        sqlDa.Fill(dtiData)
                        ' Only the first row is taken. With no match driReturn keeps its initial
                        ' Nothing. The DirectCast works because the typed table creates rows of
                        ' the typed row class.
                        If dtiData.Rows.Count > 0 Then driReturn = DirectCast(dtiData.Rows(0), clsDriTempSynch)

                    Finally
                        ' The disposals run innermost first: the table, then the adapter, then the
                        ' command. Each one runs even if Fill or an inner Dispose throws.
                        If Not dtiData Is Nothing Then dtiData.Dispose()
                    End Try

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged so that it is not wrapped in
            ' ApplicationException and callers still see the abort as such.
            Throw

        Catch ex As System.Exception

            ' Any other failure, such as a closed or broken connection or a SQL error, becomes an
            ' ApplicationException. The method name and table name go into the message, and the
            ' original exception becomes InnerException.
            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataRow: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        ' Reached only when no exception was thrown, so Nothing here always means that no row had
        ' this TempSynchID.
        Return driReturn

    End Function

#End Region

#Region " GetDataTable() overloads "

    ''' <summary>
    ''' Returns every row of iTempSynch in a new typed table. An empty table (not Nothing) comes
    ''' back when the table has no rows.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTable()
        ' 
        ' Retrieves all records from table "iTempSynch" and returns the data in a typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            ' There is no WHERE clause, so the result holds every row. On a large table all of it
            ' is loaded into memory at once.
            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    ' The typed table is created inside the Try and filled in place. If Fill
                    ' throws, the table is never returned and the failure surfaces as the wrapped
                    ' exception below.
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        ' Any exception leaves through a Throw, so a return from this point always carries a
        ' filled, non-Nothing table.
        Return dtiReturn

    End Function

    ''' <summary>
    ''' Same as the parameterless GetDataTable, but with the rows ordered by strOrderBy.
    ''' CheckOrderBy must accept strOrderBy or the call fails before any SQL is sent.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTableSort()
        ' 
        ' Retrieves all records from table "iTempSynch" and returns the data in a sorted, typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            ' CheckOrderBy runs while the string is being built, inside the outer Try. An invalid
            ' or Nothing sort string raises ArgumentException there, and the general Catch below
            ' rewraps it as ApplicationException with the ArgumentException as InnerException.
            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            ' The message names GetDataTable even though this is the Sort overload, so the method
            ' name in the message does not tell the two apart.
            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dtiReturn

    End Function

    ''' <summary>
    ''' Filters by equality on any number of columns. Each parameter's name, without its @, is used
    ''' as the column name. With no parameters the result holds every row.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTable()
        ' 
        ' Retrieves multiple records from table "iTempSynch" based on arbitrary search parameters. The parameter array values should be in the form similar to "An SqlParameter("@FirstName", "Bob")". The resulting data is returned in a typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        ' Collects one condition string per parameter, in the order the parameters were passed.
        ' The strings are later joined with AND.
        Dim lstWhere As New List(Of String)()
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            ' A ParamArray called with no extra arguments gives an empty array, and the loop does
            ' nothing. An explicit Nothing array makes For Each throw NullReferenceException,
            ' which the general Catch wraps.
            For Each spParam As SqlParameter In aspParams
                ' The @ check throws inside the outer Try. The general Catch therefore wraps this
                ' ApplicationException in another one, and the "missing leading '@'" text appears
                ' both in the outer message and in InnerException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' Example: a parameter named "@JobID" gives "[JobID] = @JobID". Trim removes @
                    ' characters from both ends of the name, so the bracketed name is the column
                    ' and the unbracketed one is the placeholder.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' With parameters @JobID and @ItemID, the SQL ends in " WHERE [JobID] = @JobID AND
            ' [ItemID] = @ItemID". An empty list adds nothing, so every row is returned.
            If lstWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                ' The caller's own SqlParameter objects are added, so their names match the
                ' placeholders built above one for one. The collection refuses a parameter that
                ' already belongs to another command's collection, and that error is then wrapped
                ' below.
                sqlCmd.Parameters.AddRange(aspParams)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dtiReturn

    End Function

    ''' <summary>
    ''' Combines the equality filter of the parameter overload with an ORDER BY from CheckOrderBy.
    ''' The conditions and the placeholders are built the same way as in GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTableSort()
        ' 
        ' Retrieves multiple records from table "iTempSynch" based on arbitrary search parameters. The parameter array values should be in the form similar to "An SqlParameter("@FirstName", "Bob")". The resulting data is returned in a sorted, typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        Dim lstWhere As New List(Of String)()
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next spParam

            If lstWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            ' ORDER BY has to be appended after the optional WHERE clause to give valid SQL. The
            ' sort text is checked only after every parameter name has passed the @ check.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlCmd.Parameters.AddRange(aspParams)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dtiReturn

    End Function

    ''' <summary>
    ''' Filters like the parameter overload of GetDataTable, but chooses the operator from the
    ''' runtime type of each parameter's Value. A value that holds a String uses LIKE, and any other
    ''' value uses equality.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTableLike()
        ' 
        ' Retrieves multiple records from table "iTempSynch" based on arbitrary search parameters. The parameter array values should 
        ' be in the form similar to "An SqlParameter("@FirstName", "Bobby")". String parameters will be used with the LIKE operator 
        ' (and can include the "%" wildcard), non-string parameters will be compared with the equality operator.
        ' The resulting data is returned in a typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        Dim lstWhere As New List(Of String)()
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' Example: @SerialNumber with the value "AB%" gives "[SerialNumber] LIKE
                    ' @SerialNumber", which matches serial numbers that start with AB. A string
                    ' without % or _ behaves like an exact match under LIKE.
                    If TypeOf spParam.Value Is String Then
                        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                            "] LIKE " & spParam.ParameterName)
                    Else
                        ' Guid, numeric and other non-string values, and also a Value of Nothing
                        ' or DBNull, fall to this branch. Example: @JobID holding a Guid gives
                        ' "[JobID] = @JobID".
                        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                            "] = " & spParam.ParameterName)
                    End If
                End If
            Next spParam

            If lstWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlCmd.Parameters.AddRange(aspParams)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dtiReturn

    End Function

    ''' <summary>
    ''' Same LIKE-or-equality filter as GetDataTableLike, with the rows ordered by the text
    ''' CheckOrderBy accepts. All conditions are joined with AND, so each parameter narrows the
    ''' result further.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTableLikeSort()
        ' 
        ' Retrieves multiple records from table "iTempSynch" based on arbitrary search parameters. The parameter array values should 
        ' be in the form similar to "An SqlParameter("@FirstName", "Bobby")". String parameters will be used with the LIKE operator 
        ' (and can include the "%" wildcard), non-string parameters will be compared with the equality operator.
        ' The resulting data is returned in a sorted, typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        Dim lstWhere As New List(Of String)()
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                            "] LIKE " & spParam.ParameterName)
                    Else
                        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                            "] = " & spParam.ParameterName)
                    End If
                End If
            Next spParam

            If lstWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            ' This follows the same WHERE-then-ORDER BY order as the other sorted overloads. An
            ' invalid strOrderBy is rejected here, after the conditions are built and before any
            ' command exists.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlCmd.Parameters.AddRange(aspParams)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dtiReturn

    End Function

    ''' <summary>
    ''' Same lookup by TempSynchID as GetDataRow, but returns the whole typed table instead of one
    ''' row. No match gives an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal guidTempSynchID As System.Guid _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTable()
        ' 
        ' Retrieves a single record by primary key from table "iTempSynch" and returns the data in a typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "WHERE [TempSynchID] = @TempSynchID"

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                ' The Guid is passed as a typed parameter and not concatenated into the SQL, so
                ' its value never changes the query text.
                sqlCmd.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dtiReturn

    End Function

    ''' <summary>
    ''' Key lookup plus ORDER BY. The filter and the sort are both applied, and strOrderBy still has
    ''' to pass CheckOrderBy whatever rows match.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal guidTempSynchID As System.Guid _
    ) As clsDtiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataTableSort()
        ' 
        ' Retrieves a single record by primary key from table "iTempSynch" and returns the data in a sorted, typed DataTable.
        '****************************************************************************************************************************

        Dim dtiReturn As clsDtiTempSynch
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            ' The trailing space after @TempSynchID keeps ORDER BY separate from the placeholder.
            ' Without it the SQL would read "@TempSynchIDORDER BY".
            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "WHERE [TempSynchID] = @TempSynchID " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlCmd.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dtiReturn = New clsDtiTempSynch
                    sqlDa.Fill(dtiReturn)

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataTable: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dtiReturn

    End Function

#End Region

#Region " GetDataSet() overloads "

    ''' <summary>
    ''' Returns every row of iTempSynch inside a new typed data set instead of a standalone table.
    ''' Failures are wrapped with the GetDataSet method name.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection _
    ) As clsDsiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataSet()
        ' 
        ' Retrieves all records from table "iTempSynch" and returns the data in a typed DataSet.
        '****************************************************************************************************************************

        Dim dsiReturn As clsDsiTempSynch
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dsiReturn = New clsDsiTempSynch
                    ' Fill puts the rows into the data set's table named "iTempSynch" and creates
                    ' that table if the data set has none. The name has to stay in step with the
                    ' typed data set's table name, or the rows end up in a separate untyped table.
                    sqlDa.Fill(dsiReturn, "iTempSynch")

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataSet: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Every row of iTempSynch in a typed data set, ordered by the checked strOrderBy. This is the
    ''' data-set counterpart of the parameterless GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection _
    ) As clsDsiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataSetSort()
        ' 
        ' Retrieves all records from table "iTempSynch" and returns the data in a sorted, typed DataSet.
        '****************************************************************************************************************************

        Dim dsiReturn As clsDsiTempSynch
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch] " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dsiReturn = New clsDsiTempSynch
                    ' The rows arrive in the order of the ORDER BY clause, and Fill adds them to
                    ' the "iTempSynch" table in that order.
                    sqlDa.Fill(dsiReturn, "iTempSynch")

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataSet: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dsiReturn

    End Function

    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataSet()
        ' 
        ' Retrieves multiple records from table "iTempSynch" based on arbitrary search parameters. The parameter array values 
        ' should be in the form similar to "An SqlParameter("@FirstName", "Bob")". The resulting data is returned in a typed 
        ' DataSet.
        '****************************************************************************************************************************

        Dim dsiReturn As clsDsiTempSynch
        Dim lstWhere As New List(Of String)()
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    ' A parameter named "@ItemID" gives "[ItemID] = @ItemID". A name that is not a
                    ' column of iTempSynch makes the query fail on the server, and the error comes
                    ' back wrapped.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next spParam

            If lstWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlCmd.Parameters.AddRange(aspParams)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dsiReturn = New clsDsiTempSynch
                    ' Filling into the named table means callers read the result through the typed
                    ' data set's iTempSynch table, even when no rows matched.
                    sqlDa.Fill(dsiReturn, "iTempSynch")

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataSet: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dsiReturn

    End Function

    ''' <summary>
    ''' Data-set form of the sorted equality filter. The WHERE conditions come from the parameter
    ''' names and the ORDER BY text from CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiTempSynch

        '****************************************************************************************************************************
        ' clsDbiTempSynch.GetDataSetSort()
        ' 
        ' Retrieves multiple records from table "iTempSynch" based on arbitrary search parameters. The parameter array values 
        ' should be in the form similar to "An SqlParameter("@FirstName", "Bob")". The resulting data is returned in a sorted, 
        ' typed DataSet.
        '****************************************************************************************************************************

        Dim dsiReturn As clsDsiTempSynch
        Dim lstWhere As New List(Of String)()
        Dim strSql As String
        Dim sqlCmd As SqlCommand
        Dim sqlDa As SqlDataAdapter

        Try

            strSql = "SELECT " & _
                "[TempSynchID], " & _
                "[TaskItemID], " & _
                "[InventoryRemoveID], " & _
                "[JobID], " & _
                "[InventoryRemoveQuantity], " & _
                "[InventoryRemoveJobNo], " & _
                "[SerialNumber], " & _
                "[ItemID], " & _
                "[InventoryID], " & _
                "[TempSynchMachine] " & _
                "FROM [iTempSynch]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. " & _
                        "Parameter: " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If
            Next spParam

            If lstWhere.Count > 0 Then _
                strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")

            ' The sort text is validated after the parameter names, so a bad @ name is reported
            ' before a bad sort string when both are wrong.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)
            sqlCmd = New SqlCommand(strSql, scConnection)

            Try

                sqlCmd.Parameters.AddRange(aspParams)
                sqlDa = New SqlDataAdapter(sqlCmd)

                Try

                    dsiReturn = New clsDsiTempSynch
                    sqlDa.Fill(dsiReturn, "iTempSynch")

                Finally
                    If Not sqlDa Is Nothing Then sqlDa.Dispose()
                End Try

            Finally
                If Not sqlCmd Is Nothing Then sqlCmd.Dispose()
            End Try

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As System.Exception

            Throw New System.ApplicationException( _
                "clsDbiTempSynch.GetDataSet: Error retrieving " & _
                "data from table ""iTempSynch"": " & _
                ex.Message, ex)

        End Try

        Return dsiReturn

    End Function

#End Region

    ' Allows only a list of plain column names, each optionally followed by ASC or DESC.
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' One sort item: optional whitespace, an identifier that starts with a letter or
        ' underscore and may sit in square brackets, then an optional ASC or DESC after at least
        ' one space. Example: "JobID DESC" and "[ItemID]" each match one item.
        Const strColumn As String = "\s*\[?[A-Za-z_][A-Za-z0-9_]*\]?(\s+(ASC|DESC))?\s*"

        ' The full pattern is one item followed by any number of comma-separated items, anchored
        ' at both ends. "JobID DESC, [ItemID] asc" passes because of IgnoreCase. An empty string,
        ' or text with characters such as ; ( ) or quotes, fails. Nothing is rejected before
        ' Regex.IsMatch is called.
        If strOrderBy Is Nothing OrElse _
            Not Regex.IsMatch(strOrderBy, "^" & strColumn & "(," & strColumn & ")*$", RegexOptions.IgnoreCase) Then
            ' Callers invoke this inside their outer Try, so this ArgumentException reaches the
            ' caller's caller as the InnerException of an ApplicationException.
            Throw New System.ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
        End If

        ' The accepted text is returned unchanged and goes into the SQL as written. The pattern
        ' only checks the form of each name, so a well-formed name that is not a column fails
        ' later, when the query runs.
        Return strOrderBy

    End Function

End Class
