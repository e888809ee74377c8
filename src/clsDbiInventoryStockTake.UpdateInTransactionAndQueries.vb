Option Explicit On

Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryStockTake

#Region " Update method "

    ''' <summary>
    ''' Sets the columns named by aspParams on the row whose key is lngInventoryStockTakeID, using
    ''' the caller's connection and transaction; the caller opens the connection and commits or
    ''' rolls back. With no parameters the SET clause is empty and the statement fails at the
    ''' server, reaching the caller as an ApplicationException.
    ''' </summary>
    Friend Shared Sub Update( _
           ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
           ByVal lngInventoryStockTakeID As Int64, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Create the set of name/value pairs for the SQL "SET" clause.  If any parameter names
        ' are passed in that don't start with "@", then throw an exception - badly formatted 
        ' parameter name.
        Dim lstSets As New List(Of String)
        ' The '@' checks run inside this Try, so their ApplicationException is caught below and
        ' rethrown with the method prefix, keeping the original as InnerException.
        Try
            For Each spThisParameter As SqlClient.SqlParameter In aspParams
                If Not spThisParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spThisParameter.ParameterName)

                ' TrimStart removes every leading '@' to get the column name. For example
                ' "@InventoryStockTakeCurrentQty" becomes "[InventoryStockTakeCurrentQty] =
                ' @InventoryStockTakeCurrentQty", so each parameter name must be '@' plus a column
                ' name, and an unknown name fails at the server.
                lstSets.Add("[" & spThisParameter.ParameterName.TrimStart("@"c) & "] = " & _
                    spThisParameter.ParameterName)
            Next

            ' Create the SQL update statement
            Dim strSQL = "UPDATE [iInventoryStockTake] " & _
                "SET " & String.Join(", ", lstSets.ToArray) & " " & _
                "WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            ' Create the command object, fill its "parameters" collection with the required
            ' parameters to perform the SQL UPDATE statement and send the SQL statement to the
            ' database for execution
            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The key parameter is typed BigInt to match the Int64 argument. The WHERE clause
                ' uses this name, so aspParams must not also carry "@InventoryStockTakeID".
                cmdCommand.Parameters.Add("@InventoryStockTakeID", SqlDbType.BigInt).Value = _
                       lngInventoryStockTakeID
                ' A SqlParameter can belong to only one SqlParameterCollection at a time, so each
                ' call needs parameter objects that are not already attached to another command.
                cmdCommand.Parameters.AddRange(aspParams)
                ' The affected-row count is not checked, so an ID with no matching row completes
                ' without error.
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is so a thread abort keeps its own type instead of being wrapped by the
            ' general handler below.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.Update: " & _
                "Error updating record in table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region " GetDataRow methods "

    ' Returns the first row in the table
    Friend Shared Function GetDataRow() As clsDriInventoryStockTake
        ' Stays Nothing when the table is empty, so callers must test the result for Nothing.
        Dim driInventoryStockTake As clsDriInventoryStockTake = Nothing

        Try
            ' Set up the SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Open the connection to the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiInventoryStockTake As New clsDtiInventoryStockTake
                            ' The query has no ORDER BY, so which row counts as first is left to
                            ' the server.
                            dadDataAdaptor.Fill(dtiInventoryStockTake)

                            ' Make sure we got a row back, if so set the variable to be returned
                            If dtiInventoryStockTake.Rows.Count > 0 Then _
                                driInventoryStockTake = dtiInventoryStockTake.Rows(0)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return driInventoryStockTake
    End Function

    ' Returns the first row in the table matching the SQL parameters
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDriInventoryStockTake
        Dim driInventoryStockTake As clsDriInventoryStockTake = Nothing

        Try
            ' Set up the base SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Add the parameters that we'll use for the WHERE clause
            Dim lstWhere As New List(Of String)
            For Each spThisParameter As SqlClient.SqlParameter In aspParams
                If Not spThisParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spThisParameter.ParameterName)

                ' Trim removes '@' from both ends of the name to get the column. A Value of
                ' DBNull.Value produces "= NULL", which matches no rows under the default
                ' ANSI_NULLS setting.
                lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] = " & _
                    spThisParameter.ParameterName)
            Next
            ' With no parameters no WHERE clause is added and the whole table is read, as in the
            ' parameterless overload. Conditions are joined with AND, so a row must match every
            ' parameter.
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Create the command object and fill its "parameters" collection with the parameters
            ' required to retrieve the requested row from the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Connect the parameters passed in to the command object
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiInventoryStockTake As New clsDtiInventoryStockTake
                            dadDataAdaptor.Fill(dtiInventoryStockTake)

                            ' Make sure we got a row back, if so set the variable to be returned
                            If dtiInventoryStockTake.Rows.Count > 0 Then _
                                driInventoryStockTake = dtiInventoryStockTake.Rows(0)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return driInventoryStockTake
    End Function

    ' Returns the first row in the table matching the SQL parameters - handles wildcards (LIKE)
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDriInventoryStockTake
        Dim driInventoryStockTake As clsDriInventoryStockTake = Nothing

        Try
            ' Set up the base SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Add the parameters that we'll use for the WHERE clause
            Dim lstWhere As New List(Of String)
            For Each spThisParameter As SqlClient.SqlParameter In aspParams
                If Not spThisParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spThisParameter.ParameterName)

                ' Only String values are compared with LIKE, so the caller supplies the wildcards.
                ' For example a Value of "smi%" on "@InventoryStockTakeUserName" matches user
                ' names starting with "smi". '_' and '[' in the value also act as wildcards. All
                ' other values, DBNull included, are compared with '='.
                If TypeOf spThisParameter.Value Is String Then
                    lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                        spThisParameter.ParameterName)
                Else
                    lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] = " & _
                        spThisParameter.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Create the command object and fill its "parameters" collection with the parameters
            ' required to retrieve the requested row from the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Connect the parameters passed in to the command object
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiInventoryStockTake As New clsDtiInventoryStockTake
                            dadDataAdaptor.Fill(dtiInventoryStockTake)

                            ' Make sure we got a row back
                            If dtiInventoryStockTake.Rows.Count > 0 Then _
                                driInventoryStockTake = dtiInventoryStockTake.Rows(0)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return driInventoryStockTake
    End Function

    ' Get the first row in the table using the primary key values
    Friend Shared Function GetDataRow(ByVal lngInventoryStockTakeID As Int64) As clsDriInventoryStockTake
        ' Returns Nothing when no row has this ID.
        Dim driInventoryStockTake As clsDriInventoryStockTake = Nothing

        Try
            ' Set up the SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake] " & _
                "WHERE [InventoryStockTakeID] = @InventoryStockTakeID"
            ' Create the command object and fill its "parameters" collection with the parameters
            ' required to retrieve the requested row from the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers BigInt from the Int64 argument.
                    cmdCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiInventoryStockTake As New clsDtiInventoryStockTake
                            dadDataAdaptor.Fill(dtiInventoryStockTake)

                            ' Make sure we got a row back, if so set the variable to be returned
                            If dtiInventoryStockTake.Rows.Count > 0 Then _
                                driInventoryStockTake = dtiInventoryStockTake.Rows(0)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return driInventoryStockTake
    End Function

