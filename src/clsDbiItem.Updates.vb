Imports System.Data.SqlClient
Imports Primeworks.DesktopSqlCe
Imports OpenNETCF.Desktop.Communication

Partial Friend NotInheritable Class clsDbiItem

    ''' <summary>
    ''' Rewrites every column of one iItem row in a single statement, on a connection this method
    ''' opens from gConnectionString and disposes. A String argument of Nothing or a nullable
    ''' argument with no value is written as SQL NULL. This overload therefore cannot leave a column
    ''' unchanged; the ParamArray overloads update only the columns they are given.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngItemID As Long, _
                             ByVal strItemNo As String, ByVal strItemAltNo As String, ByVal strItemDescription As String, ByVal intItemCheckoutLength As Integer?, ByVal blnItemTrackedBySerialNumber As Boolean?, ByVal blnItemTrackedByPallet As Boolean?, ByVal blnItemTrackedByLot As Boolean?, ByVal blnItemUserRequirementByPO As Boolean?, ByVal blnItemUserRequirementBySupplier As Boolean?, ByVal blnItemUserRequirementByCustomer As Boolean?, ByVal strItemUnitOfMeasure As String, ByVal strItemDimensionUnit As String, ByVal decItemLength As Decimal?, ByVal decItemWidth As Decimal?, ByVal decItemHeight As Decimal?, ByVal strItemWeightUnit As String, ByVal decItemWeight As Decimal?, ByVal strItemNotes As String, ByVal strItemSupplierPartNo As String, ByVal lngiManufacturerCompanyID As Long, ByVal lngiSupplierCompanyID As Long, ByVal blnItemIsInactive As Boolean, ByVal blnItemTrackedByDateCode As Boolean?, ByVal strItemType As String, ByVal lngTaxID As Long, ByVal lngCategoryID As Long, _
                             ByVal strItemManufacturerCompanyName As String, ByVal strItemSupplierCompanyName As String, ByVal strItemCategoryNo As String, ByVal strItemBarcodeNo As String)
        ' Building the text, opening the connection and executing all sit inside this Try. A
        ' failure at any of these steps, including a failed Open, therefore reaches the Catch
        ' blocks below rather than the caller directly.
        Try
            ' The text is fixed, and no argument value is joined into it. Every value travels as a
            ' parameter, so quotes or brackets inside a string such as the notes reach the column
            ' as they were passed.
            Dim strSQL As String
            ' SqlClient binds parameters by name. Every @name in this text must have a parameter
            ' added below under the same name, but the order of the Add calls does not matter.
            strSQL = "UPDATE [iItem] SET " & _
                     "[ItemNo] = @ItemNo, [ItemAltNo] = @ItemAltNo, [ItemDescription] = @ItemDescription, [ItemCheckoutLength] = @ItemCheckoutLength, " & _
                     "[ItemTrackedBySerialNumber] = @ItemTrackedBySerialNumber, [ItemTrackedByPallet] = @ItemTrackedByPallet, [ItemTrackedByLot] = @ItemTrackedByLot, " & _
                     "[ItemUserRequirementByPO] = @ItemUserRequirementByPO, [ItemUserRequirementBySupplier] = @ItemUserRequirementBySupplier, " & _
                     "[ItemUserRequirementByCustomer] = @ItemUserRequirementByCustomer, " & _
                     "[ItemUnitOfMeasure] = @ItemUnitOfMeasure, [ItemDimensionUnit] = @ItemDimensionUnit, [ItemLength] = @ItemLength, " & _
                     "[ItemWidth] = @ItemWidth, [ItemHeight] = @ItemHeight, [ItemWeightUnit] = @ItemWeightUnit, [ItemWeight] = @ItemWeight, " & _
                     "[ItemNotes] = @ItemNotes, [ItemSupplierPartNo] = @ItemSupplierPartNo, [iManufacturerCompanyID] = @iManufacturerCompanyID, " & _
                     "[iSupplierCompanyID] = @iSupplierCompanyID, [ItemIsInactive] = @ItemIsInactive, [ItemTrackedByDateCode] = @ItemTrackedByDateCode, [ItemType] = @ItemType, [TaxID] = @TaxID, [CategoryID] = @CategoryID, [ItemManufacturerCompanyName] = @ItemManufacturerCompanyName, [ItemSupplierCompanyName] = @ItemSupplierCompanyName, [ItemCategoryNo] = @ItemCategoryNo, [ItemBarcodeNo] = @ItemBarcodeNo " & _
                     "WHERE [ItemID] = @ItemID"
            ' The nested Using blocks dispose the command first and then the connection. Both are
            ' released even when Open or ExecuteNonQuery throws.
            Using scConnection As New SqlConnection(gConnectionString)
                ' The connection must be open before ExecuteNonQuery. A bad or unreachable
                ' gConnectionString fails here and is wrapped by the general Catch, like any SQL
                ' error.
                scConnection.Open()
                ' The command runs on the connection just opened. Nothing else is sent on that
                ' connection before it is closed.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' ItemID is the only value in the WHERE clause, so only rows with this ID can
                    ' change. It is bound as BigInt to match the Long argument.
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    ' Unlike the optional strings below, strItemNo has no Nothing check. A Nothing
                    ' value leaves this parameter without a value, which SqlClient treats as not
                    ' supplied, so the statement fails and the caller sees ApplicationException.
                    ' An empty string is stored as an empty string.
                    scCommand.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
                    ' Nothing is mapped to DBNull.Value explicitly because SqlClient treats a
                    ' parameter whose Value is Nothing as not supplied rather than as NULL.
                    If strItemAltNo Is Nothing Then
                        scCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' No size is given for the NVarChar parameters, so SqlClient takes the
                        ' size from the length of the string being sent. A string longer than the
                        ' column allows is rejected under the server's default settings, and the
                        ' whole update fails.
                        scCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = strItemAltNo
                    End If
                    If strItemDescription Is Nothing Then
                        ' An empty string is not Nothing, so "" is stored as an empty string here
                        ' rather than as NULL. Only Nothing produces NULL.
                        scCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = strItemDescription
                    End If
                    ' Nullable arguments follow the same rule: no value sends NULL, otherwise the
                    ' contained value is sent.
                    If Not intItemCheckoutLength.HasValue Then
                        scCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' Assigning a Nullable that has a value to the Object-typed Value boxes
                        ' the contained Integer, so the server receives, for example, 14. Any
                        ' Integer fits the Int type, so this binding cannot overflow.
                        scCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = intItemCheckoutLength
                    End If
                    If Not blnItemTrackedBySerialNumber.HasValue Then
                        scCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        ' The boxed Boolean is sent as a bit, with True becoming 1 and False
                        ' becoming 0. Together with the NULL branch above, each tracking and
                        ' requirement flag can end up as 1, 0 or NULL.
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
                        ' The unit-of-measure, dimension-unit and weight-unit strings are written
                        ' exactly as given. No code here checks them against a list or ties a
                        ' value to its unit, so a weight can be stored with a NULL unit, or a unit
                        ' with a NULL weight.
                        scCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = strItemUnitOfMeasure
                    End If
                    If strItemDimensionUnit Is Nothing Then
                        scCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = strItemDimensionUnit
                    End If
                    ' SqlDbType.Money keeps four decimal places and a range of about plus or minus
                    ' 922 trillion. A length of 12.5 is stored exactly, digits past the fourth
                    ' decimal place are not kept, and a value outside the range fails the whole
                    ' update.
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
                    ' These Long IDs have no NULL path, so 0 is written as the value 0.
                    scCommand.Parameters.Add("@iManufacturerCompanyID", SqlDbType.BigInt).Value = lngiManufacturerCompanyID
                    scCommand.Parameters.Add("@iSupplierCompanyID", SqlDbType.BigInt).Value = lngiSupplierCompanyID
                    ' ItemIsInactive is a plain Boolean, so it is always written as 0 or 1, never
                    ' NULL.
                    scCommand.Parameters.Add("@ItemIsInactive", SqlDbType.Bit).Value = blnItemIsInactive
                    If Not blnItemTrackedByDateCode.HasValue Then
                        scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = blnItemTrackedByDateCode
                    End If
                    ' strItemType is assigned without a Nothing check, as are the four name and
                    ' number strings at the end. Each must be a non-Nothing string, or the
                    ' statement fails for a parameter that was not supplied.
                    scCommand.Parameters.Add("@ItemType", SqlDbType.NVarChar).Value = strItemType
                    scCommand.Parameters.Add("@TaxID", SqlDbType.BigInt).Value = lngTaxID
                    scCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                    ' The company names and category number are stored as their own columns. This
                    ' method writes whatever text is passed, with no check that it agrees with
                    ' lngiManufacturerCompanyID, lngiSupplierCompanyID or lngCategoryID.
                    scCommand.Parameters.Add("@ItemManufacturerCompanyName", SqlDbType.NVarChar).Value = strItemManufacturerCompanyName
                    scCommand.Parameters.Add("@ItemSupplierCompanyName", SqlDbType.NVarChar).Value = strItemSupplierCompanyName
                    scCommand.Parameters.Add("@ItemCategoryNo", SqlDbType.NVarChar).Value = strItemCategoryNo
                    scCommand.Parameters.Add("@ItemBarcodeNo", SqlDbType.NVarChar).Value = strItemBarcodeNo

                    ' The returned row count is discarded, so an ItemID that matches no row
                    ' completes without an error.
                    scCommand.ExecuteNonQuery()
                End Using
                ' Dispose at End Using would also close the connection. On the exception path,
                ' only that Dispose runs.
                scConnection.Close()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort reaches callers as ThreadAbortException instead of
            ' being wrapped by the general handler below.
            Throw
        Catch exp As Exception
            ' Every other failure, including connection and SQL errors, reaches callers as
            ' ApplicationException. The original exception is kept as InnerException and its
            ' message is appended.
            Throw New ApplicationException("clsDbiItem.Update: " & _
                    "Error updating record in table ""iItem"": " & _
                        exp.Message, exp)
        End Try
    End Sub
    Friend Shared Sub Update(ByVal lngItemID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)
        ' The name-check Throw below is inside this Try. Its ApplicationException is caught by the
        ' general Catch and wrapped in a second ApplicationException, which keeps the first one as
        ' InnerException.
        Try
            ' Columns are added in array order, so the SET list follows the order in which the
            ' caller passed the parameters.
            Dim lstColumns As New List(Of String)
            ' A Nothing element makes ParameterName throw NullReferenceException, which is wrapped
            ' like any other failure.
            For Each pspParam As SqlParameter In aspParams
                ' All names are checked before the connection is opened, so a bad name fails
                ' without touching the database.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    ' For example, a parameter named "ItemNotes" fails here with "Parameter name
                    ' missing leading '@'. Parameter: ItemNotes" before any SQL text is built. The
                    ' caller then receives it behind the "clsDbiItem.Update: Error updating record
                    ' in table "iItem": " prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                Else
                    ' TrimStart removes every leading @, so "@ItemType" gives "[ItemType] =
                    ' @ItemType".
                    lstColumns.Add("[" & pspParam.ParameterName.TrimStart("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next
            ' The text after the @ is placed in brackets as a column name, so it must match an
            ' iItem column exactly. A name such as "@ItemColour" passes the check above and fails
            ' only when the server parses the statement. The same name given twice puts that
            ' column twice in the SET list, which the server rejects.
            Dim strSQL As String
            ' With an empty array the SET list is empty, so the statement is invalid and fails on
            ' execution, surfacing as ApplicationException. No parameter in the array may be named
            ' @ItemID, because that name is added below for the WHERE clause.
            strSQL = "UPDATE [iItem] SET " & String.Join(", ", lstColumns.ToArray()) & " WHERE [ItemID] = @ItemID"

            ' By this point every parameter name has passed the @ check. A connection is opened
            ' only for a statement built entirely from checked names.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The ID is bound here rather than taken from the array, so the WHERE value
                    ' always comes from lngItemID.
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    ' A SqlParameter can belong to only one parameter collection at a time, so the
                    ' array must not hold parameters already added to another command.
                    scCommand.Parameters.AddRange(aspParams)

                    ' A caller parameter whose Value is Nothing is treated as not supplied. Its
                    ' @name in the SET list then has no value, and the statement fails.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            ' Because every failure is wrapped, callers cannot catch SqlException directly and
            ' must inspect InnerException instead. For a failed name check, InnerException is
            ' itself an ApplicationException.
            Throw New ApplicationException("clsDbiItem.Update: " & _
                    "Error updating record in table ""iItem"": " & _
                        exp.Message, exp)
        End Try
    End Sub

    ''' <summary>
    ''' Same full-row update as the first overload, but on a connection owned by the caller. The
    ''' connection must already be open, and it is left open afterwards. No transaction is set on
    ''' the command, so SqlClient refuses to execute if the connection has a pending local
    ''' SqlTransaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngItemID As Long, _
                             ByVal strItemNo As String, ByVal strItemAltNo As String, ByVal strItemDescription As String, ByVal intItemCheckoutLength As Integer?, ByVal blnItemTrackedBySerialNumber As Boolean?, ByVal blnItemTrackedByPallet As Boolean?, ByVal blnItemTrackedByLot As Boolean?, ByVal blnItemUserRequirementByPO As Boolean?, ByVal blnItemUserRequirementBySupplier As Boolean?, ByVal blnItemUserRequirementByCustomer As Boolean?, ByVal strItemUnitOfMeasure As String, ByVal strItemDimensionUnit As String, ByVal decItemLength As Decimal?, ByVal decItemWidth As Decimal?, ByVal decItemHeight As Decimal?, ByVal strItemWeightUnit As String, ByVal decItemWeight As Decimal?, ByVal strItemNotes As String, ByVal strItemSupplierPartNo As String, ByVal lngiManufacturerCompanyID As Long, ByVal lngiSupplierCompanyID As Long, ByVal blnItemIsInactive As Boolean, ByVal blnItemTrackedByDateCode As Boolean?, ByVal strItemType As String, ByVal lngTaxID As Long, ByVal lngCategoryID As Long, _
                             ByVal strItemManufacturerCompanyName As String, ByVal strItemSupplierCompanyName As String, ByVal strItemCategoryNo As String, ByVal strItemBarcodeNo As String)
        ' Unlike the first overload, this one has no Open or Close. The statement runs on the
        ' caller's connection in whatever state it is in. A closed connection makes
        ' ExecuteNonQuery throw InvalidOperationException, which is wrapped below.
        Try
            Dim strSQL As String
            ' Each full-row overload holds its own copy of this text and its own parameter list. A
            ' column added or renamed in one must be changed in the other, or the two will write
            ' different columns.
            strSQL = "UPDATE [iItem] SET " & _
                     "[ItemNo] = @ItemNo, [ItemAltNo] = @ItemAltNo, [ItemDescription] = @ItemDescription, [ItemCheckoutLength] = @ItemCheckoutLength, " & _
                     "[ItemTrackedBySerialNumber] = @ItemTrackedBySerialNumber, [ItemTrackedByPallet] = @ItemTrackedByPallet, [ItemTrackedByLot] = @ItemTrackedByLot, " & _
                     "[ItemUserRequirementByPO] = @ItemUserRequirementByPO, [ItemUserRequirementBySupplier] = @ItemUserRequirementBySupplier, " & _
                     "[ItemUserRequirementByCustomer] = @ItemUserRequirementByCustomer, " & _
                     "[ItemUnitOfMeasure] = @ItemUnitOfMeasure, [ItemDimensionUnit] = @ItemDimensionUnit, [ItemLength] = @ItemLength, " & _
                     "[ItemWidth] = @ItemWidth, [ItemHeight] = @ItemHeight, [ItemWeightUnit] = @ItemWeightUnit, [ItemWeight] = @ItemWeight, " & _
                     "[ItemNotes] = @ItemNotes, [ItemSupplierPartNo] = @ItemSupplierPartNo, [iManufacturerCompanyID] = @iManufacturerCompanyID, " & _
                     "[iSupplierCompanyID] = @iSupplierCompanyID, [ItemIsInactive] = @ItemIsInactive, [ItemTrackedByDateCode] = @ItemTrackedByDateCode, [ItemType] = @ItemType, [TaxID] = @TaxID, [CategoryID] = @CategoryID, [ItemManufacturerCompanyName] = @ItemManufacturerCompanyName, [ItemSupplierCompanyName] = @ItemSupplierCompanyName, [ItemCategoryNo] = @ItemCategoryNo, [ItemBarcodeNo] = @ItemBarcodeNo " & _
                     "WHERE [ItemID] = @ItemID"

            ' Only the command is disposed here; the connection stays with the caller.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The parameters below are bound exactly as in the first overload. They follow the
                ' same NULL rules for Nothing strings and empty nullables, and strItemNo,
                ' strItemType and the four trailing strings likewise have no Nothing check.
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
                scCommand.Parameters.Add("@iManufacturerCompanyID", SqlDbType.BigInt).Value = lngiManufacturerCompanyID
                scCommand.Parameters.Add("@iSupplierCompanyID", SqlDbType.BigInt).Value = lngiSupplierCompanyID
                scCommand.Parameters.Add("@ItemIsInactive", SqlDbType.Bit).Value = blnItemIsInactive
                If Not blnItemTrackedByDateCode.HasValue Then
                    scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = blnItemTrackedByDateCode
                End If
                scCommand.Parameters.Add("@ItemType", SqlDbType.NVarChar).Value = strItemType
                scCommand.Parameters.Add("@TaxID", SqlDbType.BigInt).Value = lngTaxID
                scCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                scCommand.Parameters.Add("@ItemManufacturerCompanyName", SqlDbType.NVarChar).Value = strItemManufacturerCompanyName
                scCommand.Parameters.Add("@ItemSupplierCompanyName", SqlDbType.NVarChar).Value = strItemSupplierCompanyName
                scCommand.Parameters.Add("@ItemCategoryNo", SqlDbType.NVarChar).Value = strItemCategoryNo
                scCommand.Parameters.Add("@ItemBarcodeNo", SqlDbType.NVarChar).Value = strItemBarcodeNo

                ' If this throws, the caller's connection is neither closed nor disposed here. The
                ' caller stays responsible for it on both the success and failure paths.
                scCommand.ExecuteNonQuery()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            ' For example, an inner exception with the message "Timeout expired." reaches the
            ' caller as "clsDbiItem.Update: Error updating record in table "iItem": Timeout
            ' expired.", with the original exception kept as InnerException.
            Throw New ApplicationException("clsDbiItem.Update: " & _
                    "Error updating record in table ""iItem"": " & _
                        exp.Message, exp)
        End Try
    End Sub
    ''' <summary>
    ''' Subset update with the same naming rules as the ParamArray overload above, run on the
    ''' caller's open connection, which is left open. The transaction rule of the connection
    ''' overload above also applies.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngItemID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)
        ' The name check is also inside this Try, so a bad name reaches the caller as a wrapped
        ' ApplicationException. In that case the caller's connection is not used at all.
        Try
            Dim lstColumns As New List(Of String)
            For Each pspParam As SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                Else
                    ' For example, "@CategoryID" adds "[CategoryID] = @CategoryID". The text after
                    ' the @ is used unchanged as the bracketed column name.
                    lstColumns.Add("[" & pspParam.ParameterName.TrimStart("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next
            Dim strSQL As String
            ' For example, passing only @ItemBarcodeNo gives "UPDATE [iItem] SET [ItemBarcodeNo] =
            ' @ItemBarcodeNo WHERE [ItemID] = @ItemID", so only the barcode changes.
            strSQL = "UPDATE [iItem] SET " & String.Join(", ", lstColumns.ToArray()) & " WHERE [ItemID] = @ItemID"

            ' Only the command is created and disposed here. An open connection passed in stays
            ' open, and this method never opens one.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                ' AddRange attaches the caller's SqlParameter objects to this command's
                ' collection. Each call therefore needs its own parameter objects rather than ones
                ' reused from an earlier call.
                scCommand.Parameters.AddRange(aspParams)

                ' The row count is discarded here as well. An ItemID that matches no row and one
                ' that matches look the same to the caller.
                scCommand.ExecuteNonQuery()
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            ' All four Update overloads report every failure other than a thread abort with the
            ' same prefixed message. The message alone does not tell which overload failed.
            Throw New ApplicationException("clsDbiItem.Update: " & _
                    "Error updating record in table ""iItem"": " & _
                        exp.Message, exp)
        End Try
    End Sub

End Class
