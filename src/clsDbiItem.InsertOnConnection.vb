' Writes one row to the iItem table over a SqlConnection the caller already holds open, through
' two overloads of Insert that share the same argument list apart from the key. The function form
' leaves the key out and lets the database assign it. It then reads that key back with SELECT
' @@Identity on the same connection and returns it. The sub form takes the key from the caller and
' returns nothing. Both build one parameterized INSERT, store Nothing strings and empty Nullable
' values as DBNull, and wrap any failure other than a thread abort in an ApplicationException that
' keeps the inner error; neither opens, closes nor disposes the connection.
#Region " Option Statements "

Option Strict Off
Option Explicit On

#End Region

#Region " Imports "

Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiItem

#Region " Insert Function "

    ''' <summary>
    ''' Inserts an item row without an ItemID and returns the identity value the database generated
    ''' for it. The connection must already be open, because nothing here opens it, and it is still
    ''' open afterwards. No SqlTransaction is attached to either command. SqlClient refuses to run a
    ''' command without one on a connection that has a pending local transaction, so this is meant
    ''' for connections with no such transaction. Arguments that are Nothing or have no value become
    ''' NULL. The IDs and ItemIsInactive are plain values, so 0 or False is stored as given.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                            ByVal strItemNo As String, _
                            ByVal strItemAltNo As String, _
                            ByVal strItemDescription As String, _
                            ByVal intItemCheckoutLength As System.Nullable(Of Int32), _
                            ByVal blnItemTrackedBySerialNumber As System.Nullable(Of Boolean), _
                            ByVal blnItemTrackedByPallet As System.Nullable(Of Boolean), _
                            ByVal blnItemTrackedByLot As System.Nullable(Of Boolean), _
                            ByVal blnItemUserRequirementByPO As System.Nullable(Of Boolean), _
                            ByVal blnItemUserRequirementBySupplier As System.Nullable(Of Boolean), _
                            ByVal blnItemUserRequirementByCustomer As System.Nullable(Of Boolean), _
                            ByVal strItemUnitOfMeasure As String, _
                            ByVal strItemDimensionUnit As String, _
                            ByVal decItemLength As System.Nullable(Of Decimal), _
                            ByVal decItemWidth As System.Nullable(Of Decimal), _
                            ByVal decItemHeight As System.Nullable(Of Decimal), _
                            ByVal strItemWeightUnit As String, _
                            ByVal decItemWeight As System.Nullable(Of Decimal), _
                            ByVal strItemNotes As String, _
                            ByVal strItemSupplierPartNo As String, _
                            ByVal lngiManufacturerCompanyID As Int64, _
                            ByVal lngiSupplierCompanyID As Int64, _
                            ByVal blnItemIsInactive As Boolean, _
                            ByVal blnItemTrackedByDateCode As System.Nullable(Of Boolean), _
                            ByVal strItemType As String, _
                            ByVal lngTaxID As Int64, _
                            ByVal lngCategoryID As Int64, _
                            ByVal strItemManufacturerCompanyName As String, _
                            ByVal strItemSupplierCompanyName As String, _
                            ByVal strItemCategoryNo As String, _
                            ByVal strItemBarcodeNo As String) As Int64

        ' The same text is used by both overloads, so the wrapped message alone does not show
        ' which overload failed.
        Const PROCEDURE_NAME As String = "clsDbiItem.Insert"

        Dim strSQL As String
        ' Stays 0 until the identity read succeeds, and it is returned only on the normal path,
        ' because every Catch branch rethrows.
        Dim lngReturnID As Int64

        ' Building both commands, running the insert and reading the identity all sit inside this
        ' Try, so any of their failures reaches the wrapping Catch. The Using blocks dispose each
        ' command even when it throws, while the connection is left untouched.
        Try

            ' The column list and the VALUES list are matched by position, so a column added,
            ' removed or moved in one list must change at the same place in the other. The @ names
            ' must also match the names given to Parameters.Add, although the order of the Add
            ' calls does not matter for SqlClient's named parameters. ItemID is not listed here;
            ' the key is instead read back through @@Identity after the insert.
            strSQL = "INSERT INTO [iItem] (" & _
                        "[ItemNo], " & _
                        "[ItemAltNo], " & _
                        "[ItemDescription], " & _
                        "[ItemCheckoutLength], " & _
                        "[ItemTrackedBySerialNumber], " & _
                        "[ItemTrackedByPallet], " & _
                        "[ItemTrackedByLot], " & _
                        "[ItemUserRequirementByPO], " & _
                        "[ItemUserRequirementBySupplier], " & _
                        "[ItemUserRequirementByCustomer], " & _
                        "[ItemUnitOfMeasure], " & _
                        "[ItemDimensionUnit], " & _
                        "[ItemLength], " & _
                        "[ItemWidth], " & _
                        "[ItemHeight], " & _
                        "[ItemWeightUnit], " & _
                        "[ItemWeight], " & _
                        "[ItemNotes], " & _
                        "[ItemSupplierPartNo], " & _
                        "[iManufacturerCompanyID], " & _
                        "[iSupplierCompanyID], " & _
                        "[ItemIsInactive], " & _
                        "[ItemTrackedByDateCode], " & _
                        "[ItemType], " & _
                        "[TaxID], " & _
                        "[CategoryID], " & _
                        "[ItemManufacturerCompanyName], " & _
                        "[ItemSupplierCompanyName], " & _
                        "[ItemCategoryNo], " & _
                        "[ItemBarcodeNo]" & _
                     ") VALUES (" & _
                        "@ItemNo, " & _
                        "@ItemAltNo, " & _
                        "@ItemDescription, " & _
                        "@ItemCheckoutLength, " & _
                        "@ItemTrackedBySerialNumber, " & _
                        "@ItemTrackedByPallet, " & _
                        "@ItemTrackedByLot, " & _
                        "@ItemUserRequirementByPO, " & _
                        "@ItemUserRequirementBySupplier, " & _
                        "@ItemUserRequirementByCustomer, " & _
                        "@ItemUnitOfMeasure, " & _
                        "@ItemDimensionUnit, " & _
                        "@ItemLength, " & _
                        "@ItemWidth, " & _
                        "@ItemHeight, " & _
                        "@ItemWeightUnit, " & _
                        "@ItemWeight, " & _
                        "@ItemNotes, " & _
                        "@ItemSupplierPartNo, " & _
                        "@iManufacturerCompanyID, " & _
                        "@iSupplierCompanyID, " & _
                        "@ItemIsInactive, " & _
                        "@ItemTrackedByDateCode, " & _
                        "@ItemType, " & _
                        "@TaxID, " & _
                        "@CategoryID, " & _
                        "@ItemManufacturerCompanyName, " & _
                        "@ItemSupplierCompanyName, " & _
                        "@ItemCategoryNo, " & _
                        "@ItemBarcodeNo" & _
                    ")"

            'Open connection.
            'DO NOT OPEN CONNECTION because connection is passed in

            'Create and execute INSERT command.
            '(Implicitly surrounded by Using block)
            Using sqlInsertCommand As New SqlCommand(strSQL, scConnection)

                'Add parameters.
                sqlInsertCommand.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
                ' Each optional string follows this pattern: a Nothing reference becomes
                ' DBNull.Value, because SqlClient treats a parameter whose Value is Nothing as not
                ' supplied and the server then rejects the statement. An empty string is not
                ' Nothing, so it is stored as an empty string rather than NULL. ItemNo, added just
                ' above, gets no such check, so a Nothing ItemNo makes the insert fail.
                If strItemAltNo Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = strItemAltNo
                End If
                If strItemDescription Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = strItemDescription
                End If
                ' Nullable arguments are tested with HasValue rather than Is Nothing. When a value
                ' is present, the Nullable is boxed as its plain Int32 or Boolean, so the
                ' parameter receives the number itself. For example, a checkout length of 14 is
                ' sent as 14, while an empty Nullable is sent as NULL.
                If intItemCheckoutLength.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = intItemCheckoutLength
                End If
                ' The bit flags below repeat this pattern. An empty Nullable gives NULL, which is
                ' stored differently from False, so a caller who wants 0 in the column must pass
                ' False explicitly.
                If blnItemTrackedBySerialNumber.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = blnItemTrackedBySerialNumber
                End If
                If blnItemTrackedByPallet.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = blnItemTrackedByPallet
                End If
                If blnItemTrackedByLot.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = blnItemTrackedByLot
                End If
                If blnItemUserRequirementByPO.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = blnItemUserRequirementByPO
                End If
                If blnItemUserRequirementBySupplier.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = blnItemUserRequirementBySupplier
                End If
                If blnItemUserRequirementByCustomer.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = blnItemUserRequirementByCustomer
                End If
                If strItemUnitOfMeasure Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = strItemUnitOfMeasure
                End If
                If strItemDimensionUnit Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = strItemDimensionUnit
                End If
                ' The dimensions and weight are sent as SqlDbType.Money. That type holds four
                ' decimal places within a fixed range of roughly plus or minus 922 trillion, so a
                ' Decimal such as 1.23456 cannot keep all its digits, and a value outside that
                ' range makes the command fail.
                If decItemLength.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = decItemLength
                End If
                If decItemWidth.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = decItemWidth
                End If
                If decItemHeight.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = decItemHeight
                End If
                ' The unit strings are stored separately from the numbers they describe. Nothing
                ' here checks that a unit accompanies a length or weight, so a row can hold a
                ' value with a NULL unit, or a unit with a NULL value.
                If strItemWeightUnit Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = strItemWeightUnit
                End If
                If decItemWeight.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = decItemWeight
                End If
                If strItemNotes Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = strItemNotes
                End If
                If strItemSupplierPartNo Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = strItemSupplierPartNo
                End If
                ' The two company IDs, like TaxID and CategoryID below, are non-nullable Int64
                ' values with no DBNull branch. These columns therefore cannot be set to NULL
                ' through this method, and 0 is written as 0.
                sqlInsertCommand.Parameters.Add("@iManufacturerCompanyID", SqlDbType.BigInt).Value = lngiManufacturerCompanyID
                sqlInsertCommand.Parameters.Add("@iSupplierCompanyID", SqlDbType.BigInt).Value = lngiSupplierCompanyID
                ' Unlike the other flags, ItemIsInactive is a plain Boolean, so it is always
                ' written as 0 or 1.
                sqlInsertCommand.Parameters.Add("@ItemIsInactive", SqlDbType.Bit).Value = blnItemIsInactive
                If blnItemTrackedByDateCode.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = blnItemTrackedByDateCode
                End If
                ' From here on the strings are assigned without a Nothing check, so ItemType, the
                ' two company names, ItemCategoryNo and ItemBarcodeNo must be non-Nothing. A
                ' Nothing value leaves its parameter unsupplied, and the caller then gets the
                ' wrapped ApplicationException. NVarChar parameters are given no size, so
                ' SqlClient sizes each one from the length of its value.
                sqlInsertCommand.Parameters.Add("@ItemType", SqlDbType.NVarChar).Value = strItemType
                sqlInsertCommand.Parameters.Add("@TaxID", SqlDbType.BigInt).Value = lngTaxID
                sqlInsertCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                ' The company names are written as given, alongside the company IDs passed
                ' earlier. Nothing here checks that a name belongs to its ID.
                sqlInsertCommand.Parameters.Add("@ItemManufacturerCompanyName", SqlDbType.NVarChar).Value = strItemManufacturerCompanyName
                sqlInsertCommand.Parameters.Add("@ItemSupplierCompanyName", SqlDbType.NVarChar).Value = strItemSupplierCompanyName
                sqlInsertCommand.Parameters.Add("@ItemCategoryNo", SqlDbType.NVarChar).Value = strItemCategoryNo
                sqlInsertCommand.Parameters.Add("@ItemBarcodeNo", SqlDbType.NVarChar).Value = strItemBarcodeNo

                'Execute INSERT command.
                sqlInsertCommand.ExecuteNonQuery()

            End Using

            'Get Insert ID.
            '(implicitly surrounded by Using block)
            Using sqlInsertIdCommand As New SqlCommand("SELECT @@Identity", scConnection)
                ' Runs as a second command on the same connection after the INSERT command has
                ' been disposed. @@Identity is tracked per session across all scopes, including
                ' triggers the insert fires, so this read must stay on this connection and follow
                ' the insert directly. The value comes back as numeric data boxed as a Decimal,
                ' and CType converts it to Int64 under Option Strict Off: a generated key of 1057
                ' arrives as 1057D and is returned as 1057. If no identity exists, the result is
                ' DBNull, the conversion throws, and the Catch below wraps that error.
                lngReturnID = CType(sqlInsertIdCommand.ExecuteScalar, Int64)
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so the general handler below does not wrap it,
            ' and the bare Throw keeps its original stack trace.
            Throw
        Catch ex As Exception
            ' Every other failure becomes an ApplicationException, including a SqlException from
            ' the server and a cast error from the identity read. Its message combines the
            ' procedure name, the table name and the inner message, and the original exception is
            ' kept as InnerException, so callers can still reach details such as the SQL error
            ' number.
            Throw New ApplicationException(PROCEDURE_NAME & _
                ": Error inserting record to table ""iItem"": " & _
                ex.Message, ex)
        End Try

        ' Assigning to the function name sets the return value. Execution reaches this line only
        ' when no exception occurred.
        Insert = lngReturnID

    End Function

#End Region

#Region " Insert Sub "

    ''' <summary>
    ''' Inserts an item row with a key chosen by the caller and returns nothing, so no identity read
    ''' follows. Apart from the extra Int64 second argument, the parameters and their NULL handling
    ''' match the function overload; the two lists must change together so both overloads write rows
    ''' the same way. Whether the server accepts an explicit ItemID depends on the table definition.
    ''' A rejected or clashing key surfaces as the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                            ByVal lngItemID As Int64, _
                            ByVal strItemNo As String, _
                            ByVal strItemAltNo As String, _
                            ByVal strItemDescription As String, _
                            ByVal intItemCheckoutLength As System.Nullable(Of Int32), _
                            ByVal blnItemTrackedBySerialNumber As System.Nullable(Of Boolean), _
                            ByVal blnItemTrackedByPallet As System.Nullable(Of Boolean), _
                            ByVal blnItemTrackedByLot As System.Nullable(Of Boolean), _
                            ByVal blnItemUserRequirementByPO As System.Nullable(Of Boolean), _
                            ByVal blnItemUserRequirementBySupplier As System.Nullable(Of Boolean), _
                            ByVal blnItemUserRequirementByCustomer As System.Nullable(Of Boolean), _
                            ByVal strItemUnitOfMeasure As String, _
                            ByVal strItemDimensionUnit As String, _
                            ByVal decItemLength As System.Nullable(Of Decimal), _
                            ByVal decItemWidth As System.Nullable(Of Decimal), _
                            ByVal decItemHeight As System.Nullable(Of Decimal), _
                            ByVal strItemWeightUnit As String, _
                            ByVal decItemWeight As System.Nullable(Of Decimal), _
                            ByVal strItemNotes As String, _
                            ByVal strItemSupplierPartNo As String, _
                            ByVal lngiManufacturerCompanyID As Int64, _
                            ByVal lngiSupplierCompanyID As Int64, _
                            ByVal blnItemIsInactive As Boolean, _
                            ByVal blnItemTrackedByDateCode As System.Nullable(Of Boolean), _
                            ByVal strItemType As String, _
                            ByVal lngTaxID As Int64, _
                            ByVal lngCategoryID As Int64, _
                            ByVal strItemManufacturerCompanyName As String, _
                            ByVal strItemSupplierCompanyName As String, _
                            ByVal strItemCategoryNo As String, _
                            ByVal strItemBarcodeNo As String)

        Const PROCEDURE_NAME As String = "clsDbiItem.Insert"

        Dim strSQL As String

        ' No local ID is declared because the caller already knows the key. This Try covers only
        ' building and running the single INSERT.
        Try

            ' The same statement as in the function overload, except that ItemID comes first in
            ' both lists. The positional match between each column and its @ name must still hold.
            strSQL = "INSERT INTO [iItem] (" & _
                        "[ItemID], " & _
                        "[ItemNo], " & _
                        "[ItemAltNo], " & _
                        "[ItemDescription], " & _
                        "[ItemCheckoutLength], " & _
                        "[ItemTrackedBySerialNumber], " & _
                        "[ItemTrackedByPallet], " & _
                        "[ItemTrackedByLot], " & _
                        "[ItemUserRequirementByPO], " & _
                        "[ItemUserRequirementBySupplier], " & _
                        "[ItemUserRequirementByCustomer], " & _
                        "[ItemUnitOfMeasure], " & _
                        "[ItemDimensionUnit], " & _
                        "[ItemLength], " & _
                        "[ItemWidth], " & _
                        "[ItemHeight], " & _
                        "[ItemWeightUnit], " & _
                        "[ItemWeight], " & _
                        "[ItemNotes], " & _
                        "[ItemSupplierPartNo], " & _
                        "[iManufacturerCompanyID], " & _
                        "[iSupplierCompanyID], " & _
                        "[ItemIsInactive], " & _
                        "[ItemTrackedByDateCode], " & _
                        "[ItemType], " & _
                        "[TaxID], " & _
                        "[CategoryID], " & _
                        "[ItemManufacturerCompanyName], " & _
                        "[ItemSupplierCompanyName], " & _
                        "[ItemCategoryNo], " & _
                        "[ItemBarcodeNo]" & _
                     ") VALUES (" & _
                        "@ItemID, " & _
                        "@ItemNo, " & _
                        "@ItemAltNo, " & _
                        "@ItemDescription, " & _
                        "@ItemCheckoutLength, " & _
                        "@ItemTrackedBySerialNumber, " & _
                        "@ItemTrackedByPallet, " & _
                        "@ItemTrackedByLot, " & _
                        "@ItemUserRequirementByPO, " & _
                        "@ItemUserRequirementBySupplier, " & _
                        "@ItemUserRequirementByCustomer, " & _
                        "@ItemUnitOfMeasure, " & _
                        "@ItemDimensionUnit, " & _
                        "@ItemLength, " & _
                        "@ItemWidth, " & _
                        "@ItemHeight, " & _
                        "@ItemWeightUnit, " & _
                        "@ItemWeight, " & _
                        "@ItemNotes, " & _
                        "@ItemSupplierPartNo, " & _
                        "@iManufacturerCompanyID, " & _
                        "@iSupplierCompanyID, " & _
                        "@ItemIsInactive, " & _
                        "@ItemTrackedByDateCode, " & _
                        "@ItemType, " & _
                        "@TaxID, " & _
                        "@CategoryID, " & _
                        "@ItemManufacturerCompanyName, " & _
                        "@ItemSupplierCompanyName, " & _
                        "@ItemCategoryNo, " & _
                        "@ItemBarcodeNo" & _
                    ")"

            'Open connection.
            'DO NOT OPEN CONNECTION because connection is passed in

            'Create and execute INSERT command.
            '(Implicitly surrounded by Using block)
            Using sqlInsertCommand As New SqlCommand(strSQL, scConnection)

                'Add parameters.
                sqlInsertCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                ' Like the key added just above, ItemNo is set without a Nothing check, so a
                ' Nothing value fails the insert here too.
                sqlInsertCommand.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
                ' From here to the end of the list, each parameter is added exactly as in the
                ' function overload. Nothing strings and empty Nullables become NULL, and the
                ' unchecked strings must be non-Nothing.
                If strItemAltNo Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemAltNo", SqlDbType.NVarChar).Value = strItemAltNo
                End If
                If strItemDescription Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemDescription", SqlDbType.NVarChar).Value = strItemDescription
                End If
                If intItemCheckoutLength.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemCheckoutLength", SqlDbType.Int).Value = intItemCheckoutLength
                End If
                If blnItemTrackedBySerialNumber.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedBySerialNumber", SqlDbType.Bit).Value = blnItemTrackedBySerialNumber
                End If
                If blnItemTrackedByPallet.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByPallet", SqlDbType.Bit).Value = blnItemTrackedByPallet
                End If
                If blnItemTrackedByLot.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByLot", SqlDbType.Bit).Value = blnItemTrackedByLot
                End If
                If blnItemUserRequirementByPO.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByPO", SqlDbType.Bit).Value = blnItemUserRequirementByPO
                End If
                If blnItemUserRequirementBySupplier.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementBySupplier", SqlDbType.Bit).Value = blnItemUserRequirementBySupplier
                End If
                If blnItemUserRequirementByCustomer.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUserRequirementByCustomer", SqlDbType.Bit).Value = blnItemUserRequirementByCustomer
                End If
                If strItemUnitOfMeasure Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemUnitOfMeasure", SqlDbType.NVarChar).Value = strItemUnitOfMeasure
                End If
                If strItemDimensionUnit Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemDimensionUnit", SqlDbType.NVarChar).Value = strItemDimensionUnit
                End If
                ' As in the function overload, Money limits these values to four decimal places
                ' and a fixed range.
                If decItemLength.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemLength", SqlDbType.Money).Value = decItemLength
                End If
                If decItemWidth.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemWidth", SqlDbType.Money).Value = decItemWidth
                End If
                If decItemHeight.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemHeight", SqlDbType.Money).Value = decItemHeight
                End If
                If strItemWeightUnit Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemWeightUnit", SqlDbType.NVarChar).Value = strItemWeightUnit
                End If
                If decItemWeight.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemWeight", SqlDbType.Money).Value = decItemWeight
                End If
                If strItemNotes Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemNotes", SqlDbType.NVarChar).Value = strItemNotes
                End If
                If strItemSupplierPartNo Is Nothing Then
                    sqlInsertCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemSupplierPartNo", SqlDbType.NVarChar).Value = strItemSupplierPartNo
                End If
                ' The IDs and ItemIsInactive again have no NULL branch. Only the Nullable
                ' arguments and the checked strings can produce NULL.
                sqlInsertCommand.Parameters.Add("@iManufacturerCompanyID", SqlDbType.BigInt).Value = lngiManufacturerCompanyID
                sqlInsertCommand.Parameters.Add("@iSupplierCompanyID", SqlDbType.BigInt).Value = lngiSupplierCompanyID
                sqlInsertCommand.Parameters.Add("@ItemIsInactive", SqlDbType.Bit).Value = blnItemIsInactive
                If blnItemTrackedByDateCode.HasValue = False Then
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = DBNull.Value
                Else
                    sqlInsertCommand.Parameters.Add("@ItemTrackedByDateCode", SqlDbType.Bit).Value = blnItemTrackedByDateCode
                End If
                ' These strings are unchecked here as well, so each must be non-Nothing for the
                ' statement to run.
                sqlInsertCommand.Parameters.Add("@ItemType", SqlDbType.NVarChar).Value = strItemType
                sqlInsertCommand.Parameters.Add("@TaxID", SqlDbType.BigInt).Value = lngTaxID
                sqlInsertCommand.Parameters.Add("@CategoryID", SqlDbType.BigInt).Value = lngCategoryID
                sqlInsertCommand.Parameters.Add("@ItemManufacturerCompanyName", SqlDbType.NVarChar).Value = strItemManufacturerCompanyName
                sqlInsertCommand.Parameters.Add("@ItemSupplierCompanyName", SqlDbType.NVarChar).Value = strItemSupplierCompanyName
                sqlInsertCommand.Parameters.Add("@ItemCategoryNo", SqlDbType.NVarChar).Value = strItemCategoryNo
                sqlInsertCommand.Parameters.Add("@ItemBarcodeNo", SqlDbType.NVarChar).Value = strItemBarcodeNo

                'Execute INSERT command.
                sqlInsertCommand.ExecuteNonQuery()

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Handled the same way as in the function overload: thread aborts pass through
            ' untouched, and everything else is wrapped below.
            Throw
        Catch ex As Exception
            ' The message names the table and repeats the inner message but not the ItemID, so a
            ' caller that needs the failing key has to take it from its own context.
            Throw New ApplicationException(PROCEDURE_NAME & _
                ": Error inserting record to table ""iItem"": " & _
                ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
