' Defines a typed in-memory Contacts table, its row class, and a DataSet that holds one such
' table. clsDtContacts builds five columns in InitClass and keeps a field for each column.
' clsDrContacts rows read and write through those fields, which they reach through the owning
' table, cast once in the row constructor. clsDsContacts creates the table in its own InitClass
' and adds it to Tables. After any Clone, InitVars must run so the fields point at the copy's
' columns, found by name, rather than the source's; both Clone overrides do this, and the
' DataSet's InitVars calls the table's.
Partial Friend NotInheritable Class clsDbContacts

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtContacts
        Inherits Global.System.Data.TypedTableBase(Of clsDrContacts)

        ''' <summary>
        ''' Each field caches one column so the typed row properties need no lookup by name;
        ''' InitClass sets them and InitVars rebinds them after a copy.
        ''' </summary>
        Private m_dcContactsID As Global.System.Data.DataColumn
        Private m_dcContactFirstName As Global.System.Data.DataColumn
        Private m_dcContactLastName As Global.System.Data.DataColumn
        Private m_dcContactIsEmployee As Global.System.Data.DataColumn
        Private m_dcContactBarcode As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "Contacts"
            ' BeginInit and EndInit bracket the column creation so the table is set up as a single
            ' initialization.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property ContactsIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactsID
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

        Public ReadOnly Property ContactIsEmployeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactIsEmployee
            End Get
        End Property

        Public ReadOnly Property ContactBarcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactBarcode
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone obtains the new table through CreateInstance, so cln is a
            ' clsDtContacts. InitVars then points its fields at its own columns; without it, the
            ' copy's column properties would refer to this table's columns.
            Dim cln As clsDtContacts = CType(MyBase.Clone, clsDtContacts)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtContacts
        End Function

        Friend Sub InitVars()
            ' Columns are found by name, so a column renamed in InitClass must be renamed here
            ' too, or its field becomes Nothing.
            Me.m_dcContactsID = MyBase.Columns("ContactsID")
            Me.m_dcContactFirstName = MyBase.Columns("ContactFirstName")
            Me.m_dcContactLastName = MyBase.Columns("ContactLastName")
            Me.m_dcContactIsEmployee = MyBase.Columns("ContactIsEmployee")
            Me.m_dcContactBarcode = MyBase.Columns("ContactBarcode")
        End Sub

        Private Sub InitClass()
            ' ContactsID is the only column that rejects DBNull, so rows held in the table always
            ' carry a Long there for the row's ContactsID getter to cast.
            Me.m_dcContactsID = New Global.System.Data.DataColumn("ContactsID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcContactsID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcContactsID)
            Me.m_dcContactFirstName = New Global.System.Data.DataColumn("ContactFirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactFirstName)
            Me.m_dcContactLastName = New Global.System.Data.DataColumn("ContactLastName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactLastName)
            ' ContactIsEmployee holds an Integer, not a Boolean, and may be DBNull; the row class
            ' offers IsContactIsEmployeeNull and SetContactIsEmployeeNull for it.
            Me.m_dcContactIsEmployee = New Global.System.Data.DataColumn("ContactIsEmployee", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactIsEmployee)
            Me.m_dcContactBarcode = New Global.System.Data.DataColumn("ContactBarcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactBarcode)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Every row this table creates is a clsDrContacts, which lets callers cast its rows to
            ' the typed class.
            Return New clsDrContacts(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrContacts)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrContacts
        Inherits Global.System.Data.DataRow

        Private m_dtContacts As clsDtContacts

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The owning table is cast once here so that each property reaches the column fields
            ' through m_dtContacts.
            Me.m_dtContacts = CType(Me.Table, clsDtContacts)
        End Sub

        Public Property ContactsID() As Long
            Get
                Return CType(Me(Me.m_dtContacts.ContactsIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtContacts.ContactsIDColumn) = value
            End Set
        End Property

        Public Property ContactFirstName() As String
            Get
                Return CType(Me(Me.m_dtContacts.ContactFirstNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtContacts.ContactFirstNameColumn) = value
            End Set
        End Property

        Public Property ContactLastName() As String
            Get
                Return CType(Me(Me.m_dtContacts.ContactLastNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtContacts.ContactLastNameColumn) = value
            End Set
        End Property

        Public Property ContactIsEmployee() As Integer
            Get
                ' A DBNull value fails the cast with InvalidCastException, which is rethrown as
                ' StrongTypingException naming the column; call IsContactIsEmployeeNull first to
                ' avoid it.
                Try
                    Return CType(Me(Me.m_dtContacts.ContactIsEmployeeColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContactIsEmployee' in table 'Contacts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtContacts.ContactIsEmployeeColumn) = value
            End Set
        End Property

        Public Function IsContactIsEmployeeNull() As Boolean
            Return Me.IsNull(Me.m_dtContacts.ContactIsEmployeeColumn)
        End Function

        Public Sub SetContactIsEmployeeNull()
            ' Convert.DBNull is DBNull.Value, so this clears the value, and
            ' IsContactIsEmployeeNull then returns True.
            Me(Me.m_dtContacts.ContactIsEmployeeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property ContactBarcode() As String
            Get
                Return CType(Me(Me.m_dtContacts.ContactBarcodeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtContacts.ContactBarcodeColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsContacts
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Set by InitClass for a new DataSet and by InitVars for a clone; the Contacts property
    ''' returns it.
    ''' </summary>
    Private dtContacts As clsDbContacts.clsDtContacts

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content makes the designer serialize the table's contents rather than the property
    ''' reference, and Browsable(False) hides it from the property grid.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Contacts() As clsDbContacts.clsDtContacts
        Get
            Return Me.dtContacts
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The clone's table comes from the base copy, so InitVars finds it again by the name
        ' "Contacts" and rebinds its column fields; without this, Contacts would still return this
        ' DataSet's table.
        Dim cln As clsDsContacts = CType(MyBase.Clone, clsDsContacts)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.dtContacts = CType(MyBase.Tables("Contacts"), clsDbContacts.clsDtContacts)
        ' When the DataSet holds no table named Contacts, the cast yields Nothing and the table's
        ' InitVars is skipped.
        If (Not (Me.dtContacts) Is Nothing) Then
            Me.dtContacts.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "Contacts"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/Contacts.xsd"
        Me.EnforceConstraints = True
        ' The table is created here and added to Tables under its own TableName, "Contacts", the
        ' name InitVars later looks up.
        Me.dtContacts = New clsDbContacts.clsDtContacts
        MyBase.Tables.Add(Me.dtContacts)
    End Sub

End Class
