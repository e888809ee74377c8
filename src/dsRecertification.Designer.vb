''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class dsRecertification
    Inherits Global.System.Data.DataSet

    Private m_dtvwRecertification As vwRecertificationDataTable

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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("vwRecertification")) Is Nothing) Then
                MyBase.Tables.Add(New vwRecertificationDataTable(ds.Tables("vwRecertification")))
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

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property vwRecertification() As vwRecertificationDataTable
        Get
            Return Me.m_dtvwRecertification
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), _
     Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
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
        Dim cln As dsRecertification = CType(MyBase.Clone, dsRecertification)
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("vwRecertification")) Is Nothing) Then
                MyBase.Tables.Add(New vwRecertificationDataTable(ds.Tables("vwRecertification")))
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
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
        Me.m_dtvwRecertification = CType(MyBase.Tables("vwRecertification"), vwRecertificationDataTable)
        If (initTable = True) Then
            If (Not (Me.m_dtvwRecertification) Is Nothing) Then
                Me.m_dtvwRecertification.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "dsRecertification"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsRecertification.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.m_dtvwRecertification = New vwRecertificationDataTable
        MyBase.Tables.Add(Me.m_dtvwRecertification)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializevwRecertification() As Boolean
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
        Dim ds As dsRecertification = New dsRecertification
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class vwRecertificationDataTable
        Inherits Global.System.Data.TypedTableBase(Of vwRecertificationRow)

        Private m_dcRecertificationDate As Global.System.Data.DataColumn
        Private m_dcContactFirstName As Global.System.Data.DataColumn
        Private m_dcContactLastName As Global.System.Data.DataColumn
        Private m_dcItemNo As Global.System.Data.DataColumn
        Private m_dcItemDescription As Global.System.Data.DataColumn
        Private m_dcSerialNumber As Global.System.Data.DataColumn
        Private m_dcRecertificationConnectionToStructure As Global.System.Data.DataColumn
        Private m_dcRecertificationCondition As Global.System.Data.DataColumn
        Private m_dcRecertificationLayoutQuality As Global.System.Data.DataColumn
        Private m_dcRecertificationSignage As Global.System.Data.DataColumn
        Private m_dcRecertificationLongitutde As Global.System.Data.DataColumn
        Private m_dcRecertificationLatitude As Global.System.Data.DataColumn
        Private m_dcRecertificationID As Global.System.Data.DataColumn
        Private m_dcJobNo As Global.System.Data.DataColumn
        Private m_dcJobDescription As Global.System.Data.DataColumn
        Private m_dcBudgetTotal As Global.System.Data.DataColumn
        Private m_dcBudgetTravel As Global.System.Data.DataColumn
        Private m_dcBudgetOnsite As Global.System.Data.DataColumn
        Private m_dcActualTotal As Global.System.Data.DataColumn
        Private m_dcActualTravel As Global.System.Data.DataColumn
        Private m_dcActualOnsite As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "vwRecertification"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property RecertificationDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationDate
            End Get
        End Property

        Public ReadOnly Property ContactFirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactFirstName
            End Get
        End Property

        Public ReadOnly Property ContactLastNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactLastName
            End Get
        End Property

        Public ReadOnly Property ItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemNo
            End Get
        End Property

        Public ReadOnly Property ItemDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemDescription
            End Get
        End Property

        Public ReadOnly Property SerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialNumber
            End Get
        End Property

        Public ReadOnly Property RecertificationConnectionToStructureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationConnectionToStructure
            End Get
        End Property

        Public ReadOnly Property RecertificationConditionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationCondition
            End Get
        End Property

        Public ReadOnly Property RecertificationLayoutQualityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationLayoutQuality
            End Get
        End Property

        Public ReadOnly Property RecertificationSignageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationSignage
            End Get
        End Property

        Public ReadOnly Property RecertificationLongitutdeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationLongitutde
            End Get
        End Property

        Public ReadOnly Property RecertificationLatitudeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationLatitude
            End Get
        End Property

        Public ReadOnly Property RecertificationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationID
            End Get
        End Property

        Public ReadOnly Property JobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobNo
            End Get
        End Property

        Public ReadOnly Property JobDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobDescription
            End Get
        End Property

        Public ReadOnly Property BudgetTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBudgetTotal
            End Get
        End Property

        Public ReadOnly Property BudgetTravelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBudgetTravel
            End Get
        End Property

        Public ReadOnly Property BudgetOnsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcBudgetOnsite
            End Get
        End Property

        Public ReadOnly Property ActualTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcActualTotal
            End Get
        End Property

        Public ReadOnly Property ActualTravelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcActualTravel
            End Get
        End Property

        Public ReadOnly Property ActualOnsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcActualOnsite
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As vwRecertificationRow
            Get
                Return CType(Me.Rows(index), vwRecertificationRow)
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As vwRecertificationDataTable = CType(MyBase.Clone, vwRecertificationDataTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New vwRecertificationDataTable
        End Function

        Friend Sub InitVars()
            Me.m_dcRecertificationDate = MyBase.Columns("RecertificationDate")
            Me.m_dcContactFirstName = MyBase.Columns("ContactFirstName")
            Me.m_dcContactLastName = MyBase.Columns("ContactLastName")
            Me.m_dcItemNo = MyBase.Columns("ItemNo")
            Me.m_dcItemDescription = MyBase.Columns("ItemDescription")
            Me.m_dcSerialNumber = MyBase.Columns("SerialNumber")
            Me.m_dcRecertificationConnectionToStructure = MyBase.Columns("RecertificationConnectionToStructure")
            Me.m_dcRecertificationCondition = MyBase.Columns("RecertificationCondition")
            Me.m_dcRecertificationLayoutQuality = MyBase.Columns("RecertificationLayoutQuality")
            Me.m_dcRecertificationSignage = MyBase.Columns("RecertificationSignage")
            Me.m_dcRecertificationLongitutde = MyBase.Columns("RecertificationLongitutde")
            Me.m_dcRecertificationLatitude = MyBase.Columns("RecertificationLatitude")
            Me.m_dcRecertificationID = MyBase.Columns("RecertificationID")
            Me.m_dcJobNo = MyBase.Columns("JobNo")
            Me.m_dcJobDescription = MyBase.Columns("JobDescription")
            Me.m_dcBudgetTotal = MyBase.Columns("BudgetTotal")
            Me.m_dcBudgetTravel = MyBase.Columns("BudgetTravel")
            Me.m_dcBudgetOnsite = MyBase.Columns("BudgetOnsite")
            Me.m_dcActualTotal = MyBase.Columns("ActualTotal")
            Me.m_dcActualTravel = MyBase.Columns("ActualTravel")
            Me.m_dcActualOnsite = MyBase.Columns("ActualOnsite")
            Me.m_dcJobID = MyBase.Columns("JobID")
        End Sub

        Private Sub InitClass()
            Me.m_dcRecertificationDate = New Global.System.Data.DataColumn("RecertificationDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationDate)

            Me.m_dcContactFirstName = New Global.System.Data.DataColumn("ContactFirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactFirstName)

            Me.m_dcContactLastName = New Global.System.Data.DataColumn("ContactLastName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactLastName)

            Me.m_dcItemNo = New Global.System.Data.DataColumn("ItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemNo)

            Me.m_dcItemDescription = New Global.System.Data.DataColumn("ItemDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemDescription)

            Me.m_dcSerialNumber = New Global.System.Data.DataColumn("SerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialNumber)

            Me.m_dcRecertificationConnectionToStructure = New Global.System.Data.DataColumn("RecertificationConnectionToStructure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationConnectionToStructure)

            Me.m_dcRecertificationCondition = New Global.System.Data.DataColumn("RecertificationCondition", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationCondition)

            Me.m_dcRecertificationLayoutQuality = New Global.System.Data.DataColumn("RecertificationLayoutQuality", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationLayoutQuality)

            Me.m_dcRecertificationSignage = New Global.System.Data.DataColumn("RecertificationSignage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationSignage)

            Me.m_dcRecertificationLongitutde = New Global.System.Data.DataColumn("RecertificationLongitutde", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationLongitutde)

            Me.m_dcRecertificationLatitude = New Global.System.Data.DataColumn("RecertificationLatitude", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationLatitude)

            Me.m_dcRecertificationID = New Global.System.Data.DataColumn("RecertificationID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationID)

            Me.m_dcJobNo = New Global.System.Data.DataColumn("JobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobNo)

            Me.m_dcJobDescription = New Global.System.Data.DataColumn("JobDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobDescription)

            Me.m_dcBudgetTotal = New Global.System.Data.DataColumn("BudgetTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcBudgetTotal)

            Me.m_dcBudgetTravel = New Global.System.Data.DataColumn("BudgetTravel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcBudgetTravel)

            Me.m_dcBudgetOnsite = New Global.System.Data.DataColumn("BudgetOnsite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcBudgetOnsite)

            Me.m_dcActualTotal = New Global.System.Data.DataColumn("ActualTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcActualTotal)

            Me.m_dcActualTravel = New Global.System.Data.DataColumn("ActualTravel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcActualTravel)

            Me.m_dcActualOnsite = New Global.System.Data.DataColumn("ActualOnsite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcActualOnsite)

            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vwRecertificationRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(vwRecertificationRow)
        End Function

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class vwRecertificationRow
        Inherits Global.System.Data.DataRow

        Private m_dtvwRecertification As vwRecertificationDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtvwRecertification = CType(Me.Table, vwRecertificationDataTable)
        End Sub

        Public Property RecertificationDate() As Date
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtvwRecertification.RecertificationDateColumn) = value
            End Set
        End Property

        Public Property ContactFirstName() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.ContactFirstNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.ContactFirstNameColumn) = value
            End Set
        End Property

        Public Property ContactLastName() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.ContactLastNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.ContactLastNameColumn) = value
            End Set
        End Property

        Public Property ItemNo() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.ItemNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.ItemNoColumn) = value
            End Set
        End Property

        Public Property ItemDescription() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.ItemDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.ItemDescriptionColumn) = value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.SerialNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.SerialNumberColumn) = value
            End Set
        End Property

        Public Property RecertificationConnectionToStructure() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationConnectionToStructureColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.RecertificationConnectionToStructureColumn) = value
            End Set
        End Property

        Public Property RecertificationCondition() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationConditionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.RecertificationConditionColumn) = value
            End Set
        End Property

        Public Property RecertificationLayoutQuality() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationLayoutQualityColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.RecertificationLayoutQualityColumn) = value
            End Set
        End Property

        Public Property RecertificationSignage() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationSignageColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.RecertificationSignageColumn) = value
            End Set
        End Property

        Public Property RecertificationLongitutde() As Decimal
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationLongitutdeColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtvwRecertification.RecertificationLongitutdeColumn) = value
            End Set
        End Property

        Public Property RecertificationLatitude() As Decimal
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationLatitudeColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtvwRecertification.RecertificationLatitudeColumn) = value
            End Set
        End Property

        Public Property RecertificationID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtvwRecertification.RecertificationIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtvwRecertification.RecertificationIDColumn) = value
            End Set
        End Property

        Public Property JobNo() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.JobNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.JobNoColumn) = value
            End Set
        End Property

        Public Property JobDescription() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.JobDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.JobDescriptionColumn) = value
            End Set
        End Property

        Public Property BudgetTotal() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.BudgetTotalColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.BudgetTotalColumn) = value
            End Set
        End Property

        Public Property BudgetTravel() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.BudgetTravelColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.BudgetTravelColumn) = value
            End Set
        End Property

        Public Property BudgetOnsite() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.BudgetOnsiteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.BudgetOnsiteColumn) = value
            End Set
        End Property

        Public Property ActualTotal() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.ActualTotalColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.ActualTotalColumn) = value
            End Set
        End Property

        Public Property ActualTravel() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.ActualTravelColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.ActualTravelColumn) = value
            End Set
        End Property

        Public Property ActualOnsite() As String
            Get
                Return CType(Me(Me.m_dtvwRecertification.ActualOnsiteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwRecertification.ActualOnsiteColumn) = value
            End Set
        End Property

        Public Property JobID() As Decimal
            Get
                Return CType(Me(Me.m_dtvwRecertification.JobIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtvwRecertification.JobIDColumn) = value
            End Set
        End Property

    End Class

End Class
