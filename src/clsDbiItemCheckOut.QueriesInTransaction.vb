' Reads rows from the iItemCheckOut table through a connection and transaction supplied by the
' caller, returning them either as a clsDtiItemCheckOut table or as a clsDsiItemCheckOut set whose
' rows are filled under the table name "iItemCheckOut". Every function selects the same twelve
' columns; they differ only in how the WHERE and ORDER BY parts are formed: a fixed ItemCheckOutID
' match, a WHERE clause built from the names of the passed SqlParameters, or caller text appended
' after ORDER BY. The parameter-driven functions need each parameter name to be "@" plus an exact
' column name, because that one name serves as both the column in the clause and the placeholder
' bound to it. Errors other than thread aborts are rethrown as ApplicationException, with the
' function name and inner message in the text and the original exception kept as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemCheckOut

#Region " Select Statements "

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemCheckOut

        Try

            Dim aryWhere As New Generic.List(Of String)

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            For Each spParam As SqlParameter In aspParams
                ' The check runs inside the Try, so this exception reaches the caller wrapped a
                ' second time by the catch below. Trim removes "@" from both ends of the name, not
                ' only the leading one.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A Nothing or DBNull value is not a String, so it produces "= @name". Under SQL
                ' Server's default ANSI_NULLS setting, that comparison matches no rows.
                If TypeOf spParam.Value Is String Then
                    aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With an empty ParamArray no WHERE is added, and the query returns every row before
            ' sorting.
            If aryWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")
            End If

            ' strOrderBy is placed verbatim after ORDER BY as SQL text, so it must be a valid sort
            ' list such as "[ItemCheckOutDateTime] DESC". An empty string leaves a bare ORDER BY,
            ' which the server rejects, and that error comes back wrapped.
            strSelect &= " ORDER BY " & strOrderBy

            ' The command runs inside stTransaction, which must belong to scConnection. SqlClient
            ' accepts Nothing here only when the connection has no pending transaction.
            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                ' The caller's own parameter objects are bound, so their names must match the
                ' placeholders written into the WHERE clause above.
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dtiItemCheckOut As New clsDtiItemCheckOut
                    ' No matching rows leave the new table empty; the function still returns it
                    ' rather than Nothing.
                    sdaAdapter.Fill(dtiItemCheckOut)
                    Return dtiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown with its own type so that it is not converted into an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' The message gives the table and the inner error text, and ex stays available as
            ' InnerException for callers that need the SqlException details.
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the rows whose ItemCheckOutID equals lngItemCheckOutID as a table. When nothing
    ''' matches, the table has zero rows.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemCheckOutID As Long) As clsDtiItemCheckOut

        Try

            Const strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut] WHERE [ItemCheckOutID] = @ItemCheckOutID"
            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                With scmSelect.Parameters
                    ' AddWithValue infers the SQL type from the Long, so the key is sent as a
                    ' bigint.
                    .AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
                End With
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dtiItemCheckOut As New clsDtiItemCheckOut
                    sdaAdapter.Fill(dtiItemCheckOut)
                    Return dtiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same ID lookup as GetDataTable, with strOrderBy appended verbatim after ORDER BY. The same
    ''' rules about its text apply: it must be valid sort SQL and not empty.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemCheckOutID As Long) As clsDtiItemCheckOut

        Try

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut] WHERE [ItemCheckOutID] = @ItemCheckOutID ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                With scmSelect.Parameters
                    .AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
                End With
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dtiItemCheckOut As New clsDtiItemCheckOut
                    sdaAdapter.Fill(dtiItemCheckOut)
                    Return dtiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Loads every row of the table with no filter or sort, so the row order is whatever the server
    ''' returns.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiItemCheckOut

        Try

            Const strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"
            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    ' Naming the table in Fill puts the rows into the set's table called
                    ' "iItemCheckOut", which is the name callers use to read them back.
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Loads every row, sorted by the caller's ORDER BY text, into a new set.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiItemCheckOut

        Try

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut] ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds an AND-joined WHERE from the parameter names, always comparing with =, even for
    ''' strings. Use GetDataSetLike when pattern matching is wanted. No parameters returns the whole
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCheckOut

        Try

            Dim aryWhere As New Generic.List(Of String)

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, @LotID = 12 becomes "[LotID] = @LotID". A name that is not a real
                ' column makes the server reject the query.
                aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aryWhere.Count > 0 Then
                ' Join puts " AND " only between entries, so a single parameter gives a plain
                ' "WHERE [col] = @col".
                strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same exact-match filter as the ParamArray GetDataSet, with strOrderBy appended after the
    ''' WHERE part. ORDER BY must follow WHERE in SQL, which is why it is appended last.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCheckOut

        Try

            Dim aryWhere As New Generic.List(Of String)

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aryWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")
            End If

            ' Added even when no WHERE was built, so the result is the whole table in the
            ' requested order.
            strSelect &= " ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same LIKE-for-strings, =-for-others filter as GetDataTableLikeSort, but without ORDER BY,
    ''' and the result is returned in a set.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCheckOut

        Try

            Dim aryWhere As New Generic.List(Of String)

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only the runtime type of Value decides between LIKE and =; a numeric column can
                ' therefore be queried with LIKE by passing its value as a string.
                If TypeOf spParam.Value Is String Then
                    aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aryWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Set-returning counterpart of GetDataTableLikeSort: LIKE for string values, = for others,
    ''' then the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCheckOut

        Try

            Dim aryWhere As New Generic.List(Of String)

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aryWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")
            End If

            ' Placed after the WHERE clause is complete; putting it earlier would produce invalid
            ' SQL.
            strSelect &= " ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the rows with the given ItemCheckOutID in a set. The query and result are the same
    ''' as in GetRecord with a Long key; only the function name in the error text differs.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemCheckOutID As Long) As clsDsiItemCheckOut

        Try

            Const strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut] WHERE [ItemCheckOutID] = @ItemCheckOutID"
            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                With scmSelect.Parameters
                    .AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
                End With
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    ' No match gives a set whose iItemCheckOut table holds no rows. Callers should
                    ' check the row count instead of expecting Nothing.
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetDataSet: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fetches by ItemCheckOutID into a set rather than a single row object, so a caller reads the
    ''' row from the set's "iItemCheckOut" table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemCheckOutID As Long) As clsDsiItemCheckOut

        Try

            Const strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut] WHERE [ItemCheckOutID] = @ItemCheckOutID"
            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                With scmSelect.Parameters
                    .AddWithValue("@ItemCheckOutID", lngItemCheckOutID)
                End With
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    ' The set is returned from inside the Using blocks; disposing the command and
                    ' adapter afterwards does not clear rows already filled.
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Exact-match lookup on every passed parameter, joined with AND. Despite the name, it returns
    ''' every matching row, and with no parameters it returns the entire table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemCheckOut

        Try

            Dim aryWhere As New Generic.List(Of String)

            Dim strSelect As String = "SELECT [ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID] FROM [iItemCheckOut]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                aryWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aryWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")
            End If

            Using scmSelect As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                ' Because each clause refers to the parameter by its own name, the order of
                ' aspParams has no effect on which rows are returned.
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSelect)
                    Dim dsiItemCheckOut As New clsDsiItemCheckOut
                    sdaAdapter.Fill(dsiItemCheckOut, "iItemCheckOut")
                    ' The caller receives all rows that meet every condition. Nothing here limits
                    ' the result to one row.
                    Return dsiItemCheckOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
