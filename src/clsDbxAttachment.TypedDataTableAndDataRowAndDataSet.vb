' Defines a typed ADO.NET table, row class and event arguments for attachment records, plus a
' one-table DataSet that holds that table. The table's constructor builds four columns and keeps a
' reference to each in a field; the row class reads and writes cells through those references, so
' the fields must name the columns actually in the table, which is why each Clone calls InitVars
' to look them up again by name. The table creates its rows as the typed row class, and its
' row-change overrides wrap each base event in the typed arguments before raising the typed
' events. The DataSet builds one such table in its constructor and exposes it through a property.
Partial Friend NotInheritable Class clsDbxAttachment

    Partial Friend Class clsDtxAttachment

        ''' <summary>
        ''' The table name is set first, then InitClass runs between BeginInit and EndInit so the
        ''' columns are added as one initialization; CreateInstance relies on this constructor to
        ''' give each new instance the full schema.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xAttachment"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Column accessors return the fields filled by InitClass or InitVars; the typed row
        ''' properties read cells through them, so they are Nothing until one of those has run.
        ''' </summary>
        Public ReadOnly Property AttachmentIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAttachmentID
            End Get
        End Property

        Public ReadOnly Property AttachmentFileNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAttachmentFileName
            End Get
        End Property

        Public ReadOnly Property AttachmentTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAttachmentTypeID
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        ''' <summary>
        ''' The base Clone copies the schema into a fresh instance from CreateInstance; InitVars
        ''' then binds the copy's fields to the copy's own columns by name, so its rows do not read
        ''' through this table's column objects.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxAttachment = CType(MyBase.Clone, clsDtxAttachment)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Used by the base class whenever it needs another table of this type, as in Clone, so the
        ''' copy is a clsDtxAttachment and not a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxAttachment
        End Function

        ''' <summary>
        ''' Each column is looked up by name; the collection indexer gives Nothing for an absent
        ''' name, so a table without one of these columns leaves that field Nothing and the matching
        ''' row property throws when used.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcAttachmentID = MyBase.Columns("AttachmentID")
            Me.m_dcAttachmentFileName = MyBase.Columns("AttachmentFileName")
            Me.m_dcAttachmentTypeID = MyBase.Columns("AttachmentTypeID")
            Me.m_dcContactID = MyBase.Columns("ContactID")
        End Sub

        ''' <summary>
        ''' Creates the four columns in a fixed order, so their ordinals run 0 to 3 as listed; only
        ''' AttachmentID rejects DBNull, the other three accept it because AllowDBNull is true by
        ''' default. MappingType.Element writes each column as an XML element when the table is
        ''' serialized.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcAttachmentID = New Global.System.Data.DataColumn("AttachmentID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcAttachmentID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcAttachmentID)
            Me.m_dcAttachmentFileName = New Global.System.Data.DataColumn("AttachmentFileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAttachmentFileName)
            Me.m_dcAttachmentTypeID = New Global.System.Data.DataColumn("AttachmentTypeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAttachmentTypeID)
            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactID)
        End Sub

        ''' <summary>
        ''' Called by the base class for each new row, so every row in this table is a
        ''' clsDrxAttachment; the casts in the row-change overrides and the row constructor rely on
        ''' this.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxAttachment(builder)
        End Function

        ''' <summary>
        ''' Must name the same type that NewRowFromBuilder creates.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxAttachment)
        End Function

        ''' <summary>
        ''' The base handler runs first, so handlers of the plain RowChanged event see the change
        ''' before the typed xAttachmentRowChanged event is raised with the same row and action.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent xAttachmentRowChanged(Me, New clsDtxAttachmentRowChangeEventArgs(CType(e.Row, clsDrxAttachment), e.Action))
        End Sub

        ''' <summary>
        ''' Same order as OnRowChanged, raised while the change is still pending.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent xAttachmentRowChanging(Me, New clsDtxAttachmentRowChangeEventArgs(CType(e.Row, clsDrxAttachment), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after the base RowDeleted event for a row now marked deleted, so handlers can
        ''' read the action but not the row's current values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent xAttachmentRowDeleted(Me, New clsDtxAttachmentRowChangeEventArgs(CType(e.Row, clsDrxAttachment), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the deletion, while the row's values can still be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent xAttachmentRowDeleting(Me, New clsDtxAttachmentRowChangeEventArgs(CType(e.Row, clsDrxAttachment), e.Action))
        End Sub

        ''' <summary>
        ''' Signature shared by handlers of the four typed row events raised above.
        ''' </summary>
        Public Delegate Sub xAttachmentRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxAttachmentRowChangeEventArgs)

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxAttachment
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning typed table, cast once in the constructor so each property reaches its column
        ''' accessor without casting Table again.
        ''' </summary>
        Private m_dtxAttachment As clsDtxAttachment

        ''' <summary>
        ''' Rows are created through the table's NewRowFromBuilder; the cast assumes the builder
        ''' belongs to a clsDtxAttachment and throws otherwise.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxAttachment = CType(Me.Table, clsDtxAttachment)
        End Sub

        ''' <summary>
        ''' A new row holds DBNull here until it is set, and CType of DBNull to Long throws, so set
        ''' AttachmentID before reading it.
        ''' </summary>
        Public Property AttachmentID() As Long
            Get
                Return CType(Me(Me.m_dtxAttachment.AttachmentIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAttachment.AttachmentIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull cell cannot convert to String, so this getter throws on an unset or null file
        ''' name; test the column for DBNull before reading.
        ''' </summary>
        Public Property AttachmentFileName() As String
            Get
                Return CType(Me(Me.m_dtxAttachment.AttachmentFileNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxAttachment.AttachmentFileNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' AttachmentTypeID and ContactID allow DBNull, so as with the file name, test for DBNull
        ''' before reading; the Long setters always store a value.
        ''' </summary>
        Public Property AttachmentTypeID() As Long
            Get
                Return CType(Me(Me.m_dtxAttachment.AttachmentTypeIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAttachment.AttachmentTypeIDColumn) = value
            End Set
        End Property

        Public Property ContactID() As Long
            Get
                Return CType(Me(Me.m_dtxAttachment.ContactIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAttachment.ContactIDColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtxAttachmentRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDrxAttachment
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Built by the table's row-change overrides from the base event's row, cast to the typed
        ''' row, and its DataRowAction; both are exposed read-only.
        ''' </summary>
        Public Sub New(ByVal row As clsDrxAttachment, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxAttachment
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxAttachment
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Set by InitClass in the constructor and bound again by InitVars after Clone; the xAttachment
    ''' property returns it.
    ''' </summary>
    Private dtxAttachment As clsDbxAttachment.clsDtxAttachment

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members; the constructor builds the
    ''' table through InitClass inside BeginInit and EndInit.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' These attributes hide the property from the property grid and have the designer serialize
    ''' the table's contents rather than the reference.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xAttachment() As clsDbxAttachment.clsDtxAttachment
        Get
            Return Me.dtxAttachment
        End Get
    End Property

    ''' <summary>
    ''' The base Clone produces a set of this type holding a copy of the table; InitVars then points
    ''' the field, and the table's column fields, at the copies.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsxAttachment = CType(MyBase.Clone, clsDsxAttachment)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' CType gives Nothing when the set has no table named xAttachment, and the check then
        ' skips the column binding; a table of another type under that name makes the cast throw.
        Me.dtxAttachment = CType(MyBase.Tables("xAttachment"), clsDbxAttachment.clsDtxAttachment)
        If (Not (Me.dtxAttachment) Is Nothing) Then
            Me.dtxAttachment.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' DataSetName, Prefix and Namespace set the XML identity used when the set is written or
        ' read as XML; EnforceConstraints stays on so constraint checks run on each change.
        Me.DataSetName = "xAttachment"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xAttachment.xsd"
        Me.EnforceConstraints = True
        ' The table is created and added to Tables here, so InitVars can later find it by the name
        ' xAttachment.
        Me.dtxAttachment = New clsDbxAttachment.clsDtxAttachment
        MyBase.Tables.Add(Me.dtxAttachment)
    End Sub

End Class
