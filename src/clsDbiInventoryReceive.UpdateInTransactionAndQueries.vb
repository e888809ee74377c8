' Reads and writes rows of the iInventoryReceive table through SqlClient, returning results as the
' typed clsDtiInventoryReceive table or as its first row cast to clsDriInventoryReceive. The two
' Update methods run on a connection and transaction supplied by the caller, while each read opens
' its own connection from ApplicationVariables.gConnectionString and releases it before returning.
' The ParamArray overloads strip the leading '@' from each SqlParameter's name to get a column
' name, so filters and partial updates are built from parameter names alone. Sort text is spliced
' into the SQL only after IsValidOrderBy accepts it. Each method rethrows ThreadAbortException
' unchanged and wraps any other failure, including its own validation errors, in an
' ApplicationException prefixed with a class and method label.
Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiInventoryReceive


    ''' <summary>
    ''' Overwrites every data column of the row whose InventoryReceiveID matches, inside the
    ''' caller's transaction. The caller must pass an open connection and a transaction started on
    ''' it, and stays responsible for committing or rolling back. The affected row count is not
    ''' checked, so an ID that matches no row completes without error.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryReceiveID As Long, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String)

        Try

            Dim strSQL As String = "UPDATE [iInventoryReceive] SET [InventoryReceiveDate] = @InventoryReceiveDate, [InventoryReceiveUserName] = @InventoryReceiveUserName, [InventoryItemTrackingID] = @InventoryItemTrackingID, [InventoryReceiveQuantity] = @InventoryReceiveQuantity, [InventoryReceivePONumber] = @InventoryReceivePONumber, [InventoryReceiveSupplier] = @InventoryReceiveSupplier, [InventoryReceiveCustomer] = @InventoryReceiveCustomer, [InventoryReceiveNote] = @InventoryReceiveNote WHERE [InventoryReceiveID] = @InventoryReceiveID"

            ' Passing stTransaction is needed because SqlClient refuses to run a command on a
            ' connection with a pending local transaction unless the command carries that
            ' transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Each parameter is typed explicitly; the NVarChar ones are given no size, so
                ' SqlClient sizes them from the value when the command runs.
                scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID
                scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                ' The returned row count is discarded.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is so that a thread abort is not disguised as a data error by the
            ' wrapper below.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException, and the prefix tells the caller
            ' which table and operation failed.
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.Update: " & _
                            "Error updating record in table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryReceiveID As Long, ByVal ParamArray aspParams As SqlParameter())

        ' Collects one "[column] = @name" fragment per parameter, in the order given.
        Dim liParams As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams
                ' Names without '@' are refused because the column name is derived by removing it;
                ' this exception is caught below and rewrapped like any other.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A parameter named @InventoryReceiveNote yields "[InventoryReceiveNote] =
                ' @InventoryReceiveNote", so every parameter name must match a real column of the
                ' table.
                liParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With @InventoryReceiveQuantity and @InventoryReceiveNote this builds UPDATE
            ' [iInventoryReceive] SET [InventoryReceiveQuantity] = @InventoryReceiveQuantity,
            ' [InventoryReceiveNote] = @InventoryReceiveNote WHERE [InventoryReceiveID] =
            ' @InventoryReceiveID.
            Dim strSQL As String = "UPDATE [iInventoryReceive] SET " & String.Join(", ", liParams.ToArray) & " WHERE [InventoryReceiveID] = @InventoryReceiveID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID

                ' The caller's SqlParameter objects are attached directly rather than copied;
                ' SqlClient lets a parameter belong to only one collection, so the same instances
                ' cannot be added to another command while this one holds them.
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                          "clsDbiInventoryReceive.Update: " & _
                          "Error updating record in table ""iInventoryReceive"": " & _
                          ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns the first row of an unfiltered, unordered SELECT of the whole table, or Nothing when
    ''' the table is empty. Without ORDER BY, SQL does not define which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriInventoryReceive

        Dim driInventoryReceive As clsDriInventoryReceive = Nothing

        Try

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

            ' A connection of its own per call; the Using blocks close and release it even when
            ' Fill throws.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiInventoryReceive As New clsDtiInventoryReceive

                            ' Fill loads every row of the result into the typed table, although
                            ' only the first is kept.
                            sdaAdapter.Fill(dtiInventoryReceive)

                            ' Only row 0 is taken; any further rows are dropped without notice.
                            If dtiInventoryReceive.Rows.Count > 0 Then
                                ' The cast relies on the typed table holding
                                ' clsDriInventoryReceive rows; otherwise InvalidCastException is
                                ' raised and wrapped below.
                                driInventoryReceive = CType(dtiInventoryReceive.Rows(0), clsDriInventoryReceive)
                            End If

                        End Using

                    End Using

                End Using

                ' Closes explicitly before End Using; disposal closes the connection on the
                ' exception path as well.
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataRow: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        ' Nothing here means no row was found; failures never reach this line because they throw.
        Return driInventoryReceive

    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriInventoryReceive

        Dim driInventoryReceive As clsDriInventoryReceive = Nothing

        Try

            Dim liParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends, unlike TrimStart in the partial Update, so a
                ' trailing '@' on a name would also be dropped from the column name.
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If liParams.Count > 0 Then
                ' With @InventoryReceiveUserName and @InventoryItemTrackingID the query ends in
                ' WHERE [InventoryReceiveUserName] = @InventoryReceiveUserName AND
                ' [InventoryItemTrackingID] = @InventoryItemTrackingID. Join is the Visual Basic
                ' runtime function and behaves like String.Join here.
                strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The same parameter objects that named the columns now supply their values,
                    ' so name and value always stay paired.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiInventoryReceive As New clsDtiInventoryReceive

                            sdaAdapter.Fill(dtiInventoryReceive)

                            If dtiInventoryReceive.Rows.Count > 0 Then
                                driInventoryReceive = CType(dtiInventoryReceive.Rows(0), clsDriInventoryReceive)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataRow: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return driInventoryReceive

    End Function

    ''' <summary>
    ''' Like the ParamArray GetDataRow, but parameters holding a String are matched with LIKE and
    ''' all others with =, and the first matching row is returned, or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriInventoryReceive

        Dim driInventoryReceive As clsDriInventoryReceive = Nothing

        Try

            Dim liParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test is on the runtime type of Value, not on SqlDbType, so a parameter
                ' declared NVarChar whose value is DBNull.Value or Nothing takes the = branch.
                If TypeOf spParam.Value Is String Then
                    ' No wildcards are added here; pattern characters such as % or _ come from the
                    ' caller's value, so a value of 'PO-12%' matches any PO number starting with
                    ' PO-12.
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If liParams.Count > 0 Then
                strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiInventoryReceive As New clsDtiInventoryReceive

                            sdaAdapter.Fill(dtiInventoryReceive)

                            If dtiInventoryReceive.Rows.Count > 0 Then
                                driInventoryReceive = CType(dtiInventoryReceive.Rows(0), clsDriInventoryReceive)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataRow: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return driInventoryReceive

    End Function

    ''' <summary>
    ''' Looks up one row by its key and returns Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngInventoryReceiveID As Long) As clsDriInventoryReceive

        Dim driInventoryReceive As clsDriInventoryReceive = Nothing

        Try

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' AddWithValue infers BigInt from the Long argument, the same type Update
                    ' declares explicitly for this column.
                    scCommand.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiInventoryReceive As New clsDtiInventoryReceive

                            sdaAdapter.Fill(dtiInventoryReceive)

                            If dtiInventoryReceive.Rows.Count > 0 Then
                                driInventoryReceive = CType(dtiInventoryReceive.Rows(0), clsDriInventoryReceive)
                            End If

                        End Using

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataRow: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return driInventoryReceive

    End Function

    ''' <summary>
    ''' Loads every row of the table, unfiltered and unordered. On success the result is never
    ''' Nothing, though it may have no rows.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiInventoryReceive

        Dim dtiInventoryReceive As clsDtiInventoryReceive = Nothing

        Try

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        ' Created outside a Using block because the filled table is handed to the
                        ' caller, who then owns it.
                        dtiInventoryReceive = New clsDtiInventoryReceive

                        sdaAdapter.Fill(dtiInventoryReceive)

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataTable: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return dtiInventoryReceive

    End Function

    ''' <summary>
    ''' Same as GetDataTable but sorted; strOrderBy is pasted into the SQL text, so it must pass
    ''' IsValidOrderBy first, and Nothing or empty is refused.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryReceive

        Dim dtiInventoryReceive As clsDtiInventoryReceive = Nothing

        Try

            ' The check runs before any connection is opened; its exception is caught below and
            ' rewrapped, so the caller sees it inside the GetDataTable-prefixed message.
            If Not IsValidOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Column names in ORDER BY cannot be passed as SqlParameters, so the validated text is
            ' concatenated instead.
            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        dtiInventoryReceive = New clsDtiInventoryReceive

                        sdaAdapter.Fill(dtiInventoryReceive)

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataTable: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return dtiInventoryReceive

    End Function

    ''' <summary>
    ''' Returns every row matching all parameters by equality, or the whole table when no parameters
    ''' are given.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryReceive

        Dim dtiInventoryReceive As clsDtiInventoryReceive = Nothing

        Try

            Dim liParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If liParams.Count > 0 Then
                strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        dtiInventoryReceive = New clsDtiInventoryReceive

                        sdaAdapter.Fill(dtiInventoryReceive)

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataTable: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return dtiInventoryReceive

    End Function

    ''' <summary>
    ''' Filters like the ParamArray GetDataTable and sorts like GetDataTableSort; the WHERE text is
    ''' appended before ORDER BY because SQL requires that order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryReceive

        Dim dtiInventoryReceive As clsDtiInventoryReceive = Nothing

        Try

            Dim liParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If liParams.Count > 0 Then
                strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            End If

            ' Validated after the WHERE text is built but still before connecting, so a rejected
            ' sort does no database work.
            If Not IsValidOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' For example, one parameter @InventoryReceiveSupplier and a sort of
            ' "InventoryReceiveDate DESC" give ... WHERE [InventoryReceiveSupplier] =
            ' @InventoryReceiveSupplier ORDER BY InventoryReceiveDate DESC.
            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        dtiInventoryReceive = New clsDtiInventoryReceive

                        sdaAdapter.Fill(dtiInventoryReceive)

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataTable: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return dtiInventoryReceive

    End Function

    ''' <summary>
    ''' Table form of GetDataRowLike: String values use LIKE, other values use =, conditions are
    ''' joined with AND, and all matching rows are returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryReceive

        Dim dtiInventoryReceive As clsDtiInventoryReceive = Nothing

        Try

            Dim liParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    liParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If liParams.Count > 0 Then
                strSQL &= " WHERE " & Join(liParams.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        dtiInventoryReceive = New clsDtiInventoryReceive

                        sdaAdapter.Fill(dtiInventoryReceive)

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                            "clsDbiInventoryReceive.GetDataTable: " & _
                            "Error retrieving data from table ""iInventoryReceive"": " & _
                            ex.Message, ex)

        End Try

        Return dtiInventoryReceive

    End Function

    ' Accepts only a comma-separated list of known columns, each optionally followed by ASC or DESC.
    Private Shared Function IsValidOrderBy(ByVal strOrderBy As String) As Boolean

        ' The only names accepted, compared without regard to letter case, either bare or wrapped
        ' in square brackets.
        Dim astrColumns As String() = {"InventoryReceiveID", "InventoryReceiveDate", "InventoryReceiveUserName", "InventoryItemTrackingID", "InventoryReceiveQuantity", "InventoryReceivePONumber", "InventoryReceiveSupplier", "InventoryReceiveCustomer", "InventoryReceiveNote"}

        ' Nothing or empty text is refused, so the Sort methods always need a sort expression.
        If String.IsNullOrEmpty(strOrderBy) Then
            Return False
        End If

        ' "InventoryReceiveDate DESC, [InventoryReceiveID]" splits into two parts, each checked on
        ' its own; a single failing part rejects the whole string.
        For Each strPart As String In strOrderBy.Split(","c)

            ' Only spaces separate words; a tab stays inside a word, so a column and direction
            ' separated by a tab form one unknown name and are rejected.
            Dim astrWords As String() = strPart.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

            ' An empty part, as left by a doubled or trailing comma, or a part with more than a
            ' column and a direction, is rejected.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 Then
                Return False
            End If

            Dim blnKnownColumn As Boolean = False
            For Each strColumn As String In astrColumns
                ' "inventoryreceiveid" and "[INVENTORYRECEIVEID]" both match; anything else, such
                ' as an expression, a function call or text with a semicolon, leaves
                ' blnKnownColumn False.
                If String.Equals(astrWords(0), strColumn, StringComparison.OrdinalIgnoreCase) OrElse _
                   String.Equals(astrWords(0), "[" & strColumn & "]", StringComparison.OrdinalIgnoreCase) Then
                    blnKnownColumn = True
                End If
            Next

            If Not blnKnownColumn Then
                Return False
            End If

            ' The optional second word must be ASC or DESC, in any letter case.
            If astrWords.Length = 2 AndAlso _
               Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                    String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Return False
            End If

        Next

        ' Reached only when every part passed, so the text holds nothing but listed column names,
        ' their brackets, spaces, commas and directions.
        Return True

    End Function

End Class
