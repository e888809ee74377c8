' Defines a typed table and row class for contact records. The table's constructor builds
' seventeen columns and stores a reference to each in a field; the row properties read and write
' cells through the table's column accessors, so those fields must name the columns actually in
' the table, which is why Clone calls InitVars to look them up by name in the copy. The table
' produces every row as the typed row class, whose constructor caches the owning table for the
' property accessors. A copy constructor takes over another table's settings but builds no
' columns.
Partial Friend NotInheritable Class clsDbxContacts

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxContacts
        Inherits Global.System.Data.TypedTableBase(Of clsDrxContacts)

        ''' <summary>
        ''' One field per column, declared in the order InitClass adds them; InitClass and InitVars
        ''' are where they are assigned.
        ''' </summary>
        Private m_dcContactID As Global.System.Data.DataColumn
        Private m_dcContactCode As Global.System.Data.DataColumn
        Private m_dcContactPosition As Global.System.Data.DataColumn
        Private m_dcContactFirstName As Global.System.Data.DataColumn
        Private m_dcContactLastName As Global.System.Data.DataColumn
        Private m_dcContactInitials As Global.System.Data.DataColumn
        Private m_dcContactPhone1 As Global.System.Data.DataColumn
        Private m_dcContactPhone2 As Global.System.Data.DataColumn
        Private m_dcContactMobile As Global.System.Data.DataColumn
        Private m_dcContactFax As Global.System.Data.DataColumn
        Private m_dcContactEmail As Global.System.Data.DataColumn
        Private m_dcContactNote As Global.System.Data.DataColumn
        Private m_dcContactIsActive As Global.System.Data.DataColumn
        Private m_dcSalutationID As Global.System.Data.DataColumn
        Private m_dcCompanyID As Global.System.Data.DataColumn
        Private m_dcDepartmentID As Global.System.Data.DataColumn
        Private m_dcContactPicture As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table before building its seventeen columns inside BeginInit and EndInit;
        ''' CreateInstance uses this constructor, so every new instance starts with the full schema.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xContacts"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Carries over name, prefix and minimum capacity unconditionally, and CaseSensitive,
        ''' Locale and Namespace only where the source sets its own value apart from its DataSet, so
        ''' inherited settings keep following whatever set this table joins. Locales are compared by
        ''' their string form. The source must be in a DataSet or these reads throw. No columns are
        ''' built, so the column fields stay Nothing until InitVars runs on a table that has them.
        ''' </summary>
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

        ''' <summary>
        ''' Each accessor returns its field unchanged; the row properties call these on every read
        ''' and write, so a field left Nothing makes the matching property throw.
        ''' </summary>
        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property ContactCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactCode
            End Get
        End Property

        Public ReadOnly Property ContactPositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactPosition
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

        Public ReadOnly Property ContactInitialsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactInitials
            End Get
        End Property

        Public ReadOnly Property ContactPhone1Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactPhone1
            End Get
        End Property

        Public ReadOnly Property ContactPhone2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactPhone2
            End Get
        End Property

        Public ReadOnly Property ContactMobileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactMobile
            End Get
        End Property

        Public ReadOnly Property ContactFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactFax
            End Get
        End Property

        Public ReadOnly Property ContactEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactEmail
            End Get
        End Property

        Public ReadOnly Property ContactNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactNote
            End Get
        End Property

        Public ReadOnly Property ContactIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactIsActive
            End Get
        End Property

        Public ReadOnly Property SalutationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSalutationID
            End Get
        End Property

        Public ReadOnly Property CompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyID
            End Get
        End Property

        Public ReadOnly Property DepartmentIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDepartmentID
            End Get
        End Property

        ''' <summary>
        ''' The picture column holds a Byte array, so reading a cell through it yields the raw bytes
        ''' or DBNull.
        ''' </summary>
        Public ReadOnly Property ContactPictureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactPicture
            End Get
        End Property

        ''' <summary>
        ''' The base Clone copies the schema into an instance from CreateInstance; InitVars then
        ''' looks every column up by name in the copy, so the copy's rows never read through this
        ''' table's column objects.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxContacts = CType(MyBase.Clone, clsDtxContacts)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Called by the base class when it needs another table of this type, as in Clone, so
        ''' copies stay clsDtxContacts.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxContacts
        End Function

        ''' <summary>
        ''' Each lookup is by column name, and the indexer gives Nothing for a name the table lacks,
        ''' which leaves that field Nothing instead of failing here; these names must stay in step
        ''' with the ones InitClass uses.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcContactID = MyBase.Columns("ContactID")
            Me.m_dcContactCode = MyBase.Columns("ContactCode")
            Me.m_dcContactPosition = MyBase.Columns("ContactPosition")
            Me.m_dcContactFirstName = MyBase.Columns("ContactFirstName")
            Me.m_dcContactLastName = MyBase.Columns("ContactLastName")
            Me.m_dcContactInitials = MyBase.Columns("ContactInitials")
            Me.m_dcContactPhone1 = MyBase.Columns("ContactPhone1")
            Me.m_dcContactPhone2 = MyBase.Columns("ContactPhone2")
            Me.m_dcContactMobile = MyBase.Columns("ContactMobile")
            Me.m_dcContactFax = MyBase.Columns("ContactFax")
            Me.m_dcContactEmail = MyBase.Columns("ContactEmail")
            Me.m_dcContactNote = MyBase.Columns("ContactNote")
            Me.m_dcContactIsActive = MyBase.Columns("ContactIsActive")
            Me.m_dcSalutationID = MyBase.Columns("SalutationID")
            Me.m_dcCompanyID = MyBase.Columns("CompanyID")
            Me.m_dcDepartmentID = MyBase.Columns("DepartmentID")
            Me.m_dcContactPicture = MyBase.Columns("ContactPicture")
        End Sub

        ''' <summary>
        ''' Adds the columns in the listed order, which fixes their ordinals from ContactID at 0 to
        ''' ContactPicture at 16. Only ContactID has AllowDBNull set to False; every other column
        ''' accepts DBNull. MappingType.Element serializes each as an XML element.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcContactID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcContactID)
            Me.m_dcContactCode = New Global.System.Data.DataColumn("ContactCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactCode)
            Me.m_dcContactPosition = New Global.System.Data.DataColumn("ContactPosition", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactPosition)
            Me.m_dcContactFirstName = New Global.System.Data.DataColumn("ContactFirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactFirstName)
            Me.m_dcContactLastName = New Global.System.Data.DataColumn("ContactLastName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactLastName)
            Me.m_dcContactInitials = New Global.System.Data.DataColumn("ContactInitials", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactInitials)
            Me.m_dcContactPhone1 = New Global.System.Data.DataColumn("ContactPhone1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactPhone1)
            Me.m_dcContactPhone2 = New Global.System.Data.DataColumn("ContactPhone2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactPhone2)
            Me.m_dcContactMobile = New Global.System.Data.DataColumn("ContactMobile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactMobile)
            Me.m_dcContactFax = New Global.System.Data.DataColumn("ContactFax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactFax)
            Me.m_dcContactEmail = New Global.System.Data.DataColumn("ContactEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactEmail)
            Me.m_dcContactNote = New Global.System.Data.DataColumn("ContactNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactNote)
            ' ContactIsActive is Boolean and SalutationID, CompanyID and DepartmentID below are
            ' Long, so assigned values are converted to those types and a value that cannot
            ' convert is rejected with an exception.
            Me.m_dcContactIsActive = New Global.System.Data.DataColumn("ContactIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactIsActive)
            Me.m_dcSalutationID = New Global.System.Data.DataColumn("SalutationID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSalutationID)
            Me.m_dcCompanyID = New Global.System.Data.DataColumn("CompanyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCompanyID)
            Me.m_dcDepartmentID = New Global.System.Data.DataColumn("DepartmentID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcDepartmentID)
            ' ContactPicture stores a Byte array, so image data is kept as raw bytes in the cell.
            Me.m_dcContactPicture = New Global.System.Data.DataColumn("ContactPicture", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactPicture)
        End Sub

        ''' <summary>
        ''' Called by the base class for each new row, making every row a clsDrxContacts; the row
        ''' constructor's cast and the property accessors depend on this.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxContacts(builder)
        End Function

        ''' <summary>
        ''' Must name the same type that NewRowFromBuilder creates.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxContacts)
        End Function

    End Class

    Partial Friend Class clsDrxContacts

        ''' <summary>
        ''' Rows are built through the table's NewRowFromBuilder; the cast caches the owning
        ''' clsDtxContacts for the properties and throws if the builder's table is of another type.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxContacts = CType(Me.Table, clsDtxContacts)
        End Sub

        ''' <summary>
        ''' ContactID disallows DBNull, but a new row still holds DBNull until it is set, and CType
        ''' of DBNull to Long throws, so set it before reading.
        ''' </summary>
        Public Property ContactID() As Long
            Get
                Return CType(Me(Me.m_dtxContacts.ContactIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                ' InitClass defines no unique constraint on ContactID, so assigning a value
                ' another row already has is not rejected by this table.
                Me(Me.m_dtxContacts.ContactIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The string columns all allow DBNull, and CType of DBNull to String throws, so each
        ''' string getter throws on an unset or null cell; test the column for DBNull before
        ''' reading.
        ''' </summary>
        Public Property ContactCode() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactCodeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactCodeColumn) = value
            End Set
        End Property

        Public Property ContactPosition() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactPositionColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactPositionColumn) = value
            End Set
        End Property

        Public Property ContactFirstName() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactFirstNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactFirstNameColumn) = value
            End Set
        End Property

        Public Property ContactLastName() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactLastNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactLastNameColumn) = value
            End Set
        End Property

        Public Property ContactInitials() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactInitialsColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactInitialsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Phone1, Phone2, Mobile and Fax are plain strings; the columns enforce no format on them.
        ''' </summary>
        Public Property ContactPhone1() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactPhone1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactPhone1Column) = value
            End Set
        End Property

        Public Property ContactPhone2() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactPhone2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactPhone2Column) = value
            End Set
        End Property

        Public Property ContactMobile() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactMobileColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactMobileColumn) = value
            End Set
        End Property

        Public Property ContactFax() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactFaxColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactFaxColumn) = value
            End Set
        End Property

        Public Property ContactEmail() As String
            Get
                Return CType(Me(Me.m_dtxContacts.ContactEmailColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxContacts.ContactEmailColumn) = value
            End Set
        End Property

    End Class

End Class