#End Region

#Region " GetDataTable methods "

    ' Columns that the results may be sorted by
    Private Shared ReadOnly astrSortColumns() As String = {"InventoryStockTakeID", "InventoryStockTakeDate", _
        "InventoryStockTakeUserName", "InventoryStockTakeInventoryID", _
        "InventoryStockTakePreviousQty", "InventoryStockTakeCurrentQty", "InventoryStockTakeDateStamp"}

    ' Makes sure the sort string holds only known column names, each optionally followed by ASC or DESC
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' If(strOrderBy, "") turns Nothing into an empty string. That splits into one empty item,
        ' which the check below rejects, so a null or empty sort string always throws instead of
        ' producing a bare "ORDER BY".
        For Each strItem As String In If(strOrderBy, "").Split(","c)
            Dim astrWords() As String = strItem.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' Each comma-separated item must be one known column name, with or without square
            ' brackets and in any letter case, plus at most one ASC or DESC. For example
            ' "InventoryStockTakeDate DESC, [InventoryStockTakeID]" passes, while
            ' "InventoryStockTakeDate DESC;" or a trailing comma throws.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 OrElse _
                    Not astrSortColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) OrElse _
                    (astrWords.Length = 2 AndAlso Not {"ASC", "DESC"}.Contains(astrWords(1).ToUpperInvariant)) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' The string is returned unchanged, so the text that was checked is exactly the text
        ' placed after ORDER BY; the brackets are stripped only for the column lookup.
        Return strOrderBy
    End Function

    ' Returns all rows in the table
    Friend Shared Function GetDataTable() As clsDtiInventoryStockTake
        Dim dtiInventoryStockTake As clsDtiInventoryStockTake
        Try
            ' Set up the SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Open the connection to the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        ' The table is not in a Using block because it is returned to the caller,
                        ' who owns it from then on. A query with no matches returns an empty
                        ' table, not Nothing.
                        dtiInventoryStockTake = New clsDtiInventoryStockTake
                        dadDataAdaptor.Fill(dtiInventoryStockTake)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return dtiInventoryStockTake
    End Function

    ' Returns all rows in the table sorted by the given string
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryStockTake
        Dim dtiInventoryStockTake As clsDtiInventoryStockTake
        ' CheckOrderBy runs inside this Try. An invalid sort string therefore reaches the caller
        ' wrapped with the "GetDataTable" prefix, and nothing is sent to the database.
        Try
            ' Set up the SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake] " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)
            ' Open the connection to the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiInventoryStockTake = New clsDtiInventoryStockTake
                        dadDataAdaptor.Fill(dtiInventoryStockTake)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return dtiInventoryStockTake
    End Function

    ' Returns all rows in the table matching the SQL parameters
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiInventoryStockTake
        Dim dtiInventoryStockTake As clsDtiInventoryStockTake
        Try
            ' Set up the base SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Add the parameters that we'll use for the WHERE clause
            Dim lstWhere As New List(Of String)
            ' Each parameter becomes an equality test on the column of the same name minus '@',
            ' joined with AND.
            For Each spThisParameter As SqlClient.SqlParameter In aspParams
                If Not spThisParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spThisParameter.ParameterName)

                lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] = " & _
                    spThisParameter.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Create the command object and fill its "parameters" collection with the parameters
            ' required to retrieve the requested rows from the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Connect the parameters passed in to the command object
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiInventoryStockTake = New clsDtiInventoryStockTake
                        dadDataAdaptor.Fill(dtiInventoryStockTake)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return dtiInventoryStockTake
    End Function

    ' Returns all rows in the table matching the SQL parameters sorted by the given string
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiInventoryStockTake
        Dim dtiInventoryStockTake As clsDtiInventoryStockTake
        Try
            ' Set up the base SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Add the parameters that we'll use for the WHERE clause
            Dim lstWhere As New List(Of String)
            For Each spThisParameter As SqlClient.SqlParameter In aspParams
                If Not spThisParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spThisParameter.ParameterName)

                lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] = " & _
                    spThisParameter.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' ORDER BY must come after WHERE. The sort string is checked only after the parameter
            ' names, so a bad parameter name is reported first.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the command object and fill its "parameters" collection with the parameters
            ' required to retrieve the requested rows from the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Connect the parameters passed in to the command object
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiInventoryStockTake = New clsDtiInventoryStockTake
                        dadDataAdaptor.Fill(dtiInventoryStockTake)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return dtiInventoryStockTake
    End Function

    ' Returns all rows in the table matching the SQL parameters - handles wildcards (LIKE)
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiInventoryStockTake
        Dim dtiInventoryStockTake As clsDtiInventoryStockTake
        Try
            ' Set up the base SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Add the parameters that we'll use for the WHERE clause
            Dim lstWhere As New List(Of String)
            For Each spThisParameter As SqlClient.SqlParameter In aspParams
                If Not spThisParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spThisParameter.ParameterName)

                ' As in GetDataRowLike, only String values get LIKE. When no value is a String,
                ' this returns the same rows as GetDataTable with the same parameters.
                If TypeOf spThisParameter.Value Is String Then
                    lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                        spThisParameter.ParameterName)
                Else
                    lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] = " & _
                        spThisParameter.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Create the command object and fill its "parameters" collection with the parameters
            ' required to retrieve the requested rows from the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Connect the parameters passed in to the command object
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiInventoryStockTake = New clsDtiInventoryStockTake
                        dadDataAdaptor.Fill(dtiInventoryStockTake)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return dtiInventoryStockTake
    End Function

    ' Returns all rows in the table matching the SQL parameters sorted by the given string - 
    ' handles wildcards
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryStockTake
        Dim dtiInventoryStockTake As clsDtiInventoryStockTake
        Try
            ' Set up the base SQL statement
            Dim strSQL = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], " & _
                "[InventoryStockTakeUserName], [InventoryStockTakeInventoryID], " & _
                "[InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], " & _
                "[InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"
            ' Add the parameters that we'll use for the WHERE clause
            Dim lstWhere As New List(Of String)
            For Each spThisParameter As SqlClient.SqlParameter In aspParams
                If Not spThisParameter.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        spThisParameter.ParameterName)

                ' Same LIKE rule as GetDataTableLike; the sort string is checked after this loop.
                If TypeOf spThisParameter.Value Is String Then
                    lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] LIKE " & _
                        spThisParameter.ParameterName)
                Else
                    lstWhere.Add("[" & spThisParameter.ParameterName.Trim("@"c) & "] = " & _
                        spThisParameter.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the command object and fill its "parameters" collection with the parameters
            ' required to retrieve the requested rows from the database
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Create the command object
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Connect the parameters passed in to the command object
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create a dataadaptor and dataset, fill the dataset from the command object
                    Using dadDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiInventoryStockTake = New clsDtiInventoryStockTake
                        dadDataAdaptor.Fill(dtiInventoryStockTake)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
        Return dtiInventoryStockTake
    End Function

#End Region

End Class
