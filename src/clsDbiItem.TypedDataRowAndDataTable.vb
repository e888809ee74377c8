' Wraps one row of the item table in strongly typed properties, so callers read and write columns
' as Boolean, String, Decimal or Long instead of Object. Each accessor indexes the row by a
' DataColumn taken from the table object held in m_dtiItem, so every member shares that reference
' and it must be in place before any property is touched. Columns that allow DBNull get a guarded
' getter that turns a failed cast into a StrongTypingException, plus an Is...Null test and a
' Set...Null writer; the remaining columns cast directly. A separate event-argument class pairs a
' row with the DataRowAction that happened to it, for row-change notifications.
Imports System.Text
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiItem

#Region "Declaration & Setup Routines"

    Partial Friend Class clsDriItem
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Table that owns the column objects used as indexers throughout this row. Every property,
        ''' Is...Null and Set...Null call reads through it, so a row used while this is Nothing
        ''' fails with a NullReferenceException rather than with a data error.
        ''' </summary>
        Private m_dtiItem As clsDtiItem

#Region "Table Structure"
        'ItemTrackedBySerialNumber 
        Public Property ItemTrackedBySerialNumber() As Boolean
            Get
                ' Reading a DBNull cell with CType to Boolean raises InvalidCastException, and the
                ' Try reports that as a typed-data error instead of a bare cast failure. For
                ' example, a freshly added row whose serial-number flag was never set makes this
                ' getter throw, while IsItemTrackedBySerialNumberNull returns True for the same
                ' row.
                Try
                    Return CType(Me(Me.m_dtiItem.ItemTrackedBySerialNumberColumn), Boolean)
                Catch e As InvalidCastException
                    ' The cast exception is kept as the inner exception, so the trace of the
                    ' failed conversion stays available. The catch does not check why the cast
                    ' failed, so any InvalidCastException from this cast surfaces with this DBNull
                    ' wording.
                    Throw New StrongTypingException("The value for column 'ItemTrackedBySerialNumber' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Writing through the DataRow indexer applies the column's type and constraint
                ' checks and raises the table's ColumnChanging and ColumnChanged events. Inside
                ' BeginEdit the change stays in the proposed version until EndEdit.
                Me(Me.m_dtiItem.ItemTrackedBySerialNumberColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Test this before reading ItemTrackedBySerialNumber, because a null cell makes the getter
        ''' throw rather than return False.
        ''' </summary>
        Public Function IsItemTrackedBySerialNumberNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemTrackedBySerialNumberColumn)
        End Function

        ''' <summary>
        ''' Storing DBNull marks the value as missing, which is distinct from False. After this call
        ''' IsItemTrackedBySerialNumberNull returns True until a Boolean is written again. If the
        ''' column disallows nulls, the indexer rejects the assignment with a
        ''' NoNullAllowedException.
        ''' </summary>
        Public Sub SetItemTrackedBySerialNumberNull()
            Me(Me.m_dtiItem.ItemTrackedBySerialNumberColumn) = System.Convert.DBNull
        End Sub

        'ItemTrackedByPallet 
        Public Property ItemTrackedByPallet() As Boolean
            Get
                ' The pallet, lot and purchase-order, supplier and customer requirement flags that
                ' follow use the same pattern: a DBNull cell throws on read, so each getter should
                ' be paired with its Is...Null check.
                Try
                    Return CType(Me(Me.m_dtiItem.ItemTrackedByPalletColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemTrackedByPallet' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiItem.ItemTrackedByPalletColumn) = value
            End Set
        End Property

        Public Function IsItemTrackedByPalletNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemTrackedByPalletColumn)
        End Function

        Public Sub SetItemTrackedByPalletNull()
            Me(Me.m_dtiItem.ItemTrackedByPalletColumn) = System.Convert.DBNull
        End Sub

        'ItemTrackedByLot 
        Public Property ItemTrackedByLot() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemTrackedByLotColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemTrackedByLot' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiItem.ItemTrackedByLotColumn) = value
            End Set
        End Property

        Public Function IsItemTrackedByLotNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemTrackedByLotColumn)
        End Function

        Public Sub SetItemTrackedByLotNull()
            Me(Me.m_dtiItem.ItemTrackedByLotColumn) = System.Convert.DBNull
        End Sub

        'ItemUserRequirementByPO 
        Public Property ItemUserRequirementByPO() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemUserRequirementByPOColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemUserRequirementByPO' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiItem.ItemUserRequirementByPOColumn) = value
            End Set
        End Property

        Public Function IsItemUserRequirementByPONull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemUserRequirementByPOColumn)
        End Function

        Public Sub SetItemUserRequirementByPONull()
            Me(Me.m_dtiItem.ItemUserRequirementByPOColumn) = System.Convert.DBNull
        End Sub

        'ItemUserRequirementBySupplier 
        Public Property ItemUserRequirementBySupplier() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemUserRequirementBySupplierColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemUserRequirementBySupplier' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiItem.ItemUserRequirementBySupplierColumn) = value
            End Set
        End Property

        Public Function IsItemUserRequirementBySupplierNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemUserRequirementBySupplierColumn)
        End Function

        Public Sub SetItemUserRequirementBySupplierNull()
            Me(Me.m_dtiItem.ItemUserRequirementBySupplierColumn) = System.Convert.DBNull
        End Sub

        'ItemUserRequirementByCustomer 
        Public Property ItemUserRequirementByCustomer() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemUserRequirementByCustomerColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemUserRequirementByCustomer' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiItem.ItemUserRequirementByCustomerColumn) = value
            End Set
        End Property

        Public Function IsItemUserRequirementByCustomerNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemUserRequirementByCustomerColumn)
        End Function

        Public Sub SetItemUserRequirementByCustomerNull()
            Me(Me.m_dtiItem.ItemUserRequirementByCustomerColumn) = System.Convert.DBNull
        End Sub

        'ItemUnitOfMeasure 
        Public Property ItemUnitOfMeasure() As String
            Get
                Try
                    ' A DBNull string cell also fails CType with InvalidCastException. A missing
                    ' unit of measure therefore throws here instead of coming back as Nothing or
                    ' an empty string, and IsItemUnitOfMeasureNull is the way to tell the cases
                    ' apart.
                    Return CType(Me(Me.m_dtiItem.ItemUnitOfMeasureColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemUnitOfMeasure' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemUnitOfMeasureColumn) = value
            End Set
        End Property

        Public Function IsItemUnitOfMeasureNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemUnitOfMeasureColumn)
        End Function

        Public Sub SetItemUnitOfMeasureNull()
            Me(Me.m_dtiItem.ItemUnitOfMeasureColumn) = System.Convert.DBNull
        End Sub

        'ItemDimensionUnit 
        Public Property ItemDimensionUnit() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemDimensionUnitColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemDimensionUnit' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemDimensionUnitColumn) = value
            End Set
        End Property

        Public Function IsItemDimensionUnitNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemDimensionUnitColumn)
        End Function

        Public Sub SetItemDimensionUnitNull()
            Me(Me.m_dtiItem.ItemDimensionUnitColumn) = System.Convert.DBNull
        End Sub

        'ItemLength 
        Public Property ItemLength() As Decimal
            Get
                Try
                    ' Numeric columns use the same guard. A stored value of 12.5 comes back as
                    ' 12.5D, while a DBNull cell throws, so a missing length is never reported as
                    ' 0.
                    Return CType(Me(Me.m_dtiItem.ItemLengthColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemLength' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItem.ItemLengthColumn) = value
            End Set
        End Property

        Public Function IsItemLengthNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemLengthColumn)
        End Function

        Public Sub SetItemLengthNull()
            Me(Me.m_dtiItem.ItemLengthColumn) = System.Convert.DBNull
        End Sub

        'ItemWidth 
        Public Property ItemWidth() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemWidthColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemWidth' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItem.ItemWidthColumn) = value
            End Set
        End Property

        Public Function IsItemWidthNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemWidthColumn)
        End Function

        Public Sub SetItemWidthNull()
            Me(Me.m_dtiItem.ItemWidthColumn) = System.Convert.DBNull
        End Sub

        'ItemHeight 
        Public Property ItemHeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemHeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemHeight' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItem.ItemHeightColumn) = value
            End Set
        End Property

        Public Function IsItemHeightNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemHeightColumn)
        End Function

        Public Sub SetItemHeightNull()
            Me(Me.m_dtiItem.ItemHeightColumn) = System.Convert.DBNull
        End Sub

        'ItemWeightUnit 
        Public Property ItemWeightUnit() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemWeightUnitColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemWeightUnit' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemWeightUnitColumn) = value
            End Set
        End Property

        Public Function IsItemWeightUnitNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemWeightUnitColumn)
        End Function

        Public Sub SetItemWeightUnitNull()
            Me(Me.m_dtiItem.ItemWeightUnitColumn) = System.Convert.DBNull
        End Sub

        'ItemWeight 
        Public Property ItemWeight() As Decimal
            Get
                ' The weight carries no unit of its own. ItemWeightUnit is a separate nullable
                ' column, so either one can be null while the other holds a value.
                Try
                    Return CType(Me(Me.m_dtiItem.ItemWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemWeight' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItem.ItemWeightColumn) = value
            End Set
        End Property

        Public Function IsItemWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemWeightColumn)
        End Function

        Public Sub SetItemWeightNull()
            Me(Me.m_dtiItem.ItemWeightColumn) = System.Convert.DBNull
        End Sub
        'ItemNotes 
        Public Property ItemNotes() As String
            Get
                Try
                    ' Free-text notes use the same null guard. An item with no notes must be
                    ' detected with IsItemNotesNull, because the getter throws for a null cell
                    ' instead of returning Nothing.
                    Return CType(Me(Me.m_dtiItem.ItemNotesColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemNotes' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemNotesColumn) = value
            End Set
        End Property

        Public Function IsItemNotesNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemNotesColumn)
        End Function

        Public Sub SetItemNotesNull()
            Me(Me.m_dtiItem.ItemNotesColumn) = System.Convert.DBNull
        End Sub

        'ItemSupplierPartNo 
        Public Property ItemSupplierPartNo() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiItem.ItemSupplierPartNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemSupplierPartNo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemSupplierPartNoColumn) = value
            End Set
        End Property

        Public Function IsItemSupplierPartNoNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemSupplierPartNoColumn)
        End Function

        Public Sub SetItemSupplierPartNoNull()
            Me(Me.m_dtiItem.ItemSupplierPartNoColumn) = System.Convert.DBNull
        End Sub

        'iManufacturerCompanyID 
        Public Property iManufacturerCompanyID() As Long
            Get
                ' Unlike the tracking flags, this getter has no Try, so a DBNull cell surfaces as
                ' a plain InvalidCastException from CType. No Is...Null or Set...Null pair exists
                ' for this column. The same holds for iSupplierCompanyID, ItemIsInactive,
                ' ItemType, TaxID, CategoryID, and the name, category-number and barcode
                ' properties further down.
                Return CType(Me(Me.m_dtiItem.iManufacturerCompanyIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                ' The setter writes a boxed Long. A value the column's DataType cannot hold makes
                ' the DataRow indexer throw an ArgumentException.
                Me(Me.m_dtiItem.iManufacturerCompanyIDColumn) = value
            End Set
        End Property

        'iSupplierCompanyID 
        Public Property iSupplierCompanyID() As Long
            Get
                Return CType(Me(Me.m_dtiItem.iSupplierCompanyIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiItem.iSupplierCompanyIDColumn) = value
            End Set
        End Property

        'ItemIsInactive 
        Public Property ItemIsInactive() As Boolean
            Get
                ' Reading a row where this flag was never set throws, rather than defaulting the
                ' item to active or inactive.
                Return CType(Me(Me.m_dtiItem.ItemIsInactiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiItem.ItemIsInactiveColumn) = value
            End Set
        End Property

        'ItemTrackedByDateCode 
        Public Property ItemTrackedByDateCode() As Boolean
            Get
                ' Unlike its unguarded neighbours, this flag returns to the guarded pattern. A
                ' DBNull cell gives a StrongTypingException, and IsItemTrackedByDateCodeNull can
                ' be checked first.
                Try
                    Return CType(Me(Me.m_dtiItem.ItemTrackedByDateCodeColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemTrackedByDateCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiItem.ItemTrackedByDateCodeColumn) = value
            End Set
        End Property

        Public Function IsItemTrackedByDateCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtiItem.ItemTrackedByDateCodeColumn)
        End Function

        Public Sub SetItemTrackedByDateCodeNull()
            Me(Me.m_dtiItem.ItemTrackedByDateCodeColumn) = System.Convert.DBNull
        End Sub

        'ItemType 
        Public Property ItemType() As String
            Get
                ' A DBNull item type throws InvalidCastException here. Because no helper exists
                ' for this column, callers who need to detect the null must call the row's IsNull
                ' with the column directly.
                Return CType(Me(Me.m_dtiItem.ItemTypeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemTypeColumn) = value
            End Set
        End Property

        'TaxID 
        Public Property TaxID() As Long
            Get
                Return CType(Me(Me.m_dtiItem.TaxIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiItem.TaxIDColumn) = value
            End Set
        End Property

        'CategoryID 
        Public Property CategoryID() As Long
            Get
                Return CType(Me(Me.m_dtiItem.CategoryIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiItem.CategoryIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The two company-name properties are stored apart from the iManufacturerCompanyID and
        ''' iSupplierCompanyID values. Writing one does not change the other in this row.
        ''' </summary>
        Public Property ItemManufacturerCompanyName() As String
            Get
                Return CType(Me(Me.m_dtiItem.ItemManufacturerCompanyNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemManufacturerCompanyNameColumn) = value
            End Set
        End Property

        Public Property ItemSupplierCompanyName() As String
            Get
                Return CType(Me(Me.m_dtiItem.ItemSupplierCompanyNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemSupplierCompanyNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ItemCategoryNo is held apart from the numeric CategoryID, and setting either leaves the
        ''' other untouched.
        ''' </summary>
        Public Property ItemCategoryNo() As String
            Get
                Return CType(Me(Me.m_dtiItem.ItemCategoryNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemCategoryNoColumn) = value
            End Set
        End Property
        'ItemBarcodeNo 
        Public Property ItemBarcodeNo() As String
            Get
                ' Barcode text is read with a plain cast, so a DBNull barcode throws
                ' InvalidCastException rather than yielding an empty string.
                Return CType(Me(Me.m_dtiItem.ItemBarcodeNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItem.ItemBarcodeNoColumn) = value
            End Set
        End Property
#End Region


    End Class

    ''' <summary>
    ''' Row event argument class
    ''' </summary>
    Friend Class clsDtiItemRowChangeEventArgs
        Inherits System.EventArgs

        ''' <summary>
        ''' Both fields are captured once by the constructor and exposed read-only, so a handler
        ''' sees the same row and action for the life of the argument object.
        ''' </summary>
        Private eventRow As clsDriItem
        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' Takes the typed row and the DataRowAction describing what happened to it. Neither
        ''' argument is checked, so a Nothing row is stored as is.
        ''' </summary>
        Public Sub New(ByVal row As clsDriItem, ByVal action As System.Data.DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Returns the typed row, so handlers can use the strongly typed properties without casting
        ''' from DataRow.
        ''' </summary>
        Public ReadOnly Property Row() As clsDriItem
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The action tells handlers whether the row was added, changed, deleted, committed or
        ''' rolled back, which decides whether reading its current values is meaningful. After a
        ''' Delete, for example, current-version values can no longer be read from the row.
        ''' </summary>
        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

#End Region


End Class
