' Defines a typed DataSet with a single table, found by the name iRemoveItem. It also defines a
' row class with two nullable string columns and an event-args type for row changes on that table.
' Creation, both deserialization paths and Clone each rebuild or locate the typed table and then
' call InitVars, so the cached dtiRemoveItem field points at the table now in Tables. Removing a
' table or relation calls InitVars again through SchemaChanged. GetTypedDataSetSchema publishes
' the dataset's schema into a caller's schema set and skips the add when a matching schema is
' already there.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiRemoveItem

    Partial Friend Class clsDriRemoveItem
        Inherits DataRow

        ''' <summary>
        ''' Every accessor in this row reads and writes its column through this table's column
        ''' properties, so they all depend on this reference.
        ''' </summary>
        Private m_dtiRemoveItem As clsDtiRemoveItem

        Public Property RemoveItemGrouping() As String
            Get
                Try
                    ' A DBNull value cannot be cast to String and raises InvalidCastException,
                    ' which is rethrown as StrongTypingException. Callers should test
                    ' IsRemoveItemGroupingNull before reading.
                    Return CType(Me(Me.m_dtiRemoveItem.RemoveItemGroupingColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'RemoveItemGrouping' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiRemoveItem.RemoveItemGroupingColumn) = Value
            End Set
        End Property

        Public Function IsRemoveItemGroupingNull() As Boolean
            ' Returns True only when the stored value is DBNull, which is exactly the case where
            ' the getter above throws.
            Return Me.IsNull(Me.m_dtiRemoveItem.RemoveItemGroupingColumn)
        End Function

        Public Sub SetRemoveItemGroupingNull()
            ' Writes DBNull rather than Nothing, so IsRemoveItemGroupingNull then returns True and
            ' the getter throws until a string is set again.
            Me(Me.m_dtiRemoveItem.RemoveItemGroupingColumn) = System.Convert.DBNull
        End Sub

        Public Property RemoveItemCustomer() As String
            Get
                Try
                    ' Same DBNull-to-StrongTypingException pattern as RemoveItemGrouping, applied
                    ' to the customer column.
                    Return CType(Me(Me.m_dtiRemoveItem.RemoveItemCustomerColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'RemoveItemCustomer' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiRemoveItem.RemoveItemCustomerColumn) = Value
            End Set
        End Property

        Public Function IsRemoveItemCustomerNull() As Boolean
            ' Test this first to avoid the exception from the RemoveItemCustomer getter.
            Return Me.IsNull(Me.m_dtiRemoveItem.RemoveItemCustomerColumn)
        End Function

        Public Sub SetRemoveItemCustomerNull()
            ' Clears the customer value to DBNull, mirroring SetRemoveItemGroupingNull.
            Me(Me.m_dtiRemoveItem.RemoveItemCustomerColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Carries the affected row and the DataRowAction for handlers of type
    ''' iRemoveItemRowChangeEventHandler. Both values are fixed at construction and exposed
    ''' read-only.
    ''' </summary>
    Friend Class clsDtiRemoveItemRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDriRemoveItem
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriRemoveItem, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriRemoveItem
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class

Friend Class clsDsiRemoveItem
    Inherits DataSet

    ''' <summary>
    ''' Cached typed table. It is Nothing until InitClass or InitVars sets it, and InitVars sets it
    ''' back to Nothing when no table with that name remains.
    ''' </summary>
    Private dtiRemoveItem As clsDbiRemoveItem.clsDtiRemoveItem

    ''' <summary>
    ''' Backing store for the overridden SchemaSerializationMode. Clone copies it explicitly because
    ''' it is not part of the base DataSet state.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()

        ' InitClass runs between BeginInit and EndInit, so the table add happens during
        ' initialization. The handlers are attached only afterwards.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        ' Both collections share one handler, so removing either a table or a relation refreshes
        ' the cached table field.
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' Passing False tells the base constructor not to build the schema itself. The branches
        ' below rebuild it from the serialized data.
        MyBase.New(info, context, False)

        ' For binary serialization the base has already restored the tables. InitVars(False) only
        ' re-binds the field and does not call the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' For XML serialization the schema travels as a string under the key XmlSchema.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            ' The schema is loaded into a scratch DataSet first, so its iRemoveItem table can be
            ' wrapped in the typed table class before the rest is merged in.
            Dim ds As New DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iRemoveItem")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRemoveItem.clsDtiRemoveItem(ds.Tables("iRemoveItem")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add brings across any other tables or columns in the schema that
            ' are not yet present.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' When the schema is excluded, it is read straight into this instance, with no typed
            ' wrapping step.
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema exists, because it needs the tables to load
        ' into.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iRemoveItem() As clsDbiRemoveItem.clsDtiRemoveItem
        Get
            Return Me.dtiRemoveItem
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As DataSet
        ' The base clone produces an instance of this type whose tables are copies. InitVars then
        ' points the clone's cached field at its own table rather than this one's.
        Dim cln As clsDsiRemoveItem = CType(MyBase.Clone, clsDsiRemoveItem)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln

    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset clears the current tables first, so the typed table added below does not collide
        ' with an existing one of the same name.
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iRemoveItem")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRemoveItem.clsDtiRemoveItem(ds.Tables("iRemoveItem")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an embedded schema, the data is read into the existing typed schema, and
            ' then the field is re-bound.
            Me.ReadXml(reader)
            Me.InitVars()
        End If

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream()
        ' The writer leaves the stream positioned at its end, so the position is reset to 0 before
        ' the schema is parsed back.
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Tables returns Nothing when the name is missing, and CType passes Nothing through. A
        ' table with that name that is not the typed class makes the cast throw.
        Me.dtiRemoveItem = CType(MyBase.Tables("iRemoveItem"), clsDbiRemoveItem.clsDtiRemoveItem)
        If (initTable = True) Then
            If (Not (Me.dtiRemoveItem) Is Nothing) Then
                Me.dtiRemoveItem.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' These defaults must match what the deserialization paths expect, especially the table
        ' name used by InitVars.
        Me.DataSetName = "iRemoveItem"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iRemoveItem.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        Me.dtiRemoveItem = New clsDbiRemoveItem.clsDtiRemoveItem()
        MyBase.Tables.Add(Me.dtiRemoveItem)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiRemoveItem() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals re-bind. Adds are ignored because every path that adds the typed table
        ' calls InitVars itself.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        ' A new default instance is created only to obtain the namespace and schema. The returned
        ' type is a sequence holding one wildcard element in that namespace.
        Dim ds As New clsDsiRemoveItem()
        Dim type As New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As New System.Xml.Schema.XmlSchemaSequence()
        Dim any As New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' A schema set may hold several schemas for the same target namespace. Each one is
        ' serialized and compared against this dataset's schema.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As New System.IO.MemoryStream()
            Dim s2 As New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    ' s2 is reused for each candidate, so it is truncated before each write. Only
                    ' candidates with the same byte length as s1 are compared further.
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Both streams advance together one byte per step. The candidate counts as
                        ' already present when this comparison leaves s1 at its end, and then
                        ' nothing is added.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' The streams are closed in Finally, so the early Return inside the loop still
                ' releases them.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when the namespace is absent or no candidate matched, so the schema is added
        ' before the type is returned.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Handler signature for row-change events on the typed table. It receives the row and its
    ''' action through clsDtiRemoveItemRowChangeEventArgs.
    ''' </summary>
    Public Delegate Sub iRemoveItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiRemoveItem.clsDtiRemoveItemRowChangeEventArgs)
End Class
