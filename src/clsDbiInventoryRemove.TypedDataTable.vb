' Defines the typed table for removal rows. Its eleven columns cover the removal's key, date,
' user, tracking ID and quantity, a first and last name, a site and location name, a job number
' and a note. Hooks make each row a clsDriInventoryRemove. The parameterless constructor names the
' table iInventoryRemove and builds the columns in InitClass between BeginInit and EndInit. The
' other constructor copies only a source table's settings, and InitVars rebinds the eleven fields
' by name to the columns present at that moment.
Partial Friend NotInheritable Class clsDbiInventoryRemove

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryRemove

        ''' <summary>
        ''' InitClass assigns these fields when it builds the columns, and InitVars assigns them
        ''' again when it rebinds by name. Each column property returns its field.
        ''' </summary>
        Private m_dcInventoryRemoveID As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveDate As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveUserName As Global.System.Data.DataColumn
        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveQuantity As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveFirstName As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveLastName As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveSiteName As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveLocationName As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveJobNo As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveNote As Global.System.Data.DataColumn

        ''' <summary>
        ''' InitClass runs between BeginInit and EndInit, so the table's initialization ends only
        ''' after all eleven columns are added.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryRemove"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The source table must be inside a DataSet, because table.DataSet is read. No columns are
        ''' made here, so a later InitVars binds only the columns added in the meantime.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Compares culture names: a source table on fr-FR in a DataSet on en-US gets its own
            ' fr-FR Locale here.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Unlike the three settings above, these two are copied even when they match the
            ' DataSet.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Callers can index row values by this column object instead of by the string name.
        ''' </summary>
        Public ReadOnly Property InventoryRemoveIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveID
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveDate
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveUserName
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveQuantity
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveFirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveFirstName
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveLastNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveLastName
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveSiteNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveSiteName
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveLocationNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveLocationName
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveJobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveJobNo
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveNote
            End Get
        End Property

        ''' <summary>
        ''' A name the table lacks makes the indexer return Nothing. For example, a table without
        ''' InventoryRemoveNote leaves InventoryRemoveNoteColumn returning Nothing.
        ''' </summary>
        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcInventoryRemoveID = MyBase.Columns("InventoryRemoveID")
            Me.m_dcInventoryRemoveDate = MyBase.Columns("InventoryRemoveDate")
            Me.m_dcInventoryRemoveUserName = MyBase.Columns("InventoryRemoveUserName")
            Me.m_dcInventoryItemTrackingID = MyBase.Columns("InventoryItemTrackingID")
            Me.m_dcInventoryRemoveQuantity = MyBase.Columns("InventoryRemoveQuantity")
            Me.m_dcInventoryRemoveFirstName = MyBase.Columns("InventoryRemoveFirstName")
            Me.m_dcInventoryRemoveLastName = MyBase.Columns("InventoryRemoveLastName")
            Me.m_dcInventoryRemoveSiteName = MyBase.Columns("InventoryRemoveSiteName")
            Me.m_dcInventoryRemoveLocationName = MyBase.Columns("InventoryRemoveLocationName")
            Me.m_dcInventoryRemoveJobNo = MyBase.Columns("InventoryRemoveJobNo")
            Me.m_dcInventoryRemoveNote = MyBase.Columns("InventoryRemoveNote")
        End Sub

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryRemoveID = New Global.System.Data.DataColumn("InventoryRemoveID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryRemoveID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryRemoveID)
            Me.m_dcInventoryRemoveDate = New Global.System.Data.DataColumn("InventoryRemoveDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveDate)
            Me.m_dcInventoryRemoveUserName = New Global.System.Data.DataColumn("InventoryRemoveUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveUserName)
            ' The column has the same name and Long type as the tracking ID in the receive table.
            ' The serial history queries join this value to iInventoryItemTracking.
            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)
            ' The quantity is Integer, unlike the Long key and tracking ID.
            Me.m_dcInventoryRemoveQuantity = New Global.System.Data.DataColumn("InventoryRemoveQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveQuantity)
            Me.m_dcInventoryRemoveFirstName = New Global.System.Data.DataColumn("InventoryRemoveFirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveFirstName)
            Me.m_dcInventoryRemoveLastName = New Global.System.Data.DataColumn("InventoryRemoveLastName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveLastName)
            Me.m_dcInventoryRemoveSiteName = New Global.System.Data.DataColumn("InventoryRemoveSiteName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveSiteName)
            Me.m_dcInventoryRemoveLocationName = New Global.System.Data.DataColumn("InventoryRemoveLocationName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveLocationName)
            ' The job number is text and may be DBNull. The serial history query reads it through
            ' ISNULL, so a removal with no job shows an empty JobNo.
            Me.m_dcInventoryRemoveJobNo = New Global.System.Data.DataColumn("InventoryRemoveJobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveJobNo)
            Me.m_dcInventoryRemoveNote = New Global.System.Data.DataColumn("InventoryRemoveNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveNote)
        End Sub

        ''' <summary>
        ''' Every row this table creates, by NewRow or by a Fill, comes back as a
        ''' clsDriInventoryRemove.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryRemove(builder)
        End Function

        ''' <summary>
        ''' The base table uses this type when it makes arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryRemove)
        End Function

    End Class

End Class
