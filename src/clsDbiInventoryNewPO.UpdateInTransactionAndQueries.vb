Option Explicit On

Partial Class clsDbiInventoryNewPO

    ''' <summary>
    ''' Sets the given columns on the one record whose ID matches. It runs on the caller's
    ''' connection and transaction, so the connection must already be open and the caller decides
    ''' when to commit or roll back. This method never opens or closes the connection.
    ''' </summary>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal stTransaction As SqlClient.SqlTransaction, _
                ByVal lngInventoryNewPOID As Long, _
                ByVal ParamArray aspParams As SqlClient.SqlParameter())
    Try
        'create collection for the columns
        Dim lstColumns As New List(Of String)

        'add each column to the comma-delimited list of columns
        For Each spParam As SqlClient.SqlParameter In aspParams
            'make sure the parameter starts with @
            If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

            'add to the column list
            lstColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        Next

        'combine parameter data into comma-delimited list with leading "@" on parameter name
        Dim strSQL As String
        ' Each parameter name is the column name with a leading "@". For example,
        ' "@InventoryNewPONo" becomes "[InventoryNewPONo] = @InventoryNewPONo". With no parameters
        ' the SET list is empty and the statement fails on the server, which surfaces as the
        ' wrapped ApplicationException below.
        strSQL = "UPDATE [iInventoryNewPO] " & _
                 "SET " & String.Join(", ", lstColumns.ToArray()) & " " & _
                 "WHERE [InventoryNewPOID] = @InventoryNewPOID"

        'run the command
        Using cmdToExecute As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
            'add the record ID as a parameter
            cmdToExecute.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID

            'add passed parameters
            cmdToExecute.Parameters.AddRange(aspParams)

            'run the command
            cmdToExecute.ExecuteNonQuery()
        End Using

    Catch exThreadAbort As Threading.ThreadAbortException
        ' A thread abort is rethrown as it is, not wrapped. The runtime raises it again at the end
        ' of any catch block anyway, and wrapping it would hide its type.
        Throw
    Catch ex As Exception
        ' Any other error is wrapped with the method and table name. The original is kept as
        ' InnerException.
        Throw New ApplicationException("clsDbiInventoryNewPO.Update: Error updating record in table ""iInventoryNewPO"": " & ex.Message, ex)
    End Try
    End Sub


    ''' <summary>
    ''' Reads the whole table and returns its first row, or Nothing when the table is empty. There
    ''' is no WHERE or ORDER BY, so which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriInventoryNewPO
        Dim recReturn As clsDriInventoryNewPO = Nothing

        Try
            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] FROM [iInventoryNewPO]"

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened here, and the Using block closes and disposes it even
                ' when Fill throws.
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        Using dtTable As New clsDtiInventoryNewPO
                            'fill the data table
                            dbAdapter.Fill(dtTable)

                            'if the table contains data, get the first item from it
                            If dtTable.Rows.Count > 0 Then _
                                    recReturn = dtTable.Rows(0)
                        End Using
                    End Using
                End Using

                ' This runs only on success. On an error, End Using closes the connection instead.
                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        ' Nothing here means no row was found. Errors are thrown instead of returned.
        Return recReturn
    End Function

    ''' <summary>
    ''' Returns the first row whose columns equal every given parameter, joined with AND, or Nothing
    ''' if none matches. With no parameters this reads the whole table, like the overload without
    ''' arguments.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryNewPO
        Dim recReturn As clsDriInventoryNewPO = Nothing

        Try
            'create collection for the WHERE clause parameters
            Dim lstParams As New List(Of String)

            'loop through each passed parameter
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure the parameter starts with @
                If Not spParam.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'add the parameter to the parameter collection
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'define the SQL command
            Dim strSQL As String
            ' Parameter names become the bracketed column names, so each name must be "@" plus an
            ' exact column name. Trim removes "@" from both ends of the name.
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO]"

            'if there are any parameters to filter on, add them now
            If lstParams.Count > 0 Then _
                    strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                ' A SqlParameter can belong to only one parameter collection, so each call needs
                ' its own parameter objects.
                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    'add the parameters into the command's parameter collection
                    dbComm.Parameters.AddRange(aspParams)

                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        Using dtTable As New clsDtiInventoryNewPO
                            'fill the data table
                            dbAdapter.Fill(dtTable)

                            'if the table contains data, get the first item from it
                            If dtTable.Rows.Count > 0 Then _
                                    recReturn = dtTable.Rows(0)
                        End Using
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        Return recReturn
    End Function

    ''' <summary>
    ''' Works like GetDataRow with parameters, but string values are matched with LIKE. The result
    ''' is still only the first matching row, in no set order.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryNewPO
        Dim recReturn As clsDriInventoryNewPO = Nothing

        Try
            'create collection for the WHERE clause parameters
            Dim lstParams As New List(Of String)

            'loop through each passed parameter
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure the parameter starts with @
                If Not spParam.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'add the parameter to the parameter collection
                If TypeOf spParam.Value Is String Then
                    ' Only String values are compared with LIKE, so the caller supplies any % or _
                    ' wildcards in the value itself. A string with no wildcards matches like
                    ' equality under the column's collation.
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including DBNull, use "=". A column that holds NULL never
                    ' matches "= NULL", so such a filter returns no rows.
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO]"

            'if there are any parameters to filter on, add them now
            If lstParams.Count > 0 Then _
                    strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    'add the parameters into the command's parameter collection
                    dbComm.Parameters.AddRange(aspParams)

                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        Using dtTable As New clsDtiInventoryNewPO
                            'fill the data table
                            dbAdapter.Fill(dtTable)

                            'if the table contains data, get the first item from it
                            If dtTable.Rows.Count > 0 Then _
                                    recReturn = dtTable.Rows(0)
                        End Using
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        Return recReturn
    End Function

    ''' <summary>
    ''' Reads a single record by its ID. If the ID does not exist, it returns Nothing and does not
    ''' throw.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngInventoryNewPOID As Long) As clsDriInventoryNewPO
        Dim recReturn As clsDriInventoryNewPO = Nothing

        Try
            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO] " & _
                     "WHERE [InventoryNewPOID] = @InventoryNewPOID"

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    ' The Long value makes the parameter a bigint, the same type that Update uses
                    ' for this ID.
                    dbComm.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        Using dtTable As New clsDtiInventoryNewPO
                            'fill the data table
                            dbAdapter.Fill(dtTable)

                            'if the table contains data, get the first item from it
                            If dtTable.Rows.Count > 0 Then _
                                    recReturn = dtTable.Rows(0)
                        End Using
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        Return recReturn
    End Function

    ''' <summary>
    ''' Returns every row in the table. An empty table gives an empty table object, not Nothing. The
    ''' caller owns the returned table and disposes it.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiInventoryNewPO
        Dim dtTable As clsDtiInventoryNewPO

        Try
            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] FROM [iInventoryNewPO]"

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        ' The table is created inside the Using blocks and is not disposed there,
                        ' because it outlives the connection and is returned.
                        dtTable = New clsDtiInventoryNewPO

                        'fill the data table
                        dbAdapter.Fill(dtTable)
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        'return the table
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns every row sorted by strOrderBy, which BuildOrderBy checks. Bad sort text throws
    ''' before the connection is opened.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryNewPO
        Dim dtTable As clsDtiInventoryNewPO

        Try
            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO] " & _
                     "ORDER BY " & BuildOrderBy(strOrderBy)

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        dtTable = New clsDtiInventoryNewPO

                        'fill the data table
                        dbAdapter.Fill(dtTable)
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        'return the table
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns all rows where each given column equals its parameter value, joined with AND. With
    ''' no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewPO
        Dim dtTable As clsDtiInventoryNewPO

        Try
            'create collection for the WHERE clause parameters
            Dim lstParams As New List(Of String)

            'loop through each passed parameter
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure the parameter starts with @
                If Not spParam.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'add the parameter to the parameter collection
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO]"

            'if there are any parameters to filter on, add them now
            If lstParams.Count > 0 Then _
                    strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    'add the parameters into the command's parameter collection
                    dbComm.Parameters.AddRange(aspParams)

                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        dtTable = New clsDtiInventoryNewPO

                        'fill the data table
                        dbAdapter.Fill(dtTable)
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        'return the table
        Return dtTable
    End Function

    ''' <summary>
    ''' Combines the exact-match filter with a checked ORDER BY. ORDER BY has to come after WHERE,
    ''' so it is appended last.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewPO
        Dim dtTable As clsDtiInventoryNewPO

        Try
            'create collection for the WHERE clause parameters
            Dim lstParams As New List(Of String)

            'loop through each passed parameter
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure the parameter starts with @
                If Not spParam.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'add the parameter to the parameter collection
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO]"

            'if there are any parameters to filter on, add them now
            If lstParams.Count > 0 Then _
                    strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")

            'tack the order by on the end
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    'add the parameters into the command's parameter collection
                    dbComm.Parameters.AddRange(aspParams)

                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        dtTable = New clsDtiInventoryNewPO

                        'fill the data table
                        dbAdapter.Fill(dtTable)
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        'return the table
        Return dtTable
    End Function

    ''' <summary>
    ''' Returns all rows that match the filter, using LIKE for string values and "=" for all others,
    ''' with no set order.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewPO
        Dim dtTable As clsDtiInventoryNewPO

        Try
            'create collection for the WHERE clause parameters
            Dim lstParams As New List(Of String)

            'loop through each passed parameter
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure the parameter starts with @
                If Not spParam.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'add the parameter to the parameter collection
                If TypeOf spParam.Value Is String Then
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO]"

            'if there are any parameters to filter on, add them now
            If lstParams.Count > 0 Then _
                    strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    'add the parameters into the command's parameter collection
                    dbComm.Parameters.AddRange(aspParams)

                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        dtTable = New clsDtiInventoryNewPO

                        'fill the data table
                        dbAdapter.Fill(dtTable)
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        'return the table
        Return dtTable
    End Function

    ''' <summary>
    ''' Combines the LIKE filter with a checked ORDER BY that is appended after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewPO
        Dim dtTable As clsDtiInventoryNewPO

        Try
            'create collection for the WHERE clause parameters
            Dim lstParams As New List(Of String)

            'loop through each passed parameter
            For Each spParam As SqlClient.SqlParameter In aspParams
                'make sure the parameter starts with @
                If Not spParam.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'add the parameter to the parameter collection
                If TypeOf spParam.Value Is String Then
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'define the SQL command
            Dim strSQL As String
            strSQL = "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo] " & _
                     "FROM [iInventoryNewPO]"

            'if there are any parameters to filter on, add them now
            If lstParams.Count > 0 Then _
                    strSQL &= " WHERE " & Join(lstParams.ToArray(), " AND ")

            'tack the order by on the end
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            'loop through the command and connection (these will be disposed automatically when they go out of scope)
            Using dbConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                dbConn.Open()

                Using dbComm As New SqlClient.SqlCommand(strSQL, dbConn)
                    'add the parameters into the command's parameter collection
                    dbComm.Parameters.AddRange(aspParams)

                    Using dbAdapter As New SqlClient.SqlDataAdapter(dbComm)
                        dtTable = New clsDtiInventoryNewPO

                        'fill the data table
                        dbAdapter.Fill(dtTable)
                    End Using
                End Using

                dbConn.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        'return the table
        Return dtTable
    End Function

    ''' <summary>
    ''' These are the only columns accepted for sorting. The list mirrors the SELECT column lists in
    ''' this class and has to change with them.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = { _
                "InventoryNewPOID", "InventoryNewPODate", "InventoryNewPOUserName", "InventoryNewPONo", _
                "InventoryNewPODatePlaced", "InventoryNewPODateRequired", "InventoryNewPOShipTo"}

    ''' <summary>
    ''' Turns a caller's sort text into an ORDER BY list that uses only the names in
    ''' astrSortColumns, so the caller's own text never reaches the SQL. For example,
    ''' "[inventorynewpono] desc, InventoryNewPODate" gives "[InventoryNewPONo] DESC,
    ''' [InventoryNewPODate]".
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim lstTerms As New List(Of String)

        ' Nothing and "" each split into one empty term, which has no parts and throws below. So
        ' the Sort methods always need at least one column, and a trailing or doubled comma also
        ' throws.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Each term may be a column name alone or a column name and a direction. Any run of
            ' spaces, tabs or line breaks separates the two.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            'remove optional brackets around the column name
            Dim strColumn As String = astrParts(0)
            ' Brackets are stripped only around a name of at least one character. "[]" is kept as
            ' it is and then fails the column match.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
                    strColumn = strColumn.Substring(1, strColumn.Length - 2)

            Dim strMatch As String = Nothing
            For Each strKnown As String In astrSortColumns
                ' The match ignores case, but the canonical spelling from the list is the one
                ' emitted.
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strKnown
                    Exit For
                End If
            Next
            ' The whole sort text is put in the message so the caller can see which expression was
            ' rejected.
            If strMatch Is Nothing Then _
                    Throw New ApplicationException("Invalid sort column: " & strOrderBy)

            ' With no direction given, the term adds no keyword and SQL Server's default ascending
            ' order applies.
            Dim strDirection As String = String.Empty
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort direction: " & strOrderBy)
                End If
            End If

            ' The column is always bracketed here because strMatch comes from the fixed list.
            lstTerms.Add("[" & strMatch & "]" & strDirection)
        Next

        Return String.Join(", ", lstTerms.ToArray())
    End Function

End Class
