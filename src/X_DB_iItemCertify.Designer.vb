Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiItemCertify

    Partial Friend Class clsDtiItemCertify
        Inherits Global.System.Data.TypedTableBase(Of clsDriItemCertify)

        Private m_dcItemCertifyID As Global.System.Data.DataColumn

        Private m_dcItemCertifyDate As Global.System.Data.DataColumn

        Private m_dcItemCertifyNote As Global.System.Data.DataColumn

        Private m_dcContactID As Global.System.Data.DataColumn

        Private m_dcItemNo As Global.System.Data.DataColumn

        Private m_dcItemCertifySerial As Global.System.Data.DataColumn

        Private m_dcItemCertifyStatus As Global.System.Data.DataColumn

        Public Event iItemCertifyRowDeleting As iItemCertifyRowChangeEventHandler

        Public Event iItemCertifyRowDeleted As iItemCertifyRowChangeEventHandler

        Public Overloads Sub AddiItemCertifyRow(ByVal row As clsDriItemCertify)
            MyBase.Rows.Add(row)
        End Sub

        Public Overloads Function AddiItemCertifyRow(ByVal ItemCertifyID As System.Guid, ByVal ItemCertifyDate As Date, ByVal ItemCertifyNote As String, ByVal ContactID As Decimal, ByVal ItemNo As String, ByVal ItemCertifySerial As String, ByVal ItemCertifyStatus As String) As clsDriItemCertify
            Dim rowiItemCertifyRow As clsDriItemCertify = CType(Me.NewRow, clsDriItemCertify)
            Dim columnValuesArray() As Object = New Object() {ItemCertifyID, ItemCertifyDate, ItemCertifyNote, ContactID, ItemNo, ItemCertifySerial, ItemCertifyStatus}
            rowiItemCertifyRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowiItemCertifyRow)
            Return rowiItemCertifyRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiItemCertify = CType(MyBase.Clone, clsDtiItemCertify)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiItemCertify()
        End Function

        Friend Sub InitVars()
            Me.m_dcItemCertifyID = MyBase.Columns("ItemCertifyID")
            Me.m_dcItemCertifyDate = MyBase.Columns("ItemCertifyDate")
            Me.m_dcItemCertifyNote = MyBase.Columns("ItemCertifyNote")
            Me.m_dcContactID = MyBase.Columns("ContactID")
            Me.m_dcItemNo = MyBase.Columns("ItemNo")
            Me.m_dcItemCertifySerial = MyBase.Columns("ItemCertifySerial")
            Me.m_dcItemCertifyStatus = MyBase.Columns("ItemCertifyStatus")
        End Sub

        Private Sub InitClass()
            Me.m_dcItemCertifyID = New Global.System.Data.DataColumn("ItemCertifyID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemCertifyID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemCertifyID)

            Me.m_dcItemCertifyDate = New Global.System.Data.DataColumn("ItemCertifyDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemCertifyDate.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcItemCertifyDate)

            Me.m_dcItemCertifyNote = New Global.System.Data.DataColumn("ItemCertifyNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemCertifyNote.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcItemCertifyNote)

            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcContactID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcContactID)

            Me.m_dcItemNo = New Global.System.Data.DataColumn("ItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemNo.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcItemNo)

            Me.m_dcItemCertifySerial = New Global.System.Data.DataColumn("ItemCertifySerial", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemCertifySerial.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcItemCertifySerial)

            Me.m_dcItemCertifyStatus = New Global.System.Data.DataColumn("ItemCertifyStatus", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemCertifyStatus.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcItemCertifyStatus)
        End Sub

        Public Function NewiItemCertifyRow() As clsDriItemCertify
            Return CType(Me.NewRow, clsDriItemCertify)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriItemCertify(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriItemCertify)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iItemCertifyRowChanged(Me, New clsDtiItemCertifyRowChangeEventArgs(CType(e.Row, clsDriItemCertify), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iItemCertifyRowChanging(Me, New clsDtiItemCertifyRowChangeEventArgs(CType(e.Row, clsDriItemCertify), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iItemCertifyRowDeleted(Me, New clsDtiItemCertifyRowChangeEventArgs(CType(e.Row, clsDriItemCertify), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iItemCertifyRowDeleting(Me, New clsDtiItemCertifyRowChangeEventArgs(CType(e.Row, clsDriItemCertify), e.Action))
        End Sub

        Public Sub RemoveiItemCertifyRow(ByVal row As clsDriItemCertify)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iItemCertifyRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiItemCertifyRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriItemCertify
        Inherits Global.System.Data.DataRow

        Private m_dtiItemCertify As clsDtiItemCertify

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiItemCertify = CType(Me.Table, clsDtiItemCertify)
        End Sub

        Public Property ItemCertifyID As System.Guid
            Get
                Return CType(Me(Me.m_dtiItemCertify.ItemCertifyIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiItemCertify.ItemCertifyIDColumn) = value
            End Set
        End Property

        Public Property ItemCertifyDate As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiItemCertify.ItemCertifyDateColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ItemCertifyDate' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiItemCertify.ItemCertifyDateColumn) = value
            End Set
        End Property

        Public Function IsItemCertifyDateNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemCertify.ItemCertifyDateColumn)
        End Function

        Public Sub SetItemCertifyDateNull()
            Me(Me.m_dtiItemCertify.ItemCertifyDateColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property ItemCertifyNote As String
            Get
                Try
                    Return CType(Me(Me.m_dtiItemCertify.ItemCertifyNoteColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ItemCertifyNote' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItemCertify.ItemCertifyNoteColumn) = value
            End Set
        End Property

        Public Function IsItemCertifyNoteNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemCertify.ItemCertifyNoteColumn)
        End Function

        Public Sub SetItemCertifyNoteNull()
            Me(Me.m_dtiItemCertify.ItemCertifyNoteColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property ContactID As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiItemCertify.ContactIDColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContactID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItemCertify.ContactIDColumn) = value
            End Set
        End Property

        Public Function IsContactIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemCertify.ContactIDColumn)
        End Function

        Public Sub SetContactIDNull()
            Me(Me.m_dtiItemCertify.ContactIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property ItemNo As String
            Get
                Try
                    Return CType(Me(Me.m_dtiItemCertify.ItemNoColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ItemNo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItemCertify.ItemNoColumn) = value
            End Set
        End Property

        Public Function IsItemNoNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemCertify.ItemNoColumn)
        End Function

        Public Sub SetItemNoNull()
            Me(Me.m_dtiItemCertify.ItemNoColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property ItemCertifySerial As String
            Get
                Try
                    Return CType(Me(Me.m_dtiItemCertify.ItemCertifySerialColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ItemCertifySerial' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItemCertify.ItemCertifySerialColumn) = value
            End Set
        End Property

        Public Function IsItemCertifySerialNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemCertify.ItemCertifySerialColumn)
        End Function

        Public Sub SetItemCertifySerialNull()
            Me(Me.m_dtiItemCertify.ItemCertifySerialColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property ItemCertifyStatus As String
            Get
                Try
                    Return CType(Me(Me.m_dtiItemCertify.ItemCertifyStatusColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ItemCertifyStatus' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItemCertify.ItemCertifyStatusColumn) = value
            End Set
        End Property

        Public Function IsItemCertifyStatusNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemCertify.ItemCertifyStatusColumn)
        End Function

        Public Sub SetItemCertifyStatusNull()
            Me(Me.m_dtiItemCertify.ItemCertifyStatusColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiItemCertifyRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriItemCertify

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriItemCertify, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row As clsDriItemCertify
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class

Friend Class clsDsiItemCertify
    Inherits Global.System.Data.DataSet

    Private dtiItemCertify As clsDbiItemCertify.clsDtiItemCertify

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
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
            If (Not (ds.Tables("iItemCertify")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiItemCertify.clsDtiItemCertify(ds.Tables("iItemCertify")))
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

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iItemCertify As clsDbiItemCertify.clsDtiItemCertify
        Get
            Return Me.dtiItemCertify
        End Get
    End Property

    <Global.System.ComponentModel.BrowsableAttribute(True), Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations As Global.System.Data.DataRelationCollection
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
        Dim cln As clsDsiItemCertify = CType(MyBase.Clone, clsDsiItemCertify)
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
            If (Not (ds.Tables("iItemCertify")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiItemCertify.clsDtiItemCertify(ds.Tables("iItemCertify")))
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
        Me.dtiItemCertify = CType(MyBase.Tables("iItemCertify"), clsDbiItemCertify.clsDtiItemCertify)
        If (initTable = True) Then
            If (Not (Me.dtiItemCertify) Is Nothing) Then
                Me.dtiItemCertify.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iItemCertify"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iItemCertify.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiItemCertify = New clsDbiItemCertify.clsDtiItemCertify()
        MyBase.Tables.Add(Me.dtiItemCertify)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiItemCertify() As Boolean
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
        Dim ds As clsDsiItemCertify = New clsDsiItemCertify()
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

    Public Delegate Sub iItemCertifyRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiItemCertify.clsDtiItemCertifyRowChangeEventArgs)
End Class
