' Defines a typed row, its change-event argument class and a DataSet that holds one table named
' "iAttachment", whose rows carry a non-null Guid, a nullable Guid and a nullable string. The row
' reaches its cells through column objects on its owning table, which it caches when it is built.
' The DataSet creates that table in InitClass and keeps its dtiAttachment field in step with the
' Tables collection through InitVars. When rebuilt from serialization info or XML, it reads into a
' plain DataSet first and merges the result. GetTypedDataSetSchema publishes the DataSet's schema
' into a caller's XmlSchemaSet.
Imports System.Xml
Imports System.Xml.Schema

Partial Friend NotInheritable Class clsDbiAttachment

    Partial Friend Class clsDriAttachment
        Inherits DataRow

        ''' <summary>
        ''' Cached typed view of the owning table, so every property reaches its column objects
        ''' without casting Me.Table again.
        ''' </summary>
        Private m_dtiAttachment As clsDtiAttachment

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The row must belong to a clsDtiAttachment table; any other table type makes this
            ' cast throw, so no row of this class exists outside such a table.
            Me.m_dtiAttachment = CType(Me.Table, clsDtiAttachment)
        End Sub

        ''' <summary>
        ''' No null check here: reading a DBNull cell fails the Guid cast with a plain
        ''' InvalidCastException, unlike iTaskID and FileLocation, which wrap it.
        ''' </summary>
        Public Property AttachmentID() As System.Guid
            Get
                Return CType(Me(Me.m_dtiAttachment.AttachmentIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiAttachment.AttachmentIDColumn) = value
            End Set
        End Property

        Public Property iTaskID() As System.Guid
            Get
                ' A DBNull cell cannot be cast to Guid, so the InvalidCastException is rethrown as
                ' a StrongTypingException; callers should test IsiTaskIDNull first.
                Try
                    Return CType(Me(Me.m_dtiAttachment.iTaskIDColumn), System.Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'iTaskID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiAttachment.iTaskIDColumn) = value
            End Set
        End Property

        Public Function IsiTaskIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiAttachment.iTaskIDColumn)
        End Function

        Public Sub SetiTaskIDNull()
            ' Guid is a value type and cannot hold Nothing, so DBNull is the only way to mark this
            ' column empty.
            Me(Me.m_dtiAttachment.iTaskIDColumn) = System.Convert.DBNull
        End Sub

        Public Property FileLocation() As String
            Get
                ' A DBNull cell fails the cast to String, so it is reported the same way as
                ' iTaskID; an empty string is stored and read back as a normal value.
                Try
                    Return CType(Me(Me.m_dtiAttachment.FileLocationColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'FileLocation' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiAttachment.FileLocationColumn) = value
            End Set
        End Property

        Public Function IsFileLocationNull() As Boolean
            Return Me.IsNull(Me.m_dtiAttachment.FileLocationColumn)
        End Function

        Public Sub SetFileLocationNull()
            Me(Me.m_dtiAttachment.FileLocationColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Holds the row and action for handlers of the iAttachmentRowChangeEventHandler delegate
    ''' declared on the DataSet; both are fixed at construction and only readable afterwards.
    ''' </summary>
    Friend Class clsDtiAttachmentRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDriAttachment

        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriAttachment, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriAttachment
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

Friend Class clsDsiAttachment
    Inherits DataSet

    Private dtiAttachment As clsDbiAttachment.clsDtiAttachment

    ''' <summary>
    ''' Starts as IncludeSchema and is set again in InitClass; Clone copies it onto the clone.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' InitClass runs between BeginInit and EndInit, so the table is added before the handlers
        ' below exist and the add does not reach SchemaChanged.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' The False asks the base not to build the schema itself, because the branches below do
        ' that.
        MyBase.New(info, context, False)
        ' For binary data, the tables already exist after the base constructor, so only the field
        ' is re-bound; InitVars(False) skips the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With the schema included, it is loaded into a scratch DataSet, the "iAttachment" table
        ' is rebuilt as the typed class and the remaining properties and contents are merged in;
        ' MissingSchemaAction.Add lets tables the typed class lacks come across too.
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iAttachment")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiAttachment.clsDtiAttachment(ds.Tables("iAttachment")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' Called after the merge so the field points at the table that is now in Tables.
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is restored only after the schema is in place, from whichever branch ran.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), _
     System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iAttachment() As clsDbiAttachment.clsDtiAttachment
        Get
            ' Can be Nothing after "iAttachment" is removed from Tables, because SchemaChanged
            ' re-reads the field by name.
            Return Me.dtiAttachment
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible), _
     System.ComponentModel.BrowsableAttribute(True)> _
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
        ' The base clone does not bind this field, so InitVars looks the table up again by name
        ' and calls its InitVars.
        Dim cln As clsDsiAttachment = CType(MyBase.Clone, clsDsiAttachment)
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
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Mirrors the serialization constructor for XML input: Reset clears the current contents
        ' first, then the data is read into a scratch DataSet and merged so the typed table class
        ' is used.
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iAttachment")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiAttachment.clsDtiAttachment(ds.Tables("iAttachment")))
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
            ' Without an embedded schema the XML goes straight into this instance, and InitVars
            ' re-binds the field afterwards.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' The schema is written to memory and read back, turning the DataSet's schema into an
        ' XmlSchema object; the position reset to 0 is needed so the read starts at the beginning.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Looks the table up by name; the lookup yields Nothing when no such table exists, so the
        ' field can be Nothing and the null check guards the call below.
        Me.dtiAttachment = CType(MyBase.Tables("iAttachment"), clsDbiAttachment.clsDtiAttachment)
        If (initTable = True) Then
            If (Not (Me.dtiAttachment) Is Nothing) Then
                Me.dtiAttachment.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Fixes the DataSet name, prefix, namespace and constraint setting that the schema written
        ' by GetSchemaSerializable is built from.
        Me.DataSetName = "iAttachment"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iAttachment.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiAttachment = New clsDbiAttachment.clsDtiAttachment()
        MyBase.Tables.Add(Me.dtiAttachment)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiAttachment() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals need handling: a removed table or relation may be the one the cached field
        ' points at, so the field is re-read by name.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        ' A fresh instance is built only to get the namespace and schema; its data is never used.
        Dim ds As clsDsiAttachment = New clsDsiAttachment()
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
        ' The returned type is a sequence with one xs:any wildcard in the DataSet's namespace, so
        ' the full schema must sit in xs for the wildcard to resolve.
        Dim any As XmlSchemaAny = New XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        ' Before adding, the schemas already in xs under the same target namespace are compared
        ' byte by byte with this one, so repeated calls do not add the same schema twice.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths are compared first; for example, a 900-byte and a 912-byte schema
                    ' are treated as different without reading any bytes.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Advances both streams together while bytes match; reaching the end of s1
                        ' means no difference was found, and the existing schema is reused.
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
        ' Reached when no schema in xs matched, including when xs held nothing for this namespace.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Signature for handlers that receive a typed row and its DataRowAction through
    ''' clsDtiAttachmentRowChangeEventArgs.
    ''' </summary>
    Public Delegate Sub iAttachmentRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiAttachment.clsDtiAttachmentRowChangeEventArgs)
End Class
