' Reads and writes rows of the iPreBuiltTransfer table (PreBuiltTransferID, ItemID,
' PreBuiltQuantity) through parameterized SqlClient commands. Each operation comes in overloads
' that open their own connection from gConnectionString, run on a caller's already-open
' connection, or run on a caller's connection and transaction, so several calls can share one unit
' of work. Inserts either let the database assign the key and read it back with SELECT @@Identity
' on the same connection, or write a key the caller supplies. The ParamArray Update and select
' methods build their SET or WHERE text from SqlParameter names, so each name must match a column.
' Every failure other than a thread abort is rewrapped as an ApplicationException naming the
' method and table, with the original kept as the inner exception.
Option Strict On
Option Explicit On


Imports ApplicationVariables
Imports System.Data.SqlClient
Imports System.Threading


Partial Friend NotInheritable Class clsDbiPreBuiltTransfer

    'Inserter methods

    Friend Shared Function Insert(ByVal lngItemID As Long, _
                                  ByVal intPreBuiltQuantity As Integer) As Long
        ' Opens a private connection so the insert and the @@Identity read run in the same
        ' session. @@Identity reports the last identity value made in that session, so running the
        ' SELECT on another connection would not return this row's key.
        Try
            Dim strSql As String = "INSERT INTO [iPreBuiltTransfer] ([ItemID], [PreBuiltQuantity]) VALUES (@ItemID, @PreBuiltQuantity)"
            Dim scConnection As New SqlConnection(gConnectionString)
            Using scConnection
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                    scCommand.ExecuteNonQuery()
                End Using

                ' Must follow the INSERT on the same open connection. If the insert produced no
                ' identity value, @@Identity is NULL and CLng of DBNull fails, which reaches the
                ' caller through the catch below as an ApplicationException.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    Insert = CLng(scCommand.ExecuteScalar)
                End Using

                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            ' ex.Message is copied into the new message and ex is kept as InnerException, so the
            ' SqlClient error stays visible either way.
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Insert: Error inserting record to table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Writes a row whose PreBuiltTransferID the caller chooses, so nothing is read back. A
    ''' duplicate key or a value the table rejects fails at the server and is rewrapped below.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngPreBuiltTransferID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intPreBuiltQuantity As Integer)
        Try
            Dim strSql As String = "INSERT INTO [iPreBuiltTransfer] ([PreBuiltTransferID], [ItemID], [PreBuiltQuantity]) VALUES (@PreBuiltTransferID, @ItemID, @PreBuiltQuantity)"
            Dim scConnection As New SqlConnection(gConnectionString)
            Using scConnection
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Insert: Error inserting record to table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the caller's connection, which must already be open. The method neither opens nor
    ''' closes it, so the caller keeps ownership. If that connection has a pending local
    ''' transaction, SqlClient refuses a command with no Transaction set, so use the transaction
    ''' overload then.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal lngItemID As Long, _
                                  ByVal intPreBuiltQuantity As Integer) As Long
        Try
            Dim strSql As String = "INSERT INTO [iPreBuiltTransfer] ([ItemID], [PreBuiltQuantity]) VALUES (@ItemID, @PreBuiltQuantity)"
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                scCommand.ExecuteNonQuery()
            End Using

            ' The identity read shares the caller's connection with the INSERT above, and that is
            ' what ties the returned value to this row. Keep the two commands adjacent, because
            ' another identity-producing insert on the same connection in between would change
            ' @@Identity.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                Insert = CLng(scCommand.ExecuteScalar)
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Insert: Error inserting record to table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Caller-keyed insert on a caller-owned, open connection. Nothing is returned and the
    ''' connection is left open.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal lngPreBuiltTransferID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intPreBuiltQuantity As Integer)
        Try
            Dim strSql As String = "INSERT INTO [iPreBuiltTransfer] ([PreBuiltTransferID], [ItemID], [PreBuiltQuantity]) VALUES (@PreBuiltTransferID, @ItemID, @PreBuiltQuantity)"
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Insert: Error inserting record to table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal lngItemID As Long, _
                                  ByVal intPreBuiltQuantity As Integer) As Long
        Try
            Dim strSql As String = "INSERT INTO [iPreBuiltTransfer] ([ItemID], [PreBuiltQuantity]) VALUES (@ItemID, @PreBuiltQuantity)"
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                scCommand.ExecuteNonQuery()
            End Using

            ' The transaction must be passed here too, because on a connection with a pending
            ' transaction SqlClient rejects a command whose Transaction is unset.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = CLng(scCommand.ExecuteScalar)
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Insert: Error inserting record to table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Caller-keyed insert inside the caller's transaction. Commit or rollback is left to the
    ''' caller.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngPreBuiltTransferID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intPreBuiltQuantity As Integer)
        Try
            Dim strSql As String = "INSERT INTO [iPreBuiltTransfer] ([PreBuiltTransferID], [ItemID], [PreBuiltQuantity]) VALUES (@PreBuiltTransferID, @ItemID, @PreBuiltQuantity)"
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Insert: Error inserting record to table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub


    'Updater methods

    Friend Shared Sub Update(ByVal lngPreBuiltTransferID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intPreBuiltQuantity As Integer)
        ' Overwrites both data columns of the row matching lngPreBuiltTransferID. When no row has
        ' that key the UPDATE affects zero rows, and because the count from ExecuteNonQuery is
        ' discarded, the call returns without any sign of it.
        Try
            Dim strSql As String = "UPDATE [iPreBuiltTransfer] SET [ItemID] = @ItemID, [PreBuiltQuantity] = @PreBuiltQuantity WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Dim scConnection As New SqlConnection(gConnectionString)
            Using scConnection
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Update: Error updating record in table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update: only the columns named by the supplied parameters are written, and the other
    ''' columns keep their values.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngPreBuiltTransferID As Long, ByVal ParamArray aspParams As SqlParameter())
        Try
            Dim lstSetStatements As New List(Of String)
            ' Each parameter name doubles as the column name. For example, a parameter named
            ' @PreBuiltQuantity with Value 4 becomes the clause [PreBuiltQuantity] =
            ' @PreBuiltQuantity, and two parameters are joined with a comma into one SET list.
            For Each spCurrent As SqlParameter In aspParams
                ' The name serves both as the SQL variable and, once stripped of '@', as the
                ' column, so a name without the prefix would yield invalid SQL. This throw sits
                ' inside the Try, so it reaches the caller wrapped by the generic catch as an
                ' Update error.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                lstSetStatements.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' With an empty ParamArray the SET list is empty and the server rejects the statement,
            ' which is reported through the catch below. A parameter named @PreBuiltTransferID
            ' would put the key column into the SET list and repeat the name the method adds next.
            Dim strSql As String = "UPDATE [iPreBuiltTransfer] SET " & String.Join(", ", lstSetStatements.ToArray()) & " WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Dim scConnection As New SqlConnection(gConnectionString)
            Using scConnection
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                    ' The caller's SqlParameter objects are added to this command's collection.
                    ' SqlClient does not let one SqlParameter belong to two collections, so build
                    ' new parameter objects for each call rather than reusing them.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Update: Error updating record in table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Full update on a caller-owned, already-open connection. The connection is left open
    ''' afterwards.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngPreBuiltTransferID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intPreBuiltQuantity As Integer)
        Try
            Dim strSql As String = "UPDATE [iPreBuiltTransfer] SET [ItemID] = @ItemID, [PreBuiltQuantity] = @PreBuiltQuantity WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Update: Error updating record in table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update on the caller's open connection. It builds the SET list the same way as the
    ''' self-connecting overload: one clause per parameter, with the column taken from the name
    ''' minus its leading '@'.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngPreBuiltTransferID As Long, _
                             ByVal ParamArray aspParams As SqlParameter())
        Try
            Dim lstSetStatements As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                ' TrimStart removes every leading '@', so a name like @@ItemID would also map to
                ' [ItemID].
                lstSetStatements.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSql As String = "UPDATE [iPreBuiltTransfer] SET " & String.Join(", ", lstSetStatements.ToArray()) & " WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Update: Error updating record in table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Full update enlisted in stTransaction, which must belong to scConnection. The change becomes
    ''' permanent only when the caller commits.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngPreBuiltTransferID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intPreBuiltQuantity As Integer)
        Try
            Dim strSql As String = "UPDATE [iPreBuiltTransfer] SET [ItemID] = @ItemID, [PreBuiltQuantity] = @PreBuiltQuantity WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PreBuiltQuantity", SqlDbType.Int).Value = intPreBuiltQuantity
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Update: Error updating record in table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update inside the caller's transaction, following the same name-to-column rules and
    ''' the same empty-list behaviour as the other ParamArray overloads.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngPreBuiltTransferID As Long, _
                             ByVal ParamArray aspParams As SqlParameter())

        Try
            Dim lstSetStatements As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                lstSetStatements.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSql As String = "UPDATE [iPreBuiltTransfer] SET " & String.Join(", ", lstSetStatements.ToArray()) & " WHERE [PreBuiltTransferID] = @PreBuiltTransferID"
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@PreBuiltTransferID", SqlDbType.BigInt).Value = lngPreBuiltTransferID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.Update: Error updating record in table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Sub


    'Select methods

    Friend Shared Function GetDataRow() As clsDriPreBuiltTransfer
        ' Returns the first row the unfiltered SELECT yields, or Nothing when the table is empty,
        ' because the return value is never assigned in that case. The query has no ORDER BY, so
        ' which row counts as first is left to the server.
        Try
            Dim strSql As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            Dim scConnection As New SqlConnection(gConnectionString)
            Using scConnection
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable = New clsDtiPreBuiltTransfer
                            ' Fill leaves an already-open connection open. The DirectCast below
                            ' succeeds only if the rows this table creates are
                            ' clsDriPreBuiltTransfer instances; otherwise the InvalidCastException
                            ' is rewrapped by the catch.
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                GetDataRow = DirectCast(dtTable.Rows(0), clsDriPreBuiltTransfer)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match lookup: each parameter becomes an equality test on the column of the same name,
    ''' the tests are ANDed, and the first matching row is returned, or Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriPreBuiltTransfer
        Try
            Dim lstWhereStatements As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                ' Trim strips '@' from both ends of the name, unlike the TrimStart used by Update.
                ' Example: parameters @ItemID = 12 and @PreBuiltQuantity = 3 produce WHERE
                ' [ItemID] = @ItemID AND [PreBuiltQuantity] = @PreBuiltQuantity.
                lstWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSql As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            ' With no parameters no WHERE clause is added, so the call behaves like the
            ' parameterless GetDataRow and returns whichever row comes first.
            If lstWhereStatements.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereStatements.ToArray, " AND ")
            End If

            Dim scConnection As New SqlConnection(gConnectionString)
            Using scConnection
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' As in Update, these SqlParameter objects join this command's collection and
                    ' should not be reused in a later call.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable = New clsDtiPreBuiltTransfer
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                GetDataRow = DirectCast(dtTable.Rows(0), clsDriPreBuiltTransfer)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like the filtered GetDataRow, except that a parameter whose Value is a String is
    ''' compared with LIKE. The caller therefore supplies any wildcards inside the value itself.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriPreBuiltTransfer
        Try
            Dim lstWhereStatements As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                ' The choice follows the runtime type of Value, not the parameter's SqlDbType. A
                ' String value such as 'A%' yields [Col] LIKE @Col, while a Long, an Integer or a
                ' Nothing value yields [Col] = @Col.
                If TypeOf spCurrent.Value Is String Then
                    lstWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhereStatements.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next

            Dim strSql As String = "SELECT [PreBuiltTransferID], [ItemID], [PreBuiltQuantity] FROM [iPreBuiltTransfer]"
            If lstWhereStatements.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereStatements.ToArray, " AND ")
            End If

            Dim scConnection As New SqlConnection(gConnectionString)
            Using scConnection
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable = New clsDtiPreBuiltTransfer
                            sdaAdapter.Fill(dtTable)
                            ' Only the first match is returned. There is no ORDER BY here either,
                            ' so when a loose pattern matches several rows, which one is chosen is
                            ' not fixed by this query.
                            If dtTable.Rows.Count > 0 Then
                                GetDataRowLike = DirectCast(dtTable.Rows(0), clsDriPreBuiltTransfer)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As ThreadAbortException
            'catch this to prevent it from going into the generic catch below
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPreBuiltTransfer.GetDataRow: Error retrieving data from table ""iPreBuiltTransfer"": " & ex.Message, ex)
        End Try
    End Function

End Class
