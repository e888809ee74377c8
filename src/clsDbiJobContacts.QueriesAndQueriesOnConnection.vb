Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiJobContacts

    ''' <summary>Return a strongly typed DataSet containing all records in 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table, sorted by <paramref name="strOrderBy"/>, and matching the specified key.</summary>
    ''' <returns>A clsDsiJobContacts DataSet returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
        ByVal guidJobContactsID As System.Guid) _
            As clsDsiJobContacts

        Try
            ' The pattern admits only letters, digits, underscores, whitespace, square brackets,
            ' commas and periods. So "[JobContactName] DESC, [JobID]" passes, while quotes,
            ' semicolons, parentheses and dashes are refused. An empty or Nothing expression also
            ' passes but leaves ORDER BY with nothing after it, which SQL Server rejects, so
            ' callers must name at least one column.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]" & _
            " FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID" & _
             " ORDER BY " & strOrderBy
            ' Each call opens its own connection from the global connection string. The Using
            ' block closes it even when Fill throws.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the uniqueidentifier type from the Guid, so the key is
                    ' compared as a Guid, not as text.
                    scCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Assigning to the function name sets the return value. If Fill throws,
                        ' the caller gets the exception and never sees this partly filled data
                        ' set.
                        GetDataSetSort = New clsDsiJobContacts()
                        ' Fill uses this source name to place the rows. It must match the typed
                        ' data set's table name, or the rows land in a new, untyped table.
                        sdaAdapter.Fill(GetDataSetSort, "iJobContacts")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            ' An aborting thread is passed on as is rather than wrapped as a data error. This
            ' Catch must stay ahead of the general one, because Visual Basic tests Catch blocks in
            ' order.
            Throw
        Catch exp As Exception
            ' The original error is kept as InnerException. Because the sort check runs inside the
            ' Try, a refused sort expression also reaches the caller wrapped in this message.
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Return a strongly typed DataSet containing all records in 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table matching the specified key.</summary>
    ''' <returns>A clsDsiJobContacts DataSet returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetRecord(ByVal guidJobContactsID As System.Guid) _
                As clsDsiJobContacts

        Try
            ' Without an ORDER BY there is no sort expression to check here. Rows come back in
            ' whatever order the server chooses.
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]" & _
            " FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiJobContacts()
                        sdaAdapter.Fill(GetRecord, "iJobContacts")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetRecord: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Return a strongly typed DataSet containing all records in 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table matching the parameter values specified. The columns' values in the
    ''' DataSet are NOT updatable and cannot be used with the 
    ''' clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDsiJobContacts DataSet returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) _
                As clsDsiJobContacts

        Try
            Dim strFields As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' After the "@" only word characters, "@", "#" and "$" are accepted, because the
                ' name is pasted into the SQL text as a bracketed column name as well as a
                ' parameter.
                If Not Regex.IsMatch(spParam.ParameterName, "^@[\w@#$]+$") Then _
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                ' The parameter name doubles as the column name: "@JobID" becomes "[JobID] =
                ' @JobID". Trim strips every leading and trailing "@", so "@@JobID@" also maps to
                ' [JobID]. A name that is not a column fails on the server. Each column can be
                ' filtered only once per call, because its parameter name is fixed by the column.
                strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters there is no WHERE clause and every row in the table is returned.
            ' The conditions are joined with AND, so a row must match every parameter given.
            If strFields.Count > 0 Then
                strSQL &= " WHERE " & Join(strFields.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The values travel as parameters and are not pasted into the SQL text. A
                    ' SqlParameter can belong to only one command's collection at a time, so pass
                    ' new parameter objects on each call. A DBNull.Value compared with "=" matches
                    ' no rows, since NULL never equals NULL under SQL Server's default ANSI_NULLS
                    ' setting.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiJobContacts()
                        sdaAdapter.Fill(GetRecord, "iJobContacts")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetRecord: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Return a strongly typed DataSet containing all records in 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table matching the parameter values specified, using LIKE instead of = for
    ''' String columns. The columns' values in the
    ''' DataSet are NOT updatable and cannot be used with the 
    ''' clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDsiJobContacts DataSet returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) _
                As clsDsiJobContacts

        Try
            Dim strFields As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not Regex.IsMatch(spParam.ParameterName, "^@[\w@#$]+$") Then _
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                ' The choice rests on the runtime type of Value, not on the parameter's SqlDbType.
                ' No wildcards are added here: the caller puts "%" or "_" into the value, e.g.
                ' "Sm%" for names starting with Sm. Without wildcards LIKE acts much like
                ' equality.
                If TypeOf (spParam.Value) Is String Then
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strFields.Count > 0 Then
                strSQL &= " WHERE " & Join(strFields.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsiJobContacts()
                        sdaAdapter.Fill(GetRecordLike, "iJobContacts")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetRecord: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Return a clsDriJobContacts object
    ''' containing the first row in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table. The values in this data row are updatable,
    ''' and can be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDriJobContacts object returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) _
                                   As clsDbiJobContacts.clsDriJobContacts

        ' Stays Nothing when the query returns no rows, so callers must test the result for
        ' Nothing before use.
        Dim return_driDRI As clsDbiJobContacts.clsDriJobContacts = Nothing

        Try
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]" & _
            " FROM [iJobContacts]"

            ' The caller owns this connection and it is never disposed here. Fill opens a closed
            ' connection and closes it again afterwards, and leaves an open one open, so either
            ' state works.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                        sdaAdapter.Fill(dtTable)
                        ' The whole table is read but only the first row is kept. With no ORDER
                        ' BY, which row comes first is up to the server and may differ between
                        ' calls.
                        If dtTable.Rows.Count > 0 Then return_driDRI = CType(dtTable.Rows(0), clsDbiJobContacts.clsDriJobContacts)
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

        Return return_driDRI

    End Function

    ''' <summary>Return a clsDriJobContacts object
    ''' containing the first row in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table matching the parameter values specified. 
    ''' The values in this data row are updatable, and can be 
    ''' used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDriJobContacts object returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) _
                       As clsDbiJobContacts.clsDriJobContacts

        Dim return_driDRI As clsDbiJobContacts.clsDriJobContacts = Nothing

        Try
            Dim strFields As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Same naming rule as in GetRecord: the name without its "@" signs is the column
                ' compared.
                If Not Regex.IsMatch(spParam.ParameterName, "^@[\w@#$]+$") Then _
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strFields.Count > 0 Then
                strSQL &= " WHERE " & Join(strFields.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                        sdaAdapter.Fill(dtTable)
                        ' Several rows may match the filters; only the first is returned, and
                        ' without ORDER BY which one that is is not fixed.
                        If dtTable.Rows.Count > 0 Then return_driDRI = CType(dtTable.Rows(0), clsDbiJobContacts.clsDriJobContacts)
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

        Return return_driDRI

    End Function

    ''' <summary>Return a clsDriJobContacts object
    ''' containing the first row in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table matching the parameter values specified, using LIKE instead of = for
    ''' String columns. The values in this data row are updatable,
    ''' and can be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDriJobContacts object returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) _
                       As clsDbiJobContacts.clsDriJobContacts

        Dim return_driDRI As clsDbiJobContacts.clsDriJobContacts = Nothing

        Try
            Dim strFields As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not Regex.IsMatch(spParam.ParameterName, "^@[\w@#$]+$") Then _
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                ' As in GetRecordLike, String values use LIKE with caller-supplied wildcards. Any
                ' other value, DBNull included, is compared with "=".
                If TypeOf (spParam.Value) Is String Then
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strFields.Count > 0 Then
                strSQL &= " WHERE " & Join(strFields.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Parameters added here stay tied to this command's collection, so the same
                ' objects cannot be passed to a second call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then return_driDRI = CType(dtTable.Rows(0), clsDbiJobContacts.clsDriJobContacts)
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

        Return return_driDRI

    End Function

    ''' <summary>Return a clsDriJobContacts object
    ''' containing the row in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> 
    ''' table matching the specified key.
    ''' The values in this data row are updatable, 
    ''' and can be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDriJobContacts object returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal guidJobContactsID As System.Guid) _
        As clsDbiJobContacts.clsDriJobContacts

        Dim return_driDRI As clsDbiJobContacts.clsDriJobContacts = Nothing

        Try
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]" & _
            " FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                        sdaAdapter.Fill(dtTable)
                        ' Returns Nothing when no row has this key. If more than one did, only the
                        ' first would be kept.
                        If dtTable.Rows.Count > 0 Then return_driDRI = CType(dtTable.Rows(0), clsDbiJobContacts.clsDriJobContacts)
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataRow: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

        Return return_driDRI

    End Function

    ''' <summary>Return a strongly typed DataTable containing the all rows
    ''' in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> table. The 
    ''' values in this data row are not updatable, and CANNOT 
    ''' be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDtiJobContacts DataTable returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) _
                                   As clsDbiJobContacts.clsDtiJobContacts

        Try
            Dim strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]" & _
            " FROM [iJobContacts]"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Not in a Using block because the table is handed back. The caller owns and
                    ' disposes it.
                    Dim dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Return a strongly typed DataTable containing the all rows
    ''' in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> table,
    ''' sorted by the specified order string. The values in this data 
    ''' row are not updatable, and CANNOT 
    ''' be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDtiJobContacts DataTable returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                     ByVal scConnection As SqlConnection) _
                       As clsDbiJobContacts.clsDtiJobContacts

        Try
            ' Same sort rule as GetDataSetSort: Nothing or an empty string passes the pattern but
            ' yields an ORDER BY with no columns, which the server rejects.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            Dim strSQL = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]" & _
            " FROM [iJobContacts]" & _
            " ORDER BY " & strOrderBy

            ' The connection is left in the state it was passed in, open or closed.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function


    ''' <summary>Return a strongly typed DataTable containing rows 
    ''' in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> table,
    ''' matching the parameter values specified. The values in 
    ''' this data row are not updatable, and CANNOT 
    ''' be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDtiJobContacts DataTable returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                 ByVal ParamArray aspParams() As SqlParameter) _
                    As clsDbiJobContacts.clsDtiJobContacts

        Try
            Dim strFields As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not Regex.IsMatch(spParam.ParameterName, "^@[\w@#$]+$") Then _
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                ' The parameter name becomes the bracketed column name, so "@JobContactName"
                ' filters [JobContactName].
                strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strFields.Count > 0 Then
                strSQL &= " WHERE " & Join(strFields.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' With no parameters the table comes back whole. A DBNull value with "=" matches
                ' no rows.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Return a strongly typed DataTable containing rows
    ''' in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> table,
    ''' matching the parameter values specified, and sorted by the specified
    ''' order string. The values in this data row are not updatable, and CANNOT 
    ''' be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDtiJobContacts DataTable returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                   ByVal scConnection As SqlConnection, _
                   ByVal ParamArray aspParams() As SqlParameter) _
                  As clsDbiJobContacts.clsDtiJobContacts

        Try
            Dim strFields As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not Regex.IsMatch(spParam.ParameterName, "^@[\w@#$]+$") Then _
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strFields.Count > 0 Then
                strSQL &= " WHERE " & Join(strFields.ToArray(), " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended only after every filter is
            ' built. The parameters are checked first, so a bad parameter name is reported before
            ' a bad sort expression.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Return a strongly typed DataTable containing rows 
    ''' in the 
    ''' <b><i><font color="teal">iJobContacts</font></i></b> table,
    ''' matching the parameter values specified, using LIKE instead of = for
    ''' String fields. The values in 
    ''' this data row are not updatable, and CANNOT 
    ''' be used with the clsDbiJobContacts.Update() method.</summary>
    ''' <returns>A clsDtiJobContacts DataTable returned from the database.</returns>
    ''' <exception cref="ApplicationException"></exception>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                 ByVal ParamArray aspParams() As SqlParameter) _
                    As clsDbiJobContacts.clsDtiJobContacts

        Try
            Dim strFields As New List(Of String)
            Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not Regex.IsMatch(spParam.ParameterName, "^@[\w@#$]+$") Then _
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                ' The LIKE-or-equals choice follows the runtime type of Value, as in
                ' GetRecordLike.
                If TypeOf (spParam.Value) Is String Then
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strFields.Count > 0 Then
                strSQL &= " WHERE " & Join(strFields.ToArray(), " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Fresh SqlParameter objects are needed on each call, because these stay attached
                ' to this command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDbiJobContacts.clsDtiJobContacts()
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New _
                 ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exp.Message, exp)
        End Try

    End Function


End Class ' clsDbiJobContacts
