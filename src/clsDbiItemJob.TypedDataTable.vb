' Typed DataTable for iItemJob rows, nested in clsDbiItemJob, that hands out its eight columns as
' DataColumn properties so callers index rows by column object rather than by name. The
' parameterless constructor names the table and builds its columns through InitClass between
' BeginInit and EndInit. The other constructor takes only naming, locale and capacity settings
' from an existing table and adds no columns. Each column property just returns its field, so it
' is Nothing until that field has been assigned.
Partial Friend NotInheritable Class clsDbiItemJob

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiItemJob

        ''' <summary>
        ''' The name is set before the columns are built, and InitClass runs inside
        ''' BeginInit/EndInit so the table completes its initialisation only once every column is in
        ''' place.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iItemJob"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Every comparison reads table.DataSet, so the source table must belong to a DataSet.
        ''' Prefix and MinimumCapacity are copied every time, whatever the DataSet holds.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Like the seven column properties after it, this returns the field as it stands, with no
        ''' lookup by name and no null check.
        ''' </summary>
        Public ReadOnly Property ItemJobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemJobID
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveQuantity
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveJobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveJobNo
            End Get
        End Property

        Public ReadOnly Property SerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialNumber
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

    End Class

End Class
