Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiInventoryRemove

    Partial Friend Class clsDtiInventoryRemove
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryRemove)

        Public Event iInventoryRemoveRowChanging As iInventoryRemoveRowChangeEventHandler

        Public Event iInventoryRemoveRowDeleting As iInventoryRemoveRowChangeEventHandler

        Public Event iInventoryRemoveRowDeleted As iInventoryRemoveRowChangeEventHandler

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.iInventoryRemoveRowChangingEvent) Is Nothing) Then
                RaiseEvent iInventoryRemoveRowChanging(Me, New clsDtiInventoryRemoveRowChangeEventArgs(CType(e.Row, clsDriInventoryRemove), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.iInventoryRemoveRowDeletedEvent) Is Nothing) Then
                RaiseEvent iInventoryRemoveRowDeleted(Me, New clsDtiInventoryRemoveRowChangeEventArgs(CType(e.Row, clsDriInventoryRemove), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.iInventoryRemoveRowDeletingEvent) Is Nothing) Then
                RaiseEvent iInventoryRemoveRowDeleting(Me, New clsDtiInventoryRemoveRowChangeEventArgs(CType(e.Row, clsDriInventoryRemove), e.Action))
            End If
        End Sub

        Public Sub RemoveiInventoryRemoveRow(ByVal row As clsDriInventoryRemove)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iInventoryRemoveRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiInventoryRemoveRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryRemove
        Inherits Global.System.Data.DataRow

        Private m_dtiInventoryRemove As clsDtiInventoryRemove

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiInventoryRemove = CType(Me.Table, clsDtiInventoryRemove)
        End Sub

        Public Property InventoryRemoveID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveIDColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveDateColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveUserNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveUserNameColumn) = value
            End Set
        End Property

        Public Property InventoryItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryItemTrackingIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiInventoryRemove.InventoryItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveQuantityColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveQuantityColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveFirstName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveFirstNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveFirstNameColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveLastName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveLastNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveLastNameColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveSiteName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveSiteNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveSiteNameColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveLocationName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveLocationNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveLocationNameColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveJobNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveJobNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveJobNoColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveNote() As String
            Get
                Return CType(Me(Me.m_dtiInventoryRemove.InventoryRemoveNoteColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryRemove.InventoryRemoveNoteColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiInventoryRemoveRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriInventoryRemove

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriInventoryRemove, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriInventoryRemove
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

Friend Class clsDsiInventoryRemove
    Inherits Global.System.Data.DataSet

    Private dtiInventoryRemove As clsDbiInventoryRemove.clsDtiInventoryRemove

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iInventoryRemove")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryRemove.clsDtiInventoryRemove(ds.Tables("iInventoryRemove")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iInventoryRemove() As clsDbiInventoryRemove.clsDtiInventoryRemove
        Get
            Return Me.dtiInventoryRemove
        End Get
    End Property

    <Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiInventoryRemove = CType(MyBase.Clone, clsDsiInventoryRemove)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iInventoryRemove")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryRemove.clsDtiInventoryRemove(ds.Tables("iInventoryRemove")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtiInventoryRemove = CType(MyBase.Tables("iInventoryRemove"), clsDbiInventoryRemove.clsDtiInventoryRemove)
        If (initTable = True) Then
            If (Not (Me.dtiInventoryRemove) Is Nothing) Then
                Me.dtiInventoryRemove.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iInventoryRemove"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iInventoryRemove.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiInventoryRemove = New clsDbiInventoryRemove.clsDtiInventoryRemove()
        MyBase.Tables.Add(Me.dtiInventoryRemove)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiInventoryRemove() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiInventoryRemove = New clsDsiInventoryRemove()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub iInventoryRemoveRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiInventoryRemove.clsDtiInventoryRemoveRowChangeEventArgs)

End Class
