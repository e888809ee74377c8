' Defines a typed ADO.NET DataSet that holds one table of returned items, and a row class that
' exposes each column as a typed property. The dataset builds its table in InitClass and caches it
' in dtiReturnItem. InitVars refreshes that cache after cloning, deserialization, XML reading or
' removal of a table. Rows are created by the table through NewRowFromBuilder, and each row keeps
' its owning table so it can find column objects. Change notifications from the base DataTable are
' raised again as typed events that carry the typed row and its action.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Partial Friend NotInheritable Class clsDbiReturnItem

   Partial Friend Class clsDtiReturnItem
      Inherits TypedTableBase(Of clsDriReturnItem)

      ''' <summary>
      ''' Column objects created once in InitClass. The order in which they are added to Columns
      ''' fixes each column's ordinal.
      ''' </summary>
      Private m_dcReturnItemID As DataColumn
      Private m_dcReturnDate As DataColumn
      Private m_dcContactID As DataColumn
      Private m_dcJobID As DataColumn
      Private m_dcInventoryID As DataColumn
      Private m_dcSerialNumber As DataColumn
      Private m_dcReturnQty As DataColumn

      ''' <summary>
      ''' Builds the schema. ReturnItemID is the only column that rejects DBNull, so a row added
      ''' without it set fails. The three ID columns are Decimal and the quantity is Int32.
      ''' </summary>
      Private Sub InitClass()
         Me.m_dcReturnItemID = New DataColumn("ReturnItemID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
         Me.m_dcReturnItemID.AllowDBNull = False
         Me.Columns.Add(m_dcReturnItemID)

         Me.m_dcReturnDate = New DataColumn("ReturnDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
         Me.m_dcReturnDate.AllowDBNull = True
         Me.Columns.Add(m_dcReturnDate)

         Me.m_dcContactID = New DataColumn("ContactID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
         Me.m_dcContactID.AllowDBNull = True
         Me.Columns.Add(m_dcContactID)

         Me.m_dcJobID = New DataColumn("JobID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
         Me.m_dcJobID.AllowDBNull = True
         Me.Columns.Add(m_dcJobID)

         Me.m_dcInventoryID = New DataColumn("InventoryID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
         Me.m_dcInventoryID.AllowDBNull = True
         Me.Columns.Add(m_dcInventoryID)

         Me.m_dcSerialNumber = New DataColumn("SerialNumber", GetType(System.String), Nothing, System.Data.MappingType.Element)
         Me.m_dcSerialNumber.AllowDBNull = True
         Me.Columns.Add(m_dcSerialNumber)

         Me.m_dcReturnQty = New DataColumn("ReturnQty", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
         Me.m_dcReturnQty.AllowDBNull = True
         Me.Columns.Add(m_dcReturnQty)
      End Sub

      ''' <summary>
      ''' Typed counterparts of the base row events. They are raised only from the On* overrides
      ''' below, after the base class has raised its own untyped event.
      ''' </summary>
      Public Event iReturnItemRowChanging As iReturnItemRowChangeEventHandler
      Public Event iReturnItemRowChanged As iReturnItemRowChangeEventHandler
      Public Event iReturnItemRowDeleting As iReturnItemRowChangeEventHandler
      Public Event iReturnItemRowDeleted As iReturnItemRowChangeEventHandler

      ''' <summary>
      ''' The cast succeeds because the base NewRow builds rows through NewRowFromBuilder, which
      ''' always returns this row class.
      ''' </summary>
      Public Overloads Function NewiReturnItemRow() As clsDriReturnItem
         Return DirectCast(Me.NewRow, clsDriReturnItem)
      End Function

      ''' <summary>
      ''' Factory hook used by the base table whenever it materializes a row, including NewRow and
      ''' loads.
      ''' </summary>
      Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
         Return New clsDriReturnItem(builder)
      End Function

      ''' <summary>
      ''' Tells the base table which row type to use when it creates typed row arrays.
      ''' </summary>
      Protected Overrides Function GetRowType() As System.Type
         Return GetType(clsDriReturnItem)
      End Function

      ''' <summary>
      ''' The base call runs first, so untyped RowChanged handlers fire before typed ones. The check
      ''' on the hidden event backing field skips building event args when nothing is subscribed.
      ''' </summary>
      Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowChanged(e)
         If (Not (Me.iReturnItemRowChangedEvent) Is Nothing) Then
            RaiseEvent iReturnItemRowChanged(Me, New clsDtiReturnItemRowChangeEventArgs(CType(e.Row, clsDriReturnItem), e.Action))
         End If
      End Sub

      ''' <summary>
      ''' Same pattern as OnRowChanged. An exception from a typed handler here propagates out of the
      ''' change in progress.
      ''' </summary>
      Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowChanging(e)
         If (Not (Me.iReturnItemRowChangingEvent) Is Nothing) Then
            RaiseEvent iReturnItemRowChanging(Me, New clsDtiReturnItemRowChangeEventArgs(CType(e.Row, clsDriReturnItem), e.Action))
         End If
      End Sub

      Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowDeleted(e)
         If (Not (Me.iReturnItemRowDeletedEvent) Is Nothing) Then
            RaiseEvent iReturnItemRowDeleted(Me, New clsDtiReturnItemRowChangeEventArgs(CType(e.Row, clsDriReturnItem), e.Action))
         End If
      End Sub

      Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowDeleting(e)
         If (Not (Me.iReturnItemRowDeletingEvent) Is Nothing) Then
            RaiseEvent iReturnItemRowDeleting(Me, New clsDtiReturnItemRowChangeEventArgs(CType(e.Row, clsDriReturnItem), e.Action))
         End If
      End Sub

      ''' <summary>
      ''' Rows.Remove takes the row out of the collection entirely, with no Deleted state left for a
      ''' later update to act on.
      ''' </summary>
      Public Sub RemoveiReturnItemRow(ByVal row As clsDriReturnItem)
         Me.Rows.Remove(row)
      End Sub

      ''' <summary>
      ''' Signature shared by all four typed row events.
      ''' </summary>
      Public Delegate Sub iReturnItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiReturnItemRowChangeEventArgs)

   End Class

   ''' <summary>
   ''' Typed row. Each property reads or writes one column through the table cached in the
   ''' constructor.
   ''' </summary>
   Friend Class clsDriReturnItem
      Inherits DataRow

      Private m_dtiReturnItem As clsDtiReturnItem

      ''' <summary>
      ''' Caches the owning table cast to the typed table. The cast fails if the builder belongs to
      ''' some other table type.
      ''' </summary>
      Friend Sub New(ByVal rb As DataRowBuilder)
         MyBase.New(rb)
         Me.m_dtiReturnItem = CType(Me.Table, clsDtiReturnItem)
      End Sub

      ''' <summary>
      ''' No DBNull handling here, unlike the other properties, because the column is declared
      ''' non-nullable.
      ''' </summary>
      Public Property ReturnItemID() As Guid
         Get
            Return CType(Me(Me.m_dtiReturnItem.ReturnItemIDColumn), Guid)
         End Get
         Set(ByVal value As Guid)
            Me(Me.m_dtiReturnItem.ReturnItemIDColumn) = value
         End Set
      End Property

      ''' <summary>
      ''' Callers should test IsReturnDateNull first. When the column holds DBNull the cast throws
      ''' InvalidCastException, and that is rethrown as StrongTypingException with the original as
      ''' inner exception.
      ''' </summary>
      Public Property ReturnDate() As Date
         Get
            Try
               Return CType(Me(Me.m_dtiReturnItem.ReturnDateColumn), Date)
            Catch e As InvalidCastException
               Throw New StrongTypingException("The value for column 'ReturnDate' in table 'dtDataTable' is DBNull.", e)
            End Try
         End Get
         Set(ByVal value As Date)
            Me(Me.m_dtiReturnItem.ReturnDateColumn) = value
         End Set
      End Property

      ''' <summary>
      ''' True when the stored value is DBNull. This is the guard to use before reading ReturnDate.
      ''' </summary>
      Public Function IsReturnDateNull() As Boolean
         Return Me.IsNull(Me.m_dtiReturnItem.ReturnDateColumn)
      End Function

      ''' <summary>
      ''' Stores DBNull explicitly. This is the only way to clear the column, since the Date setter
      ''' cannot carry a null.
      ''' </summary>
      Public Sub SetReturnDateNull()
         Me(Me.m_dtiReturnItem.ReturnDateColumn) = System.Convert.DBNull
      End Sub

      ''' <summary>
      ''' Same null pattern as ReturnDate. The ID is a Decimal, so whole-number IDs come back as
      ''' Decimal values, not Integer.
      ''' </summary>
      Public Property ContactID() As Decimal
         Get
            Try
               Return CType(Me(Me.m_dtiReturnItem.ContactIDColumn), Decimal)
            Catch e As InvalidCastException
               Throw New StrongTypingException("The value for column 'ContactID' in table 'dtDataTable' is DBNull.", e)
            End Try
         End Get
         Set(ByVal value As Decimal)
            Me(Me.m_dtiReturnItem.ContactIDColumn) = value
         End Set
      End Property

      Public Function IsContactIDNull() As Boolean
         Return Me.IsNull(Me.m_dtiReturnItem.ContactIDColumn)
      End Function

      Public Sub SetContactIDNull()
         Me(Me.m_dtiReturnItem.ContactIDColumn) = System.Convert.DBNull
      End Sub

      Public Property JobID() As Decimal
         Get
            Try
               Return CType(Me(Me.m_dtiReturnItem.JobIDColumn), Decimal)
            Catch e As InvalidCastException
               Throw New StrongTypingException("The value for column 'JobID' in table 'dtDataTable' is DBNull.", e)
            End Try
         End Get
         Set(ByVal value As Decimal)
            Me(Me.m_dtiReturnItem.JobIDColumn) = value
         End Set
      End Property

      Public Function IsJobIDNull() As Boolean
         Return Me.IsNull(Me.m_dtiReturnItem.JobIDColumn)
      End Function

      Public Sub SetJobIDNull()
         Me(Me.m_dtiReturnItem.JobIDColumn) = System.Convert.DBNull
      End Sub

      Public Property InventoryID() As Decimal
         Get
            Try
               Return CType(Me(Me.m_dtiReturnItem.InventoryIDColumn), Decimal)
            Catch e As InvalidCastException
               Throw New StrongTypingException("The value for column 'InventoryID' in table 'dtDataTable' is DBNull.", e)
            End Try
         End Get
         Set(ByVal value As Decimal)
            Me(Me.m_dtiReturnItem.InventoryIDColumn) = value
         End Set
      End Property

      Public Function IsInventoryIDNull() As Boolean
         Return Me.IsNull(Me.m_dtiReturnItem.InventoryIDColumn)
      End Function

      Public Sub SetInventoryIDNull()
         Me(Me.m_dtiReturnItem.InventoryIDColumn) = System.Convert.DBNull
      End Sub

      ''' <summary>
      ''' A DBNull value is not returned as Nothing; the failed cast surfaces as
      ''' StrongTypingException. Check IsSerialNumberNull before reading.
      ''' </summary>
      Public Property SerialNumber() As String
         Get
            Try
               Return CType(Me(Me.m_dtiReturnItem.SerialNumberColumn), String)
            Catch e As InvalidCastException
               Throw New StrongTypingException("The value for column 'SerialNumber' in table 'dtDataTable' is DBNull.", e)
            End Try
         End Get
         Set(ByVal value As String)
            Me(Me.m_dtiReturnItem.SerialNumberColumn) = value
         End Set
      End Property

      Public Function IsSerialNumberNull() As Boolean
         Return Me.IsNull(Me.m_dtiReturnItem.SerialNumberColumn)
      End Function

      Public Sub SetSerialNumberNull()
         Me(Me.m_dtiReturnItem.SerialNumberColumn) = System.Convert.DBNull
      End Sub

      ''' <summary>
      ''' Same null pattern. Reading a DBNull quantity throws rather than yielding 0.
      ''' </summary>
      Public Property ReturnQty() As Integer
         Get
            Try
               Return CType(Me(Me.m_dtiReturnItem.ReturnQtyColumn), Integer)
            Catch e As InvalidCastException
               Throw New StrongTypingException("The value for column 'ReturnQty' in table 'dtDataTable' is DBNull.", e)
            End Try
         End Get
         Set(ByVal value As Integer)
            Me(Me.m_dtiReturnItem.ReturnQtyColumn) = value
         End Set
      End Property

      Public Function IsReturnQtyNull() As Boolean
         Return Me.IsNull(Me.m_dtiReturnItem.ReturnQtyColumn)
      End Function

      Public Sub SetReturnQtyNull()
         Me(Me.m_dtiReturnItem.ReturnQtyColumn) = System.Convert.DBNull
      End Sub
   End Class

   ''' <summary>
   ''' Carries the typed row and the DataRowAction captured when the base event fired.
   ''' </summary>
   Friend Class clsDtiReturnItemRowChangeEventArgs
      Inherits EventArgs

      Private eventRow As clsDriReturnItem
      Private eventAction As DataRowAction

      Public Sub New(ByVal row As clsDriReturnItem, ByVal action As DataRowAction)
         MyBase.New()
         Me.eventRow = row
         Me.eventAction = action
      End Sub

      Public ReadOnly Property Row() As clsDriReturnItem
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

''' <summary>
''' Typed DataSet wrapper around the single return-item table. dtiReturnItem must be kept in step
''' with Tables, which is why InitVars runs after every path that rebuilds or removes tables.
''' </summary>
Friend Class clsDsiReturnItem
   Inherits DataSet

   ''' <summary>
   ''' Cached typed reference to the table. It becomes Nothing when InitVars runs after the table is
   ''' removed.
   ''' </summary>
   Private dtiReturnItem As clsDbiReturnItem.clsDtiReturnItem
   ''' <summary>
   ''' Backing store for the overridden SchemaSerializationMode. Because the value lives here, Clone
   ''' has to copy it across.
   ''' </summary>
   Private _schemaSerializationMode As SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

   ''' <summary>
   ''' The schema handlers are attached only after InitClass has added the table, so building the
   ''' table does not trigger SchemaChanged. BeginInit and EndInit bracket the setup.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Public Sub New()
      MyBase.New()
      Me.BeginInit()
      Me.InitClass()
      Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf SchemaChanged
      AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
      AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
      Me.EndInit()
   End Sub

   ''' <summary>
   ''' Deserialization constructor with two paths. Binary data has already restored the tables
   ''' through the base constructor, so only the cached reference is rebound, using InitVars(False)
   ''' so the table's own column fields are left alone. The XML path rebuilds the schema from the
   ''' "XmlSchema" entry.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context, False)
      If MyBase.IsBinarySerialized(info, context) = True Then
         Me.InitVars(False)
         Dim schemaChangedHandler1 As CollectionChangeEventHandler = AddressOf SchemaChanged
         AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
         AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
         Return
      End If
      Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
      ' With IncludeSchema, the schema goes into a plain DataSet first. Its iReturnItem table is
      ' wrapped in the typed table class, and the other tables come across through Merge with
      ' MissingSchemaAction.Add.
      If MyBase.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema Then
         Dim ds As DataSet = New DataSet()
         ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
         If (Not (ds.Tables("iReturnItem")) Is Nothing) Then
            MyBase.Tables.Add(New clsDbiReturnItem.clsDtiReturnItem(ds.Tables("iReturnItem")))
         End If
         Me.DataSetName = ds.DataSetName
         Me.Prefix = ds.Prefix
         Me.Namespace = ds.Namespace
         Me.Locale = ds.Locale
         Me.CaseSensitive = ds.CaseSensitive
         Me.EnforceConstraints = ds.EnforceConstraints
         ' The typed table is added before the merge, so the merge matches it by name instead of
         ' adding an untyped copy.
         Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
         Me.InitVars()
      Else
         ' In any other mode the schema is read straight into this instance.
         Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
      End If
      ' Loads the row data only after the schema is in place, then attaches the change handlers.
      Me.GetSerializationData(info, context)
      Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf SchemaChanged
      AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
      AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
   End Sub

   ''' <summary>
   ''' Hidden from the property grid. The designer serializes the table's contents, not the
   ''' reference.
   ''' </summary>
   <System.ComponentModel.Browsable(False)> _
   <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
   Public ReadOnly Property iReturnItem() As clsDbiReturnItem.clsDtiReturnItem
      Get
         Return Me.dtiReturnItem
      End Get
   End Property

   ''' <summary>
   ''' Overridden so the mode can be shown and set in the designer; the value is kept in the private
   ''' field.
   ''' </summary>
   <System.ComponentModel.BrowsableAttribute(True)> _
   <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
   Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
      Get
         Return _schemaSerializationMode
      End Get
      Set(value As SchemaSerializationMode)
         _schemaSerializationMode = value
      End Set
   End Property

   ''' <summary>
   ''' Shadowed only to hide the collection from designer serialization. It returns the base
   ''' collection unchanged.
   ''' </summary>
   <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
   Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
      Get
         Return MyBase.Tables
      End Get
   End Property

   <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
   Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
      Get
         Return MyBase.Relations
      End Get
   End Property

   ''' <summary>
   ''' Rebuilds the table when the base class asks a derived set to initialize. Unlike the public
   ''' constructor, it attaches no schema handlers.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Protected Overrides Sub InitializeDerivedDataSet()
      Me.BeginInit()
      Me.InitClass()
      Me.EndInit()
   End Sub

   ''' <summary>
   ''' The base Clone copies the schema but leaves the clone's cached table field unset. InitVars
   ''' rebinds it, and the serialization mode is copied because it lives in a private field.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Public Overrides Function Clone() As System.Data.DataSet
      Dim cln As clsDsiReturnItem = CType(MyBase.Clone, clsDsiReturnItem)
      cln.InitVars()
      cln.SchemaSerializationMode = Me.SchemaSerializationMode
      Return cln
   End Function

   ''' <summary>
   ''' Returning False keeps the designer from writing the Tables and Relations collections as code.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Protected Overrides Function ShouldSerializeTables() As Boolean
      Return False
   End Function

   <System.Diagnostics.DebuggerStepThrough()> _
   Protected Overrides Function ShouldSerializeRelations() As Boolean
      Return False
   End Function

   ''' <summary>
   ''' XML counterpart of the deserialization constructor. Reset clears the existing tables first,
   ''' so the typed table is added fresh and not merged into stale rows.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
      If (MyBase.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
         Me.Reset()
         Dim ds As DataSet = New DataSet()
         ds.ReadXml(reader)
         If (Not (ds.Tables("iReturnItem")) Is Nothing) Then
            MyBase.Tables.Add(New clsDbiReturnItem.clsDtiReturnItem(ds.Tables("iReturnItem")))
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
         ' Without an embedded schema, the reader fills the existing structure, and InitVars then
         ' rebinds the cache.
         Me.ReadXml(reader)
         Me.InitVars()
      End If
   End Sub

   ''' <summary>
   ''' Writes the schema to memory and parses it back as an XmlSchema. Rewinding to position 0 is
   ''' required, or the reader would start at the end of the stream.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
      Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
      Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
      stream.Position = 0
      Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
   End Function

   ''' <summary>
   ''' Default overload that also refreshes the table's own column references.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Friend Sub InitVars()
      Me.InitVars(True)
   End Sub

   ''' <summary>
   ''' Looks the table up by name, so the cache becomes Nothing if the table is gone. The
   ''' table-level refresh is skipped in that case, or when initTable is False.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Friend Sub InitVars(ByVal initTable As Boolean)
      Me.dtiReturnItem = CType(MyBase.Tables("iReturnItem"), clsDbiReturnItem.clsDtiReturnItem)
      If (initTable = True) Then
         If (Not (Me.dtiReturnItem) Is Nothing) Then
            Me.dtiReturnItem.InitVars()
         End If
      End If
   End Sub

   ''' <summary>
   ''' Sets the dataset-level schema properties and creates and registers the typed table. It is
   ''' called only from constructors and InitializeDerivedDataSet.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitClass()
      Me.DataSetName = "iReturnItem"
      Me.Prefix = ""
      Me.Namespace = "http://tempuri.org/iReturnItem.xsd"
      Me.EnforceConstraints = True
      Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
      Me.dtiReturnItem = New clsDbiReturnItem.clsDtiReturnItem()
      MyBase.Tables.Add(Me.dtiReturnItem)
   End Sub

   ''' <summary>
   ''' Keeps the designer from serializing the iReturnItem property.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Function ShouldSerializeiReturnItem() As Boolean
      Return False
   End Function

   ''' <summary>
   ''' Only removals matter. Once a table or relation is removed, the cached reference could point
   ''' at a table no longer in Tables, so it is recomputed.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
      If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
         Me.InitVars()
      End If
   End Sub

   ''' <summary>
   ''' Describes this dataset to XML schema consumers as a sequence of xs:any in the dataset's
   ''' namespace. It also makes sure the set holds the dataset's schema exactly once.
   ''' </summary>
   <System.Diagnostics.DebuggerStepThrough()> _
   Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
      Dim ds As clsDsiReturnItem = New clsDsiReturnItem()
      Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
      Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
      Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
      any.Namespace = ds.Namespace
      sequence.Items.Add(any)
      type.Particle = sequence
      Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
      ' A schema with the same target namespace may already be present. It counts as a duplicate
      ' only if its serialized bytes match exactly.
      If xs.Contains(dsSchema.TargetNamespace) Then
         Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
         Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
         Try
            Dim schema As System.Xml.Schema.XmlSchema = Nothing
            dsSchema.Write(s1)
            Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
            Do While schemas.MoveNext
               schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
               ' Truncates s2 so each candidate is written into an empty buffer. Otherwise bytes
               ' from the previous candidate would remain.
               s2.SetLength(0)
               schema.Write(s2)
               ' Different lengths mean a different schema, so the byte comparison is skipped.
               If (s1.Length = s2.Length) Then
                  s1.Position = 0
                  s2.Position = 0

                  ' Advances both streams in step until a byte differs or s1 runs out. For
                  ' example, with two 900-byte schemas that differ at byte 300, the loop stops at
                  ' position 300, which is short of 900, so that candidate is rejected.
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
      ' No identical schema was found, so this schema is added. The complex type is returned
      ' either way.
      xs.Add(dsSchema)
      Return type
   End Function

   ''' <summary>
   ''' Same signature as the delegate nested in the table class. The table's events use the nested
   ''' one.
   ''' </summary>
   Public Delegate Sub iReturnItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiReturnItem.clsDtiReturnItemRowChangeEventArgs)
End Class
