' Reads rows of the iInventoryNewPO table into the project's typed table, set and row classes,
' using a SqlConnection the caller supplies. Each function builds a SELECT over the same seven
' columns and may add a WHERE clause, either a fixed ID test or one built from caller parameters.
' Some also add an ORDER BY taken through CheckOrderBy, and each runs the query through a
' SqlDataAdapter. The adapter opens the connection if it is closed and closes it again afterwards,
' and it leaves an already open one open, so callers may pass either. Only GetDataRow attaches a
' transaction. Failures other than thread aborts come back as ApplicationException carrying the
' method name and the original exception.
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryNewPO

#Region " Data Methods "

#Region " Get "

#Region " Get DataTable "

    ''' <summary>
    ''' Fetches the purchase-order rows with the given ID into a standalone table, sorted by the
    ''' caller's order text. An unknown ID yields an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngInventoryNewPOID As Long) As clsDtiInventoryNewPO
        Try
            ' strOrderBy reaches the SQL only through CheckOrderBy, and that result is
            ' concatenated into the text rather than sent as a parameter, because SQL Server
            ' parameters carry values and cannot name the columns to sort by.
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO] " & _
                               "WHERE [InventoryNewPOID] = @InventoryNewPOID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the type from the Long argument, so the ID is sent as
                ' bigint; for example 42 becomes @InventoryNewPOID = 42.
                scCommand.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' A standalone typed table is filled here with no table name, unlike the
                    ' set-returning methods below, which name the table they load.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    ' Fill opens scConnection if it is closed and closes it again when done; an
                    ' already open connection is left open, so the caller keeps control of its
                    ' lifetime.
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    ' Returning from inside both Using blocks still disposes the adapter and
                    ' command; the filled table itself is not disposed and passes to the caller.
                    Return dtiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not folded into the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' Every other failure, SQL errors included, is wrapped with a method prefix and kept
            ' as InnerException, so callers catching SqlException directly will not see one at
            ' this level.
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get DataSet "

    ''' <summary>
    ''' Loads every row of iInventoryNewPO, unfiltered and unsorted, into a new set. An empty table
    ''' gives a set whose table has no rows, never Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiInventoryNewPO
        Try
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    ' The name argument makes Fill load into the set's table called
                    ' iInventoryNewPO, creating a table by that name if the set has none.
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same unfiltered query as GetDataSet(connection), with an ORDER BY from CheckOrderBy
    ''' appended so rows arrive in the requested order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiInventoryNewPO
        Try
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter _
                                               ) As clsDsiInventoryNewPO
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                ' The leading @ is required because one name serves both as the SQL placeholder
                ' and, once stripped, as the column name. The exception thrown here is caught by
                ' the handler below and rewrapped, so the caller sees it behind the GetDataSet
                ' prefix.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim removes @ from both ends of the name. The bracketed result must match a
                ' column of iInventoryNewPO, or SQL Server rejects the query when Fill runs.
                lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' append parameter clauses if any were given
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects are attached to this command. A SqlParameter can
                ' belong to only one parameter collection at a time, so callers need fresh
                ' parameter objects for each call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter of GetDataSet(connection, parameters) with the caller's
    ''' ordering, so matching rows come back sorted.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                                    ByVal scConnection As SqlConnection, _
                                                    ByVal ParamArray aspParams() As SqlParameter _
                                                   ) As clsDsiInventoryNewPO
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' append parameter clauses if any were given
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            ' ORDER BY is appended only after the optional WHERE, because SQL requires that order.
            ' With no parameters the text goes straight from FROM [iInventoryNewPO] to ORDER BY.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                                    ByVal ParamArray aspParams() As SqlParameter _
                                                   ) As clsDsiInventoryNewPO
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The test is on the runtime type of Value: a Long, a Date, Nothing or
                ' DBNull.Value is not a String and gets "=". Compared with "=", DBNull.Value
                ' matches no rows under SQL Server's default ANSI_NULLS setting.
                If TypeOf spParam.Value Is String Then
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' append parameter clauses if any were given
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-for-strings filter of GetDataSetLike with an ORDER BY from CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                                        ByVal scConnection As SqlConnection, _
                                                        ByVal ParamArray aspParams() As SqlParameter _
                                                       ) As clsDsiInventoryNewPO
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' append parameter clauses if any were given
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            ' This line must follow the WHERE text built above; appending ORDER BY earlier would
            ' place it before WHERE and the query would fail to parse.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the rows whose InventoryNewPOID equals the given ID into a set. An unknown ID gives
    ''' an empty table rather than an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                                ByVal lngInventoryNewPOID As Long _
                                               ) As clsDsiInventoryNewPO
        Try
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO] WHERE [InventoryNewPOID] = @InventoryNewPOID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the ID filter with the caller's ordering; in the single SQL literal, the WHERE
    ''' comes before the ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                                    ByVal scConnection As SqlConnection, _
                                                    ByVal lngInventoryNewPOID As Long _
                                                   ) As clsDsiInventoryNewPO
        Try
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO] WHERE [InventoryNewPOID] = @InventoryNewPOID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get Record "

    ''' <summary>
    ''' Runs the same query and fill as GetDataSet(connection, ID) and likewise returns a set, not a
    ''' single row; only its GetRecord error prefix differs. Callers wanting the row read it from
    ''' the set's iInventoryNewPO table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                               ByVal lngInventoryNewPOID As Long _
                                              ) As clsDsiInventoryNewPO
        Try
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO] WHERE [InventoryNewPOID] = @InventoryNewPOID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetRecord: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same clause building and gives the same result as GetDataSet(connection,
    ''' parameters), under the GetRecord prefix. Nothing limits the result to one row, so every
    ''' match comes back.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                               ByVal ParamArray aspParams() As SqlParameter _
                                              ) As clsDsiInventoryNewPO
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' append parameter clauses if any were given
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetRecord: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same equality-or-LIKE filter as GetDataSetLike, with errors reported under the
    ''' GetRecord prefix.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                                   ByVal ParamArray aspParams() As SqlParameter _
                                                  ) As clsDsiInventoryNewPO
        Try
            Dim lstClauses As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' append parameter clauses if any were given
            If lstClauses.Count > 0 Then strSQL &= " WHERE " & Join(lstClauses.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsiInventoryNewPO As New clsDsiInventoryNewPO
                    sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")
                    Return dsiInventoryNewPO
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetRecord: Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " Get Data Row "

    ''' <summary>
    ''' Returns the first row of an unfiltered, unsorted read of the whole table, or Nothing if the
    ''' table is empty. It is the only member here that takes a transaction, so its read runs inside
    ''' the caller's SqlTransaction.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction _
                                     ) As clsDriInventoryNewPO

        ' The result starts as Nothing so that an empty table reaches the final Return with no
        ' row.
        Dim driInventoryNewPO As clsDriInventoryNewPO = Nothing

        Try
            Dim strSQL As String = "SELECT " & _
                                       "[InventoryNewPOID], " & _
                                       "[InventoryNewPODate], " & _
                                       "[InventoryNewPOUserName], " & _
                                       "[InventoryNewPONo], " & _
                                       "[InventoryNewPODatePlaced], " & _
                                       "[InventoryNewPODateRequired], " & _
                                       "[InventoryNewPOShipTo] " & _
                               "FROM [iInventoryNewPO]"

            ' Passing stTransaction enlists the command. SqlClient will not run a command on a
            ' connection with a pending local transaction unless that transaction is set on it.
            ' Passing Nothing means no transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiInventoryNewPO As New clsDtiInventoryNewPO
                        sdaAdapter.Fill(dtiInventoryNewPO)
                        ' With no WHERE or ORDER BY, the first row is whichever row the server
                        ' returns first. The cast needs the table's rows to be
                        ' clsDriInventoryNewPO instances; otherwise it throws, and the handler
                        ' below wraps the error.
                        If dtiInventoryNewPO.Rows.Count > 0 Then _
                            driInventoryNewPO = CType(dtiInventoryNewPO.Rows(0), clsDriInventoryNewPO)
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

        ' The Return sits after the Try, so an empty result returns Nothing without going through
        ' either handler.
        Return driInventoryNewPO

    End Function

#End Region

#End Region

#End Region



End Class
