' Reads and writes rows of the iReceivedItem table through ADO.NET SqlCommand objects, as shared
' members of clsDbiReceivedItem. The Update overloads run on a connection that the caller opens
' and owns, and optionally on the caller's transaction. They either write all six non-key columns
' or only the columns named by caller-built SqlParameter objects. The GetDataRow, GetDataRowLike
' and GetDataTable functions each open their own connection from
' ApplicationVariables.gConnectionString, fill a clsDtiReceivedItem table through a
' SqlDataAdapter, and return that table or its first row. Every member rethrows
' ThreadAbortException unchanged and wraps any other failure in an ApplicationException whose
' message names the method and table and whose InnerException is the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiReceivedItem

    ''' <summary>
    ''' Update the data table row matching the primary key in the strongly typed data row.
    ''' </summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="guidiReceivedItemID">The primary key of the record to update.</param>
    ''' <param name="decPurchaseOrderItemID">The value to place in the database for this column.</param>
    ''' <param name="intReceivedQuantity">The value to place in the database for this column.</param>
    ''' <param name="dtReceivedDate">The value to place in the database for this column.</param>
    ''' <param name="blnReceivedSentToMYOB">The value to place in the database for this column.</param>
    ''' <param name="decInventoryID">The value to place in the database for this column.</param>
    ''' <param name="blnReceivedItemIsItem">The value to place in the database for this column.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                ByVal guidiReceivedItemID As System.Guid, _
                                ByVal decPurchaseOrderItemID As System.Nullable(Of Decimal), _
                                ByVal intReceivedQuantity As System.Nullable(Of Int32), _
                                ByVal dtReceivedDate As System.Nullable(Of DateTime), _
                                ByVal blnReceivedSentToMYOB As System.Nullable(Of Boolean), _
                                ByVal decInventoryID As System.Nullable(Of Decimal), _
                                ByVal blnReceivedItemIsItem As System.Nullable(Of Boolean))

        Dim strSQL As String

        Try

            ' Every non-key column is assigned, so a call overwrites the whole row; use the
            ' ParamArray overload to change only some columns.
            strSQL = "UPDATE [iReceivedItem] SET " & _
                    "[PurchaseOrderItemID] = @PurchaseOrderItemID, " & _
                    "[ReceivedQuantity] = @ReceivedQuantity, " & _
                    "[ReceivedDate] = @ReceivedDate, " & _
                    "[ReceivedSentToMYOB] = @ReceivedSentToMYOB, " & _
                    "[InventoryID] = @InventoryID, " & _
                    "[ReceivedItemIsItem] = @ReceivedItemIsItem " & _
                    "WHERE [iReceivedItemID] = @iReceivedItemID"

            ' scConnection is neither opened nor closed here: it must already be open, and it
            ' stays open afterwards. No transaction is set on the command, so if scConnection has
            ' a pending local transaction, SqlClient refuses to execute; use the overload that
            ' takes stTransaction in that case.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The key is used only in the WHERE clause and is never changed by this statement.
                scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
                ' A nullable argument without a value is sent as DBNull.Value, so passing Nothing
                ' writes SQL NULL into that column rather than leaving it unchanged. A present
                ' value is sent with a fixed SqlDbType rather than an inferred one.
                If Not decPurchaseOrderItemID.HasValue Then
                    scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
                End If
                If Not intReceivedQuantity.HasValue Then
                    scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
                End If
                If Not dtReceivedDate.HasValue Then
                    scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
                End If
                If Not blnReceivedSentToMYOB.HasValue Then
                    scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
                End If
                If Not decInventoryID.HasValue Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                If Not blnReceivedItemIsItem.HasValue Then
                    scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
                End If

                ' The affected-row count is discarded, so a key that matches no row leaves the
                ' table unchanged and raises no error.
                scCommand.ExecuteNonQuery()

            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            ' ThreadAbortException is passed on as is, so it is not wrapped by the general handler
            ' below.
            Throw

        Catch ex As Exception
            ' Any other failure, including a SqlException from the server, becomes an
            ' ApplicationException whose message starts with the method and table name and whose
            ' InnerException keeps the original.
            Throw New System.ApplicationException("clsDbiReceivedItem.Update: " & _
                "Error updating record in table ""iReceivedItem"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Update the data table row matching the primary key with the given column values.
    ''' </summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="guidiReceivedItemID">The primary key of the record to update.</param>
    ''' <param name="aspParams">An array of parameters, each named after the column it sets.</param> 
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                ByVal guidiReceivedItemID As System.Guid, _
                                ByVal ParamArray aspParams As SqlParameter())

        ' Collects one "[Column] = @Column" fragment per parameter for the SET clause.
        Dim aastrValues As New List(Of String)
        Dim strSQL As String

        Try

            ' Parameters are used in the order given, and each column name is the parameter name
            ' without its leading '@'. For example, @ReceivedQuantity and @ReceivedDate give SET
            ' [ReceivedQuantity] = @ReceivedQuantity, [ReceivedDate] = @ReceivedDate.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This exception is raised inside the Try, so the general Catch below wraps it
                    ' again. The caller sees it as the InnerException of the "Error updating
                    ' record" exception.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' TrimStart removes every leading '@'. Apart from that the name is used
                    ' verbatim, so it must match a column of iReceivedItem or the server rejects
                    ' the statement.
                    aastrValues.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With an empty aspParams the SET list is empty and the text is not a valid UPDATE, so
            ' the call fails at the server and surfaces as the wrapped ApplicationException.
            strSQL = "UPDATE [iReceivedItem] SET " & _
                        String.Join(", ", aastrValues.ToArray()) & _
                        " WHERE [iReceivedItemID] = @iReceivedItemID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
                ' The caller's SqlParameter objects are attached as they are, so their Value,
                ' SqlDbType and DBNull settings reach the server unchanged. A parameter already
                ' held by another SqlParameterCollection makes AddRange throw.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.Update: " & _
                "Error updating record in table ""iReceivedItem"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Update the data table row matching the primary key in the strongly typed data row.
    ''' </summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to use.</param>
    ''' <param name="guidiReceivedItemID">The primary key of the record to update.</param>
    ''' <param name="decPurchaseOrderItemID">The value to place in the database for this column.</param>
    ''' <param name="intReceivedQuantity">The value to place in the database for this column.</param>
    ''' <param name="dtReceivedDate">The value to place in the database for this column.</param>
    ''' <param name="blnReceivedSentToMYOB">The value to place in the database for this column.</param>
    ''' <param name="decInventoryID">The value to place in the database for this column.</param>
    ''' <param name="blnReceivedItemIsItem">The value to place in the database for this column.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                ByVal stTransaction As SqlTransaction, _
                                ByVal guidiReceivedItemID As System.Guid, _
                                ByVal decPurchaseOrderItemID As System.Nullable(Of Decimal), _
                                ByVal intReceivedQuantity As System.Nullable(Of Int32), _
                                ByVal dtReceivedDate As System.Nullable(Of DateTime), _
                                ByVal blnReceivedSentToMYOB As System.Nullable(Of Boolean), _
                                ByVal decInventoryID As System.Nullable(Of Decimal), _
                                ByVal blnReceivedItemIsItem As System.Nullable(Of Boolean))

        Dim strSQL As String

        Try

            strSQL = "UPDATE [iReceivedItem] SET " & _
                    "[PurchaseOrderItemID] = @PurchaseOrderItemID, " & _
                    "[ReceivedQuantity] = @ReceivedQuantity, " & _
                    "[ReceivedDate] = @ReceivedDate, " & _
                    "[ReceivedSentToMYOB] = @ReceivedSentToMYOB, " & _
                    "[InventoryID] = @InventoryID, " & _
                    "[ReceivedItemIsItem] = @ReceivedItemIsItem " & _
                    "WHERE [iReceivedItemID] = @iReceivedItemID"

            ' The command is enlisted in stTransaction, which must belong to scConnection. The
            ' change becomes permanent only when the caller commits, and a rollback undoes it; the
            ' connection is not opened or closed here.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
                ' The null mapping is the same as in the overload without a transaction: Nothing
                ' becomes DBNull.Value and overwrites the column with NULL.
                If Not decPurchaseOrderItemID.HasValue Then
                    scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
                End If
                If Not intReceivedQuantity.HasValue Then
                    scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
                End If
                If Not dtReceivedDate.HasValue Then
                    scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
                End If
                If Not blnReceivedSentToMYOB.HasValue Then
                    scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
                End If
                If Not decInventoryID.HasValue Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                If Not blnReceivedItemIsItem.HasValue Then
                    scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
                End If

                ' If this throws, stTransaction is left open. Rolling it back is up to the caller,
                ' since this method only wraps and rethrows.
                scCommand.ExecuteNonQuery()

            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.Update: " & _
                "Error updating record in table ""iReceivedItem"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Update the data table row matching the primary key with the given column values.
    ''' </summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to use.</param>
    ''' <param name="guidiReceivedItemID">The primary key of the record to update.</param>
    ''' <param name="aspParams">An array of parameters, each named after the column it sets.</param> 
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                                ByVal stTransaction As SqlTransaction, _
                                ByVal guidiReceivedItemID As System.Guid, _
                                ByVal ParamArray aspParams As SqlParameter())

        Dim aastrValues As New List(Of String)
        Dim strSQL As String

        Try

            ' The SET list is built the same way as in the overload without a transaction, and
            ' each name must start with '@'.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    aastrValues.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            strSQL = "UPDATE [iReceivedItem] SET " & _
                        String.Join(", ", aastrValues.ToArray()) & _
                        " WHERE [iReceivedItemID] = @iReceivedItemID"

            ' Running inside stTransaction lets the caller commit or roll back several partial
            ' updates together.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
                ' The key parameter is added before the caller's parameters. SqlClient binds
                ' text-command parameters by name, so their order in the collection does not
                ' matter.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.Update: " & _
                "Error updating record in table ""iReceivedItem"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Return the first row of the table in a strongly typed data row.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriReceivedItem

        Dim drReturn As clsDriReceivedItem = Nothing
        Dim strSQL As String

        Try

            ' There is no WHERE or ORDER BY, so every row is read into the table. Which row comes
            ' first is whatever order the server returns, and SQL does not guarantee that order.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            ' Each read opens its own connection from ApplicationVariables.gConnectionString
            ' instead of taking one from the caller, so it takes no part in any caller
            ' transaction.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiReceivedItem
                            ' Fill loads all returned rows, and only the first is kept.
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' DirectCast relies on clsDtiReceivedItem creating its rows as
                                ' clsDriReceivedItem; any other row type would throw
                                ' InvalidCastException. An empty table leaves drReturn as Nothing,
                                ' so callers must check for Nothing.
                                drReturn = DirectCast(dtTable.Rows(0), clsDriReceivedItem)
                            End If
                        End Using
                    End Using
                End Using
                ' Close runs only on success. If Open or Fill throws, the enclosing Using still
                ' disposes the connection.
                scConnection.Close()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataRow: " & _
                "Error retrieving data from table ""iReceivedItem"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function


    ''' <summary>
    ''' Return the first matching row of the table in a strongly typed data row.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters, each filtering the result by the column
    ''' of its name.</param> 
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriReceivedItem

        Dim drReturn As clsDriReceivedItem = Nothing
        Dim aastrWhere As New List(Of String)
        Dim strSQL As String

        Try
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            ' Each parameter becomes an equality test on the column of its name, and the tests are
            ' joined with AND. For example, @InventoryID and @ReceivedItemIsItem give WHERE
            ' [InventoryID] = @InventoryID AND [ReceivedItemIsItem] = @ReceivedItemIsItem.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name. A parameter whose Value is
                    ' DBNull.Value compares the column to NULL with '=', which matches no row
                    ' under SQL Server's default ANSI_NULLS setting.
                    aastrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause, so the result is the same as the
            ' parameterless GetDataRow.
            If aastrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aastrWhere.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Every placeholder in the WHERE clause was generated from one of these
                    ' parameters' own names, so each one has a value bound by name.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiReceivedItem
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' Only the first of possibly several matching rows is returned, in
                                ' the server's unspecified order. The result is Nothing when none
                                ' match.
                                drReturn = DirectCast(dtTable.Rows(0), clsDriReceivedItem)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataRow: " & _
                "Error retrieving data from table ""iReceivedItem"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function


    ''' <summary>
    ''' Return the first matching row of the table in a strongly typed data row, using the LIKE operator to compare strings.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters, each filtering the result by the column
    ''' of its name.</param> 
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriReceivedItem

        Dim drReturn As clsDriReceivedItem = Nothing
        Dim aastrWhere As New List(Of String)
        Dim strSQL As String

        Try
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            ' A parameter whose Value is a String is compared with LIKE, so '%' and '_' in that
            ' value act as wildcards. Any other value, including DBNull.Value or Nothing, is
            ' compared with '='.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The test looks at the runtime type of Value, not at SqlDbType. A parameter
                    ' declared as a string type but holding a non-String value still gets '='. For
                    ' example, a Value of "AB%" gives a LIKE test that matches values starting
                    ' with AB.
                    If TypeOf spParam.Value Is String Then
                        aastrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        aastrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            ' With no parameters there is no WHERE clause, and the first row of the whole table is
            ' returned.
            If aastrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aastrWhere.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiReceivedItem
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' Only the first matching row is kept, in unspecified order. The
                                ' result is Nothing if no row matches.
                                drReturn = DirectCast(dtTable.Rows(0), clsDriReceivedItem)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataRow: " & _
                "Error retrieving data from table ""iReceivedItem"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function


    ''' <summary>
    ''' Return the table row matching the primary key values in the strongly typed data table.
    ''' </summary>
    ''' <param name="guidiReceivedItemID">The primary key of the record to select.</param>
    Friend Shared Function GetDataRow(ByVal guidiReceivedItemID As System.Guid) As clsDriReceivedItem

        Dim drReturn As clsDriReceivedItem = Nothing
        Dim strSQL As String

        Try

            ' Filters on [iReceivedItemID] only; the other columns play no part in the match.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem] WHERE [iReceivedItemID] = @iReceivedItemID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers SqlDbType.UniqueIdentifier from the Guid argument, the
                    ' same type the Update overloads set explicitly for this key.
                    scCommand.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiReceivedItem
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                ' The result is Nothing when no row has this key, so callers must
                                ' test it before reading any column.
                                drReturn = DirectCast(dtTable.Rows(0), clsDriReceivedItem)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataRow: " & _
                "Error retrieving data from table ""iReceivedItem"": " & ex.Message, ex)
        End Try

        Return drReturn

    End Function


    ''' <summary>
    ''' Return all rows of the table in a strongly typed data table.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiReceivedItem

        Dim dtReturn As clsDtiReceivedItem
        Dim strSQL As String

        Try

            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' The table is created inside the Try, so on failure the method throws and
                        ' returns no partial table. On success the table holds every row, or none
                        ' if iReceivedItem is empty, and is never Nothing.
                        dtReturn = New clsDtiReceivedItem
                        sdaAdapter.Fill(dtReturn)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: " & _
                "Error retrieving data from table ""iReceivedItem"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function


    ''' <summary>
    ''' Return all rows of the table in a strongly typed data table.
    ''' </summary>
    ''' <param name="strOrderBy">The text of the ORDER BY clause.</param> 
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiReceivedItem

        Dim dtReturn As clsDtiReceivedItem
        Dim strSQL As String

        Try

            ' Pattern for one sort item: optional whitespace, one of the seven selected column
            ' names with optional brackets, then an optional ASC or DESC.
            Const strColumn As String = "\s*\[?(iReceivedItemID|PurchaseOrderItemID|ReceivedQuantity|ReceivedDate|ReceivedSentToMYOB|InventoryID|ReceivedItemIsItem)\]?(\s+(ASC|DESC))?\s*"
            ' strOrderBy is concatenated into the SQL, because ORDER BY column names cannot be
            ' sent as SqlParameter values. So the whole string must be one or more comma-separated
            ' items matching the pattern, case-insensitively. For example, "ReceivedDate DESC,
            ' [InventoryID]" passes, while an empty string or "ReceivedDate, Notes" fails. A
            ' Nothing strOrderBy makes IsMatch throw ArgumentNullException, which is wrapped like
            ' any other error.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^" & strColumn & "(," & strColumn & ")*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' This is thrown inside the Try, so the caller receives it as the InnerException
                ' of the GetDataTable error. The "Invalid sort order" text also appears in the
                ' outer message.
                Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Only text that passed the pattern check above reaches this concatenation.
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem] ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dtReturn = New clsDtiReceivedItem
                        sdaAdapter.Fill(dtReturn)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: " & _
                "Error retrieving data from table ""iReceivedItem"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function


    ''' <summary>
    ''' Return specific rows of the table in a strongly typed data table.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters, each filtering the result by the column
    ''' of its name.</param> 
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtiReceivedItem

        Dim aastrWhere As New List(Of String)
        Dim dtReturn As clsDtiReceivedItem
        Dim strSQL As String

        Try
            strSQL = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"

            ' Builds the same AND-joined equality filter as GetDataRow with parameters, but every
            ' matching row is returned rather than the first.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    aastrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause, so the whole table is returned, as in
            ' the parameterless GetDataTable.
            If aastrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(aastrWhere.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dtReturn = New clsDtiReceivedItem
                        ' When no row matches, the result is an empty table, not Nothing.
                        sdaAdapter.Fill(dtReturn)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch saExcept As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: " & _
                "Error retrieving data from table ""iReceivedItem"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function


End Class
