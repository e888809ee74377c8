' Reads and writes rows of the iItem table through SqlClient, using a typed table (clsDtiItem) and
' its row type (clsDriItem). The two Update overloads run inside a connection and transaction that
' the caller supplies. Every read method opens and closes its own connection from
' ApplicationVariables.gConnectionString, fills a fresh clsDtiItem, and returns either that table
' or its first row. The ParamArray overloads build their column lists from the SqlParameter names,
' so each name must be "@" followed by a real iItem column name. Any failure except a thread abort
' is rethrown as an ApplicationException that names the method and table and keeps the original
' exception as its inner exception.
Partial Friend NotInheritable Class clsDbiItem

#Region "Update methods"

    ''' <summary>
    ''' Overwrites every column of the row whose ItemID equals lngItemID, in one UPDATE run on the
    ''' caller's connection and transaction. The caller must open the connection, and must commit or
    ''' roll back the transaction. ExecuteNonQuery's affected-row count is ignored, so an ItemID
    ''' that matches no row updates nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                                       ByVal stTransaction As SqlClient.SqlTransaction, _
                                       ByVal lngItemID As Long, _
                                       ByVal strItemNo As String, _
                                       ByVal strItemAltNo As String, _
                                       ByVal strItemDescription As String, _
                                       ByVal intItemCheckoutLength As Nullable(Of Int32), _
                                       ByVal blnItemTrackedBySerialNumber As Nullable(Of Boolean), _
                                       ByVal blnItemTrackedByPallet As Nullable(Of Boolean), _
                                       ByVal blnItemTrackedByLot As Nullable(Of Boolean), _
                                       ByVal blnItemUserRequirementByPO As Nullable(Of Boolean), _
                                       ByVal blnItemUserRequirementBySupplier As Nullable(Of Boolean), _
                                       ByVal blnItemUserRequirementByCustomer As Nullable(Of Boolean), _
                                       ByVal strItemUnitOfMeasure As String, _
                                       ByVal strItemDimensionUnit As String, _
                                       ByVal decItemLength As Nullable(Of Decimal), _
                                       ByVal decItemWidth As Nullable(Of Decimal), _
                                       ByVal decItemHeight As Nullable(Of Decimal), _
                                       ByVal strItemWeightUnit As String, _
                                       ByVal decItemWeight As Nullable(Of Decimal), _
                                       ByVal strItemNotes As String, _
                                       ByVal strItemSupplierPartNo As String, _
                                       ByVal lngiManufacturerCompanyID As Long, _
                                       ByVal lngiSupplierCompanyID As Long, _
                                       ByVal blnItemIsInactive As Boolean, _
                                       ByVal blnItemTrackedByDateCode As Nullable(Of Boolean), _
                                       ByVal strItemType As String, _
                                       ByVal lngTaxID As Long, _
                                       ByVal lngCategoryID As Long, _
                                       ByVal strItemManufacturerCompanyName As String, _
                                       ByVal strItemSupplierCompanyName As String, _
                                       ByVal strItemCategoryNo As String, _
                                       ByVal strItemBarcodeNo As String)

        ' Every column except ItemID is in the SET list. Each @name here must match one of the
        ' parameters added below, or the server reports an undeclared variable.
        Const _
            cstrSqlStatement As String = _
                "UPDATE [iItem] SET [ItemNo] = @ItemNo, [ItemAltNo] = @ItemAltNo, [ItemDescription] = @ItemDescription, [ItemCheckoutLength] = @ItemCheckoutLength, [ItemTrackedBySerialNumber] = @ItemTrackedBySerialNumber, [ItemTrackedByPallet] = @ItemTrackedByPallet, [ItemTrackedByLot] = @ItemTrackedByLot, [ItemUserRequirementByPO] = @ItemUserRequirementByPO, [ItemUserRequirementBySupplier] = @ItemUserRequirementBySupplier, [ItemUserRequirementByCustomer] = @ItemUserRequirementByCustomer, [ItemUnitOfMeasure] = @ItemUnitOfMeasure, [ItemDimensionUnit] = @ItemDimensionUnit, [ItemLength] = @ItemLength, [ItemWidth] = @ItemWidth, [ItemHeight] = @ItemHeight, [ItemWeightUnit] = @ItemWeightUnit, [ItemWeight] = @ItemWeight, [ItemNotes] = @ItemNotes, [ItemSupplierPartNo] = @ItemSupplierPartNo, [iManufacturerCompanyID] = @iManufacturerCompanyID, [iSupplierCompanyID] = @iSupplierCompanyID, [ItemIsInactive] = @ItemIsInactive, [ItemTrackedByDateCode] = @ItemTrackedByDateCode, [ItemType] = @ItemType, [TaxID] = @TaxID, [CategoryID] = @CategoryID, [ItemManufacturerCompanyName] = @ItemManufacturerCompanyName, [ItemSupplierCompanyName] = @ItemSupplierCompanyName, [ItemCategoryNo] = @ItemCategoryNo, [ItemBarcodeNo] = @ItemBarcodeNo WHERE [ItemID] = @ItemID"

        Try

            ' Passing stTransaction makes the UPDATE part of the caller's unit of work. A rollback
            ' there also undoes this change.
            Using cmdCommand As New SqlClient.SqlCommand(cstrSqlStatement, scConnection, stTransaction)

                ' Add parameters
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                ' strItemNo gets no Nothing-to-DBNull mapping. A parameter whose Value is Nothing
                ' is left out of the request, so a Nothing here makes the server report the
                ' parameter as not supplied.
                cmdCommand.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
                ' Optional text columns map Nothing to DBNull.Value so the column is set to NULL.
                ' An empty string is not Nothing, so it is stored as an empty string rather than
                ' NULL.
                If strItemAltNo Is Nothing Then
                    cmdCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = strItemAltNo
                End If
                If strItemDescription Is Nothing Then
                    cmdCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = strItemDescription
                End If
                ' Nullable arguments without a value become DBNull.Value, giving NULL in the
                ' column. With a value, the boxed Integer or Boolean is sent as is.
                If Not intItemCheckoutLength.HasValue Then
                    cmdCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = intItemCheckoutLength
                End If
                If Not blnItemTrackedBySerialNumber.HasValue Then
                    cmdCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = blnItemTrackedBySerialNumber
                End If
                If Not blnItemTrackedByPallet.HasValue Then
                    cmdCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = blnItemTrackedByPallet
                End If
                If Not blnItemTrackedByLot.HasValue Then
                    cmdCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = blnItemTrackedByLot
                End If
                If Not blnItemUserRequirementByPO.HasValue Then
                    cmdCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = blnItemUserRequirementByPO
                End If
                If Not blnItemUserRequirementBySupplier.HasValue Then
                    cmdCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = blnItemUserRequirementBySupplier
                End If
                If Not blnItemUserRequirementByCustomer.HasValue Then
                    cmdCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = blnItemUserRequirementByCustomer
                End If
                If strItemUnitOfMeasure Is Nothing Then
                    cmdCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = strItemUnitOfMeasure
                End If
                If strItemDimensionUnit Is Nothing Then
                    cmdCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = strItemDimensionUnit
                End If
                ' The three dimensions and the weight are sent as SqlDbType.Money, which holds
                ' four decimal places. For example, 12.5 is stored as 12.5000.
                If Not decItemLength.HasValue Then
                    cmdCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = decItemLength
                End If
                If Not decItemWidth.HasValue Then
                    cmdCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = decItemWidth
                End If
                If Not decItemHeight.HasValue Then
                    cmdCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = decItemHeight
                End If
                If strItemWeightUnit Is Nothing Then
                    cmdCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = strItemWeightUnit
                End If
                If Not decItemWeight.HasValue Then
                    cmdCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = decItemWeight
                End If
                If strItemNotes Is Nothing Then
                    cmdCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = strItemNotes
                End If
                If strItemSupplierPartNo Is Nothing Then
                    cmdCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = strItemSupplierPartNo
                End If
                ' The Long foreign-key arguments are always sent as numbers. A 0 is written as 0,
                ' not as NULL.
                cmdCommand.Parameters.Add("@iManufacturerCompanyID", SqlDbType.BigInt).Value = lngiManufacturerCompanyID
                cmdCommand.Parameters.Add("@iSupplierCompanyID", SqlDbType.BigInt).Value = lngiSupplierCompanyID
                ' Unlike the other flags, ItemIsInactive is a plain Boolean, so it is always
                ' written as 0 or 1 and never as NULL.
                cmdCommand.Parameters.Add("@ItemIsInactive", SqlDbType.Bit).Value = blnItemIsInactive
                If Not blnItemTrackedByDateCode.HasValue Then
                    cmdCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = blnItemTrackedByDateCode
                End If
                ' The remaining text arguments go straight into Value with no DBNull mapping. Like
                ' strItemNo, each of them must not be Nothing.
                cmdCommand.Parameters.Add("@ItemType", SqlDbType.NVarChar).Value = strItemType
                cmdCommand.Parameters.Add("@TaxID", SqlDbType.BigInt).Value = lngTaxID
                cmdCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                cmdCommand.Parameters.Add("@ItemManufacturerCompanyName", SqlDbType.NVarChar).Value = strItemManufacturerCompanyName
                cmdCommand.Parameters.Add("@ItemSupplierCompanyName", SqlDbType.NVarChar).Value = strItemSupplierCompanyName
                cmdCommand.Parameters.Add("@ItemCategoryNo", SqlDbType.NVarChar).Value = strItemCategoryNo
                cmdCommand.Parameters.Add("@ItemBarcodeNo", SqlDbType.NVarChar).Value = strItemBarcodeNo

                ' Update record.
                cmdCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged, so it is not wrapped in the
            ' ApplicationException below.
            Throw

        Catch ex As Exception

            ' Any other error is wrapped with the method and table name. The original exception is
            ' kept as InnerException, so the SqlException detail is still available.
            Throw New ApplicationException("clsDbiItem.Update: Error updating record in table ""iItem"": " & ex.Message, ex)

        End Try

    End Sub

    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                                       ByVal stTransaction As SqlClient.SqlTransaction, _
                                       ByVal lngItemID As Long, _
                                       ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Collects one "[Column] = @Column" fragment per parameter, in the order the caller passed
        ' them.
        Dim listSql As New List(Of String)
        Dim strSql As String

        Try

            ' With an empty aspParams the SET list stays empty. The statement is then not valid
            ' SQL, and the server error comes back as the wrapped ApplicationException.
            For Each spmThis As SqlClient.SqlParameter In aspParams
                ' The leading "@" is required because the column name is taken by stripping it. A
                ' name without it is rejected before anything is sent to the server.
                If Not spmThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spmThis.ParameterName)
                End If
                ' The name is placed between brackets, not passed as a value, so it must be an
                ' existing iItem column. An unknown name fails at the server.
                listSql.Add("[" & spmThis.ParameterName.TrimStart("@"c) & "] = " & spmThis.ParameterName)
            Next

            ' String.Join takes the separator first here, unlike the VB Join used in the read
            ' methods.
            strSql = "UPDATE [iItem] SET " & String.Join(", ", listSql.ToArray) & " WHERE [ItemID] = @ItemID"

            ' Callers should not include @ItemID in aspParams. It would also put ItemID into the
            ' SET list and add a second @ItemID parameter next to the one added below.
            Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                ' The caller's SqlParameter objects are added as they are, so their SqlDbType,
                ' size and value all come from the caller. An SqlParameter can belong to only one
                ' parameter collection at a time.
                cmdCommand.Parameters.AddRange(aspParams)

                ' Update record.
                cmdCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' Errors are wrapped the same way as in the full Update, with the same message prefix.
            Throw New ApplicationException("clsDbiItem.Update: Error updating record in table ""iItem"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region "Get Data Row methods"

    ''' <summary>
    ''' Loads every row of iItem and returns only the first one, or Nothing when the table is empty.
    ''' There is no ORDER BY, so which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriItem

        Dim objDataRow As clsDriItem = Nothing
        Const _
            cstrSqlStatement As String = _
                "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"

        ' The connection, command and adapter are each disposed by their Using blocks, even when
        ' Fill throws.
        Try

            ' Create connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open connection.
                scConnection.Open()

                ' Create command.
                Using cmdCommand As New SqlClient.SqlCommand(cstrSqlStatement, scConnection)

                    ' Create an adapter.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                        ' Create a table.
                        Using dtiTable As New clsDtiItem()

                            ' Fill data set.
                            sdaAdapter.Fill(dtiTable)

                            ' Get data row.
                            If dtiTable.Rows.Count > 0 Then
                                ' The returned row still belongs to dtiTable. Its columns are read
                                ' through that table's schema.
                                objDataRow = dtiTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                scConnection.Close()

            End Using

            ' objDataRow stays Nothing when no rows were returned, so callers must check for
            ' Nothing.
            Return objDataRow

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & ex.Message, ex)

        End Try

    End Function

    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItem

        Dim objDataRow As clsDriItem = Nothing
        Dim listSql As New List(Of String)
        ' Not a constant, because the WHERE clause is appended below when there are parameters.
        Dim strSql As String = _
            "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"

        Try

            ' The "@" check and the name-to-column rule are the same as in the partial Update.
            For Each spmThis As SqlClient.SqlParameter In aspParams
                If Not spmThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spmThis.ParameterName)
                End If
                ' Trim strips "@" from both ends of the name, so "@ItemNo" becomes the column
                ' ItemNo.
                listSql.Add("[" & spmThis.ParameterName.Trim("@"c) & "] = " & spmThis.ParameterName)
            Next

            ' The WHERE clause is added only when at least one condition exists. Otherwise the
            ' whole table is read.
            If listSql.Count > 0 Then
                ' VB's Join takes the array first and the separator second. A parameter whose
                ' value is DBNull.Value produces "= NULL", which is never true, so that filter
                ' matches no rows.
                strSql = strSql & " WHERE " & Join(listSql.ToArray, " AND ")
            End If

            ' Create connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open connection.
                scConnection.Open()

                ' Create command.
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    ' Add parameters.
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create an adapter.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                        ' Create a table.
                        Using dtiTable As New clsDtiItem()

                            ' Fill data set.
                            sdaAdapter.Fill(dtiTable)

                            ' Get data row.
                            If dtiTable.Rows.Count > 0 Then
                                ' Only the first match is returned, even when several rows satisfy
                                ' the filter. There is no ORDER BY, so which one comes first is
                                ' not fixed.
                                objDataRow = dtiTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                scConnection.Close()

            End Using

            Return objDataRow

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & ex.Message, ex)

        End Try

    End Function

    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItem

        Dim objDataRow As clsDriItem = Nothing
        Dim listSql As New List(Of String)
        Dim strSql As String = _
            "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"

        Try

            For Each spmThis As SqlClient.SqlParameter In aspParams
                If Not spmThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                   spmThis.ParameterName)
                End If
                ' The choice is made on the runtime type of Value. DBNull, numbers and Booleans
                ' are not String, so they fall through to "=".
                If TypeOf spmThis.Value Is String Then
                    listSql.Add("[" & spmThis.ParameterName.Trim("@"c) & "] LIKE " & spmThis.ParameterName)
                Else
                    ' Non-string parameters are compared with "=", the same as in
                    ' GetDataRow(ParamArray).
                    listSql.Add("[" & spmThis.ParameterName.Trim("@"c) & "] = " & spmThis.ParameterName)
                End If
            Next

            ' With no parameters the query reads the whole table and the first row is returned.
            If listSql.Count > 0 Then
                strSql = strSql & " WHERE " & Join(listSql.ToArray, " AND ")
            End If

            ' Create connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open connection.
                scConnection.Open()

                ' Create command.
                Using cmdCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    ' Add parameters.
                    cmdCommand.Parameters.AddRange(aspParams)

                    ' Create an adapter.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                        ' Create a table.
                        Using dtiTable As New clsDtiItem()

                            ' Fill data set.
                            sdaAdapter.Fill(dtiTable)

                            ' Get data row.
                            If dtiTable.Rows.Count > 0 Then
                                objDataRow = dtiTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                scConnection.Close()

            End Using

            Return objDataRow

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' Errors are wrapped with the same message text as the other GetDataRow overloads.
            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Looks up a single item by its ItemID and returns Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngItemID As Long) As clsDriItem

        Dim objDataRow As clsDriItem = Nothing
        Const _
            cstrSqlStatement As String = _
                "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] WHERE [ItemID] = @ItemID"

        Try

            ' Create connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open connection.
                scConnection.Open()

                ' Create command.
                Using cmdCommand As New SqlClient.SqlCommand(cstrSqlStatement, scConnection)

                    ' Add parameters.
                    cmdCommand.Parameters.AddWithValue("@ItemID", lngItemID)

                    ' Create an adapter.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                        ' Create a table.
                        Using dtiTable As New clsDtiItem()

                            ' Fill data set.
                            sdaAdapter.Fill(dtiTable)

                            ' Get data row.
                            If dtiTable.Rows.Count > 0 Then
                                ' Row 0 is taken without ordering. If more than one row shared an
                                ' ItemID, only one of them would be returned.
                                objDataRow = dtiTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                ' Close connection.
                scConnection.Close()

            End Using

            Return objDataRow

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region "Get Data Table methods"

    ''' <summary>
    ''' Loads all rows and columns of iItem into a new clsDtiItem and returns it. With an empty
    ''' table it returns an empty typed table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiItem

        ' The table is not in a Using block because it is handed back to the caller, who then owns
        ' it.
        Dim dtiTable As clsDtiItem
        Const _
            cstrSqlStatement As String = _
                "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"

        Try

            ' Create connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open connection.
                scConnection.Open()

                ' Create command.
                Using cmdCommand As New SqlClient.SqlCommand(cstrSqlStatement, scConnection)

                    ' Create an adapter.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(cmdCommand)

                        ' Create a table.
                        dtiTable = New clsDtiItem()

                        ' Fill data set.
                        sdaAdapter.Fill(dtiTable)

                    End Using

                End Using

                ' Close connection.
                scConnection.Close()

            End Using

            ' dtiTable is set before Fill runs. If Fill throws, control goes to the Catch blocks
            ' and the partly filled table is not returned.
            Return dtiTable

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)

        End Try

    End Function

#End Region

End Class
