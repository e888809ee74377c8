' Reads rows of the iTempSynch table within a caller-supplied connection and transaction, always
' selecting the same ten columns. Results come back either in a clsDtiTempSynch or in the
' iTempSynch table of a clsDsiTempSynch. The ParamArray methods turn each SqlParameter into a
' WHERE term named after the parameter, join the terms with AND, and attach the same parameter
' objects to the command. The Like variants compare string-valued parameters with LIKE, the Sort
' variants append the caller's ORDER BY text unchanged, and the Guid overloads look up rows by
' TempSynchID alone. Every method rethrows thread aborts as they are and wraps any other failure
' in an ApplicationException that keeps the original as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempSynch

    ''' <summary>
    ''' Filters by exact equality on every supplied parameter; with no parameters the query has no
    ''' WHERE clause and returns every row. A call with only a connection and a transaction lands
    ''' here, since the Guid overload needs a third argument.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtiTempSynch
        Try

            Dim strWhereTerms As New List(Of String)
            ' The same ten-column list appears in every query in this class, so editing one copy
            ' alone makes that method return a different column set from the others.
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so a name such as "JobID"
                ' without the '@' would yield "[JobID] = JobID", which has no placeholder. It is
                ' rejected before any SQL is built, and because this happens inside the Try, the
                ' caller sees this message as the inner exception of the wrapped error.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Trim strips '@' from both ends, so "@JobID" gives "[JobID] = @JobID". The
                ' parameter name must therefore match a column of iTempSynch, or SQL Server
                ' reports an invalid column name when the command runs.
                strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' Terms are joined with AND, so parameters "@JobID" and "@ItemID" give " WHERE [JobID]
            ' = @JobID AND [ItemID] = @ItemID", and a row must match both.
            If strWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(strWhereTerms.ToArray, " AND ")


            ' The transaction must be passed when the connection has a pending local transaction,
            ' because SqlCommand refuses to execute on such a connection without it. With Nothing,
            ' the query runs outside any transaction.
            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are attached, not copies. A SqlParameter
                ' can belong to only one parameter collection at a time, so AddRange throws if one
                ' is already held by another command's collection.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dtiTempSynch As New clsDtiTempSynch
                    ' Fill runs the SELECT and adds one row per result row. If the connection is
                    ' closed, Fill opens it and closes it again afterwards.
                    sdaAdapter.Fill(dtiTempSynch)
                    ' Returning inside the Using blocks disposes the adapter and the command, but
                    ' the filled rows stay in the returned object.
                    Return dtiTempSynch
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' The thread abort is rethrown as it is, so it is not wrapped like the other errors
            ' below.
            Throw
        Catch ex As Exception
            ' Any other failure, including the missing-'@' check above, becomes an
            ' ApplicationException. Its message names the table and repeats the original message,
            ' and the original is kept as InnerException.
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters the same way as the ParamArray GetDataTable, then orders the rows. strOrderBy comes
    ''' before the connection, because the ParamArray must stay last.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlParameter) _
                           As clsDtiTempSynch
        Try

            Dim strWhereTerms As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                ' Same '@' rule as in GetDataTable: the name must carry the prefix, since the
                ' column name is derived from it.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If strWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(strWhereTerms.ToArray, " AND ")

            ' strOrderBy is appended verbatim after any WHERE clause, so it must be a complete
            ' ORDER BY list such as "[JobID], [SerialNumber] DESC". An empty string leaves a bare
            ' ORDER BY, which SQL Server rejects, and the caller receives it as an
            ' ApplicationException.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameters are attached only after the SQL text is complete; their names
                ' must match the placeholders written into the WHERE terms.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dtiTempSynch As New clsDtiTempSynch
                    sdaAdapter.Fill(dtiTempSynch)
                    Return dtiTempSynch
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like the ParamArray GetDataTable, except that string-valued parameters are compared
    ''' with LIKE. Wildcards must already be in the value the caller supplies, because no '%' is
    ''' added here.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDtiTempSynch
        Try

            Dim strWhereTerms As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' The branch depends on the runtime type of Value. A value of "AB%" for
                ' "@SerialNumber" gives "[SerialNumber] LIKE @SerialNumber", while a Guid for
                ' "@JobID" gives "[JobID] = @JobID". A Value of Nothing or DBNull is not a String,
                ' so it takes the equality branch.
                If TypeOf spCurrent.Value Is String Then
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If strWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(strWhereTerms.ToArray, " AND ")


            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dtiTempSynch As New clsDtiTempSynch
                    sdaAdapter.Fill(dtiTempSynch)
                    Return dtiTempSynch
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE filtering of GetDataTableLike with the verbatim ORDER BY of
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                     ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDtiTempSynch
        Try

            Dim strWhereTerms As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' A string value with no wildcard still goes through LIKE, so '_' or '[' inside it
                ' act as pattern characters rather than literal ones.
                If TypeOf spCurrent.Value Is String Then
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If strWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(strWhereTerms.ToArray, " AND ")

            ' ORDER BY is added after the WHERE clause, which is the only position SQL accepts for
            ' it.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dtiTempSynch As New clsDtiTempSynch
                    sdaAdapter.Fill(dtiTempSynch)
                    Return dtiTempSynch
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the rows whose TempSynchID equals the given Guid. A call whose third argument is a
    ''' Guid resolves to this overload, not the ParamArray one.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                       ByVal stTransaction As SqlTransaction, _
                                       ByVal guidTempSynchID As Guid) _
                                       As clsDtiTempSynch
        Try
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID"

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameter name is fixed here, so no '@' check is needed. AddWithValue infers
                ' the type from the Guid and sends it as a uniqueidentifier.
                scmdCommand.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dtiTempSynch As New clsDtiTempSynch
                    sdaAdapter.Fill(dtiTempSynch)
                    Return dtiTempSynch
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same key lookup as the Guid GetDataTable, with strOrderBy appended unchanged after the WHERE
    ''' clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                     ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal guidTempSynchID As Guid) _
                                     As clsDtiTempSynch
        Try
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] WHERE [TempSynchID] = @TempSynchID ORDER BY " & strOrderBy

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Sorting a key lookup only changes the order when several rows share the same
                ' TempSynchID.
                scmdCommand.Parameters.AddWithValue("@TempSynchID", guidTempSynchID)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)
                    Dim dtiTempSynch As New clsDtiTempSynch
                    sdaAdapter.Fill(dtiTempSynch)
                    Return dtiTempSynch
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataTable: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of iTempSynch with no filter, in a clsDsiTempSynch. A call of GetDataSet
    ''' with just a connection and a transaction resolves here rather than to the ParamArray
    ''' overload, because VB prefers a candidate that needs no ParamArray expansion.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                               ByVal stTransaction As SqlTransaction) _
                               As clsDsiTempSynch

        Try
            Dim strSQL = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Dim dsiTempSynch As New clsDsiTempSynch
                    ' Fill puts the rows into the data set's table named "iTempSynch", creating
                    ' that table if the data set has none by that name.
                    sdaAdapter.Fill(dsiTempSynch, "iTempSynch")

                    Return dsiTempSynch

                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows, ordered by strOrderBy, which is appended verbatim; no WHERE clause is
    ''' built.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction) _
                           As clsDsiTempSynch

        Try
            Dim strSQL = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch] ORDER BY " & strOrderBy

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Dim dsiTempSynch As New clsDsiTempSynch
                    ' As in GetDataSet, the rows land in the table named "iTempSynch" inside the
                    ' returned data set.
                    sdaAdapter.Fill(dsiTempSynch, "iTempSynch")

                    Return dsiTempSynch

                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters by equality exactly as GetDataTable does, but fills a clsDsiTempSynch. An explicitly
    ''' passed empty array adds no WHERE clause, so all rows are returned, as with the two-argument
    ''' GetDataSet.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                             ByVal stTransaction As SqlTransaction, _
                                             ByVal ParamArray aspParams() As SqlParameter) _
                                             As clsDsiTempSynch
        Try

            Dim lsWhereTerms As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Each term is "[column] = @column"; two parameters produce two terms joined by
                ' AND below.
                lsWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lsWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(lsWhereTerms.ToArray, " AND ")


            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The same parameter objects the caller passed are attached, so they carry the
                ' values for the placeholders built above.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Dim dsiTempSynch As New clsDsiTempSynch
                    sdaAdapter.Fill(dsiTempSynch, "iTempSynch")

                    Return dsiTempSynch

                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality filtering as in the ParamArray GetDataSet, followed by the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlParameter) _
                           As clsDsiTempSynch
        Try

            Dim lsWhereTerms As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                lsWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lsWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(lsWhereTerms.ToArray, " AND ")

            ' This must follow the WHERE clause; strOrderBy is not checked, so its text goes into
            ' the SQL as given.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Dim dsiTempSynch As New clsDsiTempSynch
                    sdaAdapter.Fill(dsiTempSynch, "iTempSynch")

                    Return dsiTempSynch

                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Data-set counterpart of GetDataTableLike: string values use LIKE with caller-supplied
    ''' wildcards, and all other values use equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDsiTempSynch
        Try

            Dim strWhereTerms As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' As in GetDataTableLike, only a Value whose runtime type is String selects LIKE;
                ' Nothing, DBNull and non-string values select '='.
                If TypeOf spCurrent.Value Is String Then
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If strWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(strWhereTerms.ToArray, " AND ")


            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Dim dsiTempSynch As New clsDsiTempSynch
                    sdaAdapter.Fill(dsiTempSynch, "iTempSynch")

                    Return dsiTempSynch

                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Data-set counterpart of GetDataTableLikeSort: it builds the LIKE or equality terms, joins
    ''' them with AND, and appends strOrderBy unchanged.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                     ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDsiTempSynch
        Try

            Dim strWhereTerms As New List(Of String)
            Dim strSQL As String = "SELECT [TempSynchID], [TaskItemID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID], [TempSynchMachine] FROM [iTempSynch]"

            ' Add search criteria for each parameter.
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                If TypeOf spCurrent.Value Is String Then
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    strWhereTerms.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            If strWhereTerms.Count > 0 Then _
            strSQL &= " WHERE " & Join(strWhereTerms.ToArray, " AND ")

            ' With no parameters, this yields "FROM [iTempSynch] ORDER BY " followed by
            ' strOrderBy, since no WHERE clause was added.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmdCommand)

                    Dim dsiTempSynch As New clsDsiTempSynch
                    ' The filtered, sorted rows fill the data set's "iTempSynch" table, which is
                    ' returned after the command and adapter are disposed.
                    sdaAdapter.Fill(dsiTempSynch, "iTempSynch")

                    Return dsiTempSynch

                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' As in every method here, a thread abort passes through without being wrapped.
            Throw
        Catch ex As Exception
            ' Other errors, including a SQL error caused by the strOrderBy text, reach the caller
            ' wrapped, with the original exception kept as InnerException.
            Throw New ApplicationException("clsDbiTempSynch.GetDataSet: Error retrieving data from table ""iTempSynch"": " & ex.Message, ex)
        End Try
    End Function

End Class
