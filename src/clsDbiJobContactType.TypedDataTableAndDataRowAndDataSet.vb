' Strongly typed table, row and DataSet for job contact types, each holding a Guid key, a
' description and an active flag. The table builds its three columns in InitClass and keeps them
' in fields. Each row caches its owning table when it is constructed and reads and writes values
' through those column fields. The DataSet creates one such table and keeps a field pointing at
' it. Both Clone overrides call InitVars, which rebinds the fields by column or table name.
Partial Friend NotInheritable Class clsDbiJobContactType

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiJobContactType
        Inherits Global.System.Data.TypedTableBase(Of clsDriJobContactType)

        ''' <summary>
        ''' Set by InitClass on a fresh table and by InitVars after cloning. The Column properties
        ''' and every row property read through them.
        ''' </summary>
        Private m_dcJobContactTypeID As Global.System.Data.DataColumn
        Private m_dcJobContactTypeDescription As Global.System.Data.DataColumn
        Private m_dcJobContactTypeIsActive As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iJobContactType"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property JobContactTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactTypeID
            End Get
        End Property

        Public ReadOnly Property JobContactTypeDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactTypeDescription
            End Get
        End Property

        Public ReadOnly Property JobContactTypeIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactTypeIsActive
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' MyBase.Clone produces its copy through CreateInstance, so the result is a
            ' clsDtiJobContactType and this cast holds. InitVars then points the column fields at
            ' the clone's own columns.
            Dim cln As clsDtiJobContactType = CType(MyBase.Clone, clsDtiJobContactType)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiJobContactType
        End Function

        Friend Sub InitVars()
            ' Columns are looked up by name, and the collection returns Nothing for an absent
            ' name. A renamed column therefore leaves its field, and its Column property, Nothing.
            Me.m_dcJobContactTypeID = MyBase.Columns("JobContactTypeID")
            Me.m_dcJobContactTypeDescription = MyBase.Columns("JobContactTypeDescription")
            Me.m_dcJobContactTypeIsActive = MyBase.Columns("JobContactTypeIsActive")
        End Sub

        Private Sub InitClass()
            Me.m_dcJobContactTypeID = New Global.System.Data.DataColumn("JobContactTypeID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            ' Only the key is non-nullable. The description and the active flag accept DBNull,
            ' which is why their row getters guard the cast.
            Me.m_dcJobContactTypeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcJobContactTypeID)

            Me.m_dcJobContactTypeDescription = New Global.System.Data.DataColumn("JobContactTypeDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobContactTypeDescription)

            Me.m_dcJobContactTypeIsActive = New Global.System.Data.DataColumn("JobContactTypeIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobContactTypeIsActive)
        End Sub

        ''' <summary>
        ''' The table calls this for every row it creates. Every row is therefore a
        ''' clsDriJobContactType, and its constructor can cast Me.Table back to this type.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriJobContactType(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriJobContactType)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriJobContactType
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cast once in the constructor. Every property uses it to reach the
        ''' column objects.
        ''' </summary>
        Private m_dtiJobContactType As clsDtiJobContactType

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiJobContactType = CType(Me.Table, clsDtiJobContactType)
        End Sub

        Public Property JobContactTypeID() As Global.System.Guid
            Get
                ' This getter has no Try, unlike the other two, because the column is declared
                ' non-nullable. A DBNull here would surface as a plain InvalidCastException rather
                ' than StrongTypingException.
                Return CType(Me(Me.m_dtiJobContactType.JobContactTypeIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiJobContactType.JobContactTypeIDColumn) = value
            End Set
        End Property

        Public Property JobContactTypeDescription() As String
            Get
                Try
                    ' Casting DBNull.Value to String throws InvalidCastException, and the Catch
                    ' rethrows it as StrongTypingException naming the column. Callers that must
                    ' tolerate a missing description should test IsNull on the column first.
                    Return CType(Me(Me.m_dtiJobContactType.JobContactTypeDescriptionColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactTypeDescription' in table 'iJobContactType' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiJobContactType.JobContactTypeDescriptionColumn) = value
            End Set
        End Property

        Public Property JobContactTypeIsActive() As Boolean
            Get
                Try
                    ' Same DBNull translation as the description. A stored False reads normally;
                    ' only a missing value throws.
                    Return CType(Me(Me.m_dtiJobContactType.JobContactTypeIsActiveColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactTypeIsActive' in table 'iJobContactType' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiJobContactType.JobContactTypeIsActiveColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiJobContactType
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The DataSet's one table, also reachable through Tables("iJobContactType"). InitVars re-reads
    ''' it so this field and the collection stay in step.
    ''' </summary>
    Private dtiJobContactType As clsDbiJobContactType.clsDtiJobContactType

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' Removing a table or relation raises CollectionChanged, and SchemaChanged then rebinds
        ' the field. After iJobContactType is removed, the property returns Nothing instead of the
        ' detached table.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iJobContactType() As clsDbiJobContactType.clsDtiJobContactType
        Get
            Return Me.dtiJobContactType
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiJobContactType = CType(MyBase.Clone, clsDsiJobContactType)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.dtiJobContactType = CType(MyBase.Tables("iJobContactType"), clsDbiJobContactType.clsDtiJobContactType)
        ' The table may be absent after a removal, so the table's InitVars runs only when the
        ' lookup found it.
        If (Not (Me.dtiJobContactType) Is Nothing) Then
            Me.dtiJobContactType.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iJobContactType"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iJobContactType.xsd"
        Me.EnforceConstraints = True
        Me.dtiJobContactType = New clsDbiJobContactType.clsDtiJobContactType
        MyBase.Tables.Add(Me.dtiJobContactType)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Additions are ignored; only a Remove can leave the cached table field stale.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

End Class
