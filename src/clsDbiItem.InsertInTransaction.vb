' Writes one row to the [iItem] table on a SQL Server connection and transaction that the caller
' supplies, through two Insert overloads: one lets the database assign ItemID and returns it, the
' other writes an ItemID the caller chooses and returns nothing. Both build the same parameterized
' INSERT. Optional arguments (Nothing strings and Nullable values with no value) become DBNull so
' those columns receive SQL NULL, and the remaining arguments are bound directly. Neither overload
' opens, closes, commits or rolls back anything, so the caller must open scConnection, begin
' stTransaction on it, and commit or roll back afterwards. Any failure other than a thread abort
' reaches the caller as an ApplicationException that names the table and wraps the original error.
Partial Friend NotInheritable Class clsDbiItem
    ''' <summary>
    ''' Inserts a row and lets the database generate ItemID, then reads that generated value back in
    ''' the same transaction and returns it. The overload taking lngItemID differs only by that
    ''' extra argument after stTransaction, so adding a parameter to one means keeping the two
    ''' signatures distinct. String and Nullable arguments may be empty where guarded below. Long
    ''' and Boolean arguments are always written as given, so an ID of 0 is stored as 0, not as
    ''' NULL.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strItemNo As String, _
                        ByVal strItemAltNo As String, ByVal strItemDescription As String, ByVal intItemCheckoutLength As System.Nullable(Of Integer), _
                        ByVal blnItemTrackedBySerialNumber As System.Nullable(Of Boolean), ByVal blnItemTrackedByPallet As System.Nullable(Of Boolean), _
                        ByVal blnItemTrackedByLot As System.Nullable(Of Boolean), ByVal blnItemUserRequirementByPO As System.Nullable(Of Boolean), ByVal blnItemUserRequirementBySupplier As System.Nullable(Of Boolean), _
                        ByVal blnItemUserRequirementByCustomer As System.Nullable(Of Boolean), ByVal strItemUnitOfMeasure As String, ByVal strItemDimensionUnit As String, _
                        ByVal decItemLength As System.Nullable(Of Decimal), ByVal decItemWidth As System.Nullable(Of Decimal), ByVal decItemHeight As System.Nullable(Of Decimal), ByVal strItemWeightUnit As String, _
                        ByVal decItemWeight As System.Nullable(Of Decimal), ByVal strItemNotes As String, ByVal strItemSupplierPartNo As String, _
                        ByVal lngiManufacturerCompanyID As Long, ByVal lngiSupplierCompanyID As Long, ByVal blnItemIsInactive As Boolean, _
                        ByVal blnItemTrackedByDateCode As System.Nullable(Of Boolean), ByVal strItemType As String, ByVal lngTaxID As Long, _
                        ByVal lngCategoryID As Long, ByVal strItemManufacturerCompanyName As String, ByVal strItemSupplierCompanyName As String, _
                        ByVal strItemCategoryNo As String, ByVal strItemBarcodeNo As String) As Long
        ' The Try covers both the INSERT and the identity read, so a failure in either becomes the
        ' same wrapped ApplicationException. stTransaction is left untouched on error, and rolling
        ' it back is the caller's job.
        Try
            ' The column list and the VALUES list are matched by position, while the parameters
            ' added below are matched by name. A new column therefore needs an entry in both lists
            ' plus a matching Parameters.Add, or the statement fails when it runs.
            Dim strSQL As String = "INSERT INTO [iItem] ([ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], " & _
                "[ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], " & _
                "[ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], " & _
                "[ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo]) VALUES (@ItemNo, @ItemAltNo, @ItemDescription, " & _
                "@ItemCheckoutLength, @ItemTrackedBySerialNumber, @ItemTrackedByPallet, @ItemTrackedByLot, " & _
                "@ItemUserRequirementByPO, @ItemUserRequirementBySupplier, @ItemUserRequirementByCustomer, " & _
                "@ItemUnitOfMeasure, @ItemDimensionUnit, @ItemLength, @ItemWidth, @ItemHeight, @ItemWeightUnit, @ItemWeight, @ItemNotes, @ItemSupplierPartNo, @iManufacturerCompanyID, @iSupplierCompanyID, @ItemIsInactive, " & _
                "@ItemTrackedByDateCode, @ItemType, @TaxID, @CategoryID, @ItemManufacturerCompanyName, @ItemSupplierCompanyName, @ItemCategoryNo, @ItemBarcodeNo)"
            ' The command must be bound to stTransaction as well as scConnection. SqlClient
            ' refuses to run a command on a connection that has a pending transaction unless the
            ' command is enlisted in it.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' strItemNo is bound without a Nothing check. The caller must pass a real string,
                ' because a parameter whose Value is Nothing is treated by SqlClient as not
                ' supplied and the INSERT fails. No Size is set, so SqlClient takes the length
                ' from the value.
                scCommand.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
                ' Each optional string follows the same pattern: Nothing becomes DBNull.Value so
                ' the column gets SQL NULL. An empty string "" is not Nothing and is stored as an
                ' empty string.
                If strItemAltNo Is Nothing Then
                    scCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = strItemAltNo
                End If
                If strItemDescription Is Nothing Then
                    scCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = strItemDescription
                End If
                ' Nullable arguments are tested with HasValue, not compared to Nothing. A Nullable
                ' without a value becomes DBNull.Value, which inserts NULL.
                If Not intItemCheckoutLength.HasValue Then
                    scCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' This branch runs only when HasValue is True, so assigning the Nullable to
                    ' the Object-typed Value boxes its underlying Integer, e.g. 14 is sent as Int
                    ' 14.
                    scCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = intItemCheckoutLength
                End If
                ' The tracking and user-requirement flags are three-state. True sends bit 1, False
                ' sends bit 0, and no value sends NULL, so False and "not set" stay distinct in
                ' the table.
                If Not blnItemTrackedBySerialNumber.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = blnItemTrackedBySerialNumber
                End If
                If Not blnItemTrackedByPallet.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = blnItemTrackedByPallet
                End If
                If Not blnItemTrackedByLot.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = blnItemTrackedByLot
                End If
                If Not blnItemUserRequirementByPO.HasValue Then
                    scCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = blnItemUserRequirementByPO
                End If
                If Not blnItemUserRequirementBySupplier.HasValue Then
                    scCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = blnItemUserRequirementBySupplier
                End If
                If Not blnItemUserRequirementByCustomer.HasValue Then
                    scCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = blnItemUserRequirementByCustomer
                End If
                If strItemUnitOfMeasure Is Nothing Then
                    scCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = strItemUnitOfMeasure
                End If
                If strItemDimensionUnit Is Nothing Then
                    scCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = strItemDimensionUnit
                End If
                ' Length, width, height and weight are bound as SqlDbType.Money. Whatever the
                ' column holds, values cross the wire as money, which keeps four decimal places.
                If Not decItemLength.HasValue Then
                    scCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = DBNull.Value
                Else
                    ' The Decimal is boxed from the Nullable because HasValue is True here. For
                    ' example, a length of 2.5 is sent as money 2.5000.
                    scCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = decItemLength
                End If
                If Not decItemWidth.HasValue Then
                    scCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = decItemWidth
                End If
                If Not decItemHeight.HasValue Then
                    scCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = decItemHeight
                End If
                If strItemWeightUnit Is Nothing Then
                    scCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = strItemWeightUnit
                End If
                If Not decItemWeight.HasValue Then
                    scCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = decItemWeight
                End If
                If strItemNotes Is Nothing Then
                    scCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = strItemNotes
                End If
                If strItemSupplierPartNo Is Nothing Then
                    scCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = strItemSupplierPartNo
                End If
                ' The company IDs are plain Long with no null path, so every row gets a numeric
                ' manufacturer and supplier ID, including 0 when the caller passes 0.
                scCommand.Parameters.Add("@iManufacturerCompanyID", SqlDbType.BigInt).Value = lngiManufacturerCompanyID
                scCommand.Parameters.Add("@iSupplierCompanyID", SqlDbType.BigInt).Value = lngiSupplierCompanyID
                ' ItemIsInactive is a non-nullable Boolean, so this column is always 0 or 1 and
                ' never NULL, unlike the tracking flags above.
                scCommand.Parameters.Add("@ItemIsInactive", SqlDbType.Bit).Value = blnItemIsInactive
                If Not blnItemTrackedByDateCode.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = blnItemTrackedByDateCode
                End If
                ' From here to the end of the parameters, the string arguments are bound without a
                ' Nothing check. Each must be non-Nothing (an empty string is allowed), or
                ' SqlClient reports the parameter as not supplied and the insert fails with the
                ' wrapped exception.
                scCommand.Parameters.Add("@ItemType", SqlDbType.NVarChar).Value = strItemType
                scCommand.Parameters.Add("@TaxID", SqlDbType.BigInt).Value = lngTaxID
                scCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                ' The manufacturer and supplier names are stored as given alongside their IDs.
                ' Nothing here checks that a name matches the company row its ID points to.
                scCommand.Parameters.Add("@ItemManufacturerCompanyName", SqlDbType.NVarChar).Value = strItemManufacturerCompanyName
                scCommand.Parameters.Add("@ItemSupplierCompanyName", SqlDbType.NVarChar).Value = strItemSupplierCompanyName
                scCommand.Parameters.Add("@ItemCategoryNo", SqlDbType.NVarChar).Value = strItemCategoryNo
                scCommand.Parameters.Add("@ItemBarcodeNo", SqlDbType.NVarChar).Value = strItemBarcodeNo
                ' ExecuteNonQuery runs the INSERT inside stTransaction. The new row stays
                ' uncommitted until the caller commits, and a later rollback removes it.
                scCommand.ExecuteNonQuery()
            End Using
            ' The identity query runs as a separate command on the same connection and
            ' transaction, right after the INSERT. @@Identity is scoped to the session, so it must
            ' run on this connection and before any other insert on it.
            Using scIDCommand As New SqlClient.SqlCommand("SELECT @@Identity", _
                                                          scConnection, stTransaction)
                ' ExecuteScalar returns @@Identity as a numeric value, and CLng narrows it to
                ' Long, e.g. 1042 becomes 1042L. If no identity value exists, the scalar is DBNull
                ' and CLng throws, which the Catch below wraps.
                Return CLng(scIDCommand.ExecuteScalar)
            End Using
        Catch thrMy As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not turned into the
            ' ApplicationException below, and callers still see the abort itself.
            Throw
        Catch ex As Exception
            ' Every other exception is wrapped with the method and table name prepended to the
            ' original message, and the original is kept as InnerException. Callers catching
            ' SqlException directly will therefore not see it at this level.
            Throw New ApplicationException( _
              "clsDbiItem.Insert: Error inserting record to table ""iItem"": " _
              & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Inserts a row whose ItemID is chosen by the caller and returns nothing, because the key is
    ''' already known. If ItemID is an identity column, SQL Server accepts an explicit value only
    ''' while IDENTITY_INSERT is ON for [iItem] in this session. A duplicate ItemID that violates a
    ''' key fails the INSERT and surfaces as the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemID As Long, ByVal strItemNo As String, _
                        ByVal strItemAltNo As String, ByVal strItemDescription As String, ByVal intItemCheckoutLength As System.Nullable(Of Integer), _
                        ByVal blnItemTrackedBySerialNumber As System.Nullable(Of Boolean), ByVal blnItemTrackedByPallet As System.Nullable(Of Boolean), _
                        ByVal blnItemTrackedByLot As System.Nullable(Of Boolean), ByVal blnItemUserRequirementByPO As System.Nullable(Of Boolean), ByVal blnItemUserRequirementBySupplier As System.Nullable(Of Boolean), _
                        ByVal blnItemUserRequirementByCustomer As System.Nullable(Of Boolean), ByVal strItemUnitOfMeasure As String, ByVal strItemDimensionUnit As String, _
                        ByVal decItemLength As System.Nullable(Of Decimal), ByVal decItemWidth As System.Nullable(Of Decimal), ByVal decItemHeight As System.Nullable(Of Decimal), ByVal strItemWeightUnit As String, _
                        ByVal decItemWeight As System.Nullable(Of Decimal), ByVal strItemNotes As String, ByVal strItemSupplierPartNo As String, _
                        ByVal lngiManufacturerCompanyID As Long, ByVal lngiSupplierCompanyID As Long, ByVal blnItemIsInactive As Boolean, _
                        ByVal blnItemTrackedByDateCode As System.Nullable(Of Boolean), ByVal strItemType As String, ByVal lngTaxID As Long, _
                        ByVal lngCategoryID As Long, ByVal strItemManufacturerCompanyName As String, ByVal strItemSupplierCompanyName As String, _
                        ByVal strItemCategoryNo As String, ByVal strItemBarcodeNo As String)
        Try
            ' The lists match the other overload, with [ItemID] and @ItemID placed first. Keeping
            ' the column and VALUES positions aligned matters just as much here.
            Dim strSQL As String = "INSERT INTO [iItem] ([ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], " & _
                                   "[ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], " & _
                "[ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], " & _
                "[ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo]) VALUES (@ItemID, @ItemNo, @ItemAltNo, @ItemDescription, " & _
                                   "@ItemCheckoutLength, @ItemTrackedBySerialNumber, @ItemTrackedByPallet, @ItemTrackedByLot, " & _
                                   "@ItemUserRequirementByPO, @ItemUserRequirementBySupplier, @ItemUserRequirementByCustomer, " & _
                                   "@ItemUnitOfMeasure, @ItemDimensionUnit, @ItemLength, @ItemWidth, @ItemHeight, @ItemWeightUnit, @ItemWeight, @ItemNotes, @ItemSupplierPartNo, @iManufacturerCompanyID, @iSupplierCompanyID, @ItemIsInactive, " & _
                                   "@ItemTrackedByDateCode, @ItemType, @TaxID, @CategoryID, @ItemManufacturerCompanyName, @ItemSupplierCompanyName, @ItemCategoryNo, @ItemBarcodeNo)"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' ItemID is bound as BigInt from the Long argument with no null path, so the row
                ' always gets exactly the value passed in.
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
                If strItemAltNo Is Nothing Then
                    scCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = strItemAltNo
                End If
                If strItemDescription Is Nothing Then
                    scCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = strItemDescription
                End If

                ' The optional-argument handling from here down repeats the first overload step
                ' for step. Nothing and empty Nullable values become DBNull, and anything changed
                ' in one overload needs the same change in the other.
                If Not intItemCheckoutLength.HasValue Then
                    scCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = intItemCheckoutLength
                End If
                If Not blnItemTrackedBySerialNumber.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = blnItemTrackedBySerialNumber
                End If
                If Not blnItemTrackedByPallet.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = blnItemTrackedByPallet
                End If
                If Not blnItemTrackedByLot.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = blnItemTrackedByLot
                End If
                If Not blnItemUserRequirementByPO.HasValue Then
                    scCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = blnItemUserRequirementByPO
                End If
                If Not blnItemUserRequirementBySupplier.HasValue Then
                    scCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = blnItemUserRequirementBySupplier
                End If
                If Not blnItemUserRequirementByCustomer.HasValue Then
                    scCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = blnItemUserRequirementByCustomer
                End If

                If strItemUnitOfMeasure Is Nothing Then
                    scCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = strItemUnitOfMeasure
                End If

                If strItemDimensionUnit Is Nothing Then
                    scCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = strItemDimensionUnit
                End If
                ' The dimensions and the weight again go through SqlDbType.Money, with up to four
                ' decimal places, the same as in the overload that returns the new ID.
                If Not decItemLength.HasValue Then
                    scCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = decItemLength
                End If
                If Not decItemWidth.HasValue Then
                    scCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = decItemWidth
                End If
                If Not decItemHeight.HasValue Then
                    scCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = decItemHeight
                End If
                If strItemWeightUnit Is Nothing Then
                    scCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = strItemWeightUnit
                End If
                If Not decItemWeight.HasValue Then
                    scCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = decItemWeight
                End If
                If strItemNotes Is Nothing Then
                    scCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = strItemNotes
                End If
                If strItemSupplierPartNo Is Nothing Then
                    scCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = strItemSupplierPartNo
                End If
                ' The company IDs, the inactive flag, and the trailing string and ID fields below
                ' carry the same rules as in the first overload. Longs and the Boolean are always
                ' written, and the unguarded strings must not be Nothing.
                scCommand.Parameters.Add("@iManufacturerCompanyID", SqlDbType.BigInt).Value = lngiManufacturerCompanyID
                scCommand.Parameters.Add("@iSupplierCompanyID", SqlDbType.BigInt).Value = lngiSupplierCompanyID
                scCommand.Parameters.Add("@ItemIsInactive", SqlDbType.Bit).Value = blnItemIsInactive
                If Not blnItemTrackedByDateCode.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = blnItemTrackedByDateCode
                End If
                ' ItemType and the name, category and barcode strings are bound directly. Passing
                ' Nothing for any of them makes SqlClient treat the parameter as missing, and the
                ' INSERT fails.
                scCommand.Parameters.Add("@ItemType", SqlDbType.NVarChar).Value = strItemType
                scCommand.Parameters.Add("@TaxID", SqlDbType.BigInt).Value = lngTaxID
                scCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                scCommand.Parameters.Add("@ItemManufacturerCompanyName", SqlDbType.NVarChar).Value = strItemManufacturerCompanyName
                scCommand.Parameters.Add("@ItemSupplierCompanyName", SqlDbType.NVarChar).Value = strItemSupplierCompanyName
                scCommand.Parameters.Add("@ItemCategoryNo", SqlDbType.NVarChar).Value = strItemCategoryNo
                scCommand.Parameters.Add("@ItemBarcodeNo", SqlDbType.NVarChar).Value = strItemBarcodeNo
                ' No identity read follows, because the caller supplied ItemID. The insert is
                ' visible to others only once the caller commits stTransaction.
                scCommand.ExecuteNonQuery()
            End Using
        Catch thrMy As Threading.ThreadAbortException
            ' The abort passes through unchanged here as well, so it keeps its own exception type.
            Throw
        Catch ex As Exception
            ' Errors are wrapped with the same message prefix as the first overload, so log output
            ' cannot tell which overload failed apart from the stack trace in the inner exception.
            Throw New ApplicationException( _
              "clsDbiItem.Insert: Error inserting record to table ""iItem"": " _
              & ex.Message, ex)
        End Try
    End Sub
End Class
