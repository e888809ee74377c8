' Defines the typed table, typed row and event-argument classes for company records, nested inside
' clsDbxCompanies. The table holds one DataColumn field per column: InitClass creates the ten
' columns, and InitVars looks them up again by name after a clone or schema load. Each row keeps a
' reference to its table and reads and writes its cells through that table's column accessors,
' casting values to the declared types. The row-change overrides run the base behaviour first,
' then raise typed events that wrap the row and its action. CompanyPricingLevel is the only column
' that accepts DBNull, so only it has null helpers.
Option Explicit On
Option Strict On

Partial Friend NotInheritable Class clsDbxCompanies
    Partial Friend Class clsDtxCompanies
        Inherits TypedTableBase(Of clsDrxCompanies)

        ''' <summary>
        ''' Cached column references. InitClass sets them when it creates the columns, and InitVars
        ''' sets them from an existing schema, leaving Nothing for any name not found.
        ''' </summary>
        Private m_dcCompanyID As DataColumn
        Private m_dcCompanyCode As DataColumn
        Private m_dcCompanyName As DataColumn
        Private m_dcCompanyABN As DataColumn
        Private m_dcCompanyDate As DataColumn
        Private m_dcCompanyIsActive As DataColumn
        Private m_dcCompanyNote As DataColumn
        Private m_dcCompanyTypeID As DataColumn
        Private m_dcCompanyWebsite As DataColumn
        Private m_dcCompanyPricingLevel As DataColumn

        Public Event xCompaniesRowChanging As xCompaniesRowChangeEventHandler

        Public Event xCompaniesRowChanged As xCompaniesRowChangeEventHandler

        Public Event xCompaniesRowDeleting As xCompaniesRowChangeEventHandler

        Public Event xCompaniesRowDeleted As xCompaniesRowChangeEventHandler

        ''' <summary>
        ''' The row must come from this table's NewRow; the base Add rejects a row that belongs to
        ''' another table.
        ''' </summary>
        Public Overloads Sub AddxCompaniesRow(ByVal row As clsDrxCompanies)
            MyBase.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' ItemArray assigns by position, so this array must follow the column order set in
        ''' InitClass: CompanyID goes to index 0 and CompanyPricingLevel to index 9.
        ''' </summary>
        Public Overloads Function AddxCompaniesRow(ByVal CompanyID As Long, ByVal CompanyCode As String, ByVal CompanyName As String, ByVal CompanyABN As String, ByVal CompanyDate As Date, ByVal CompanyIsActive As Boolean, ByVal CompanyNote As String, ByVal CompanyTypeID As Long, ByVal CompanyWebsite As String, ByVal CompanyPricingLevel As String) As clsDrxCompanies
            Dim rowClsDrxCompanies As clsDrxCompanies = CType(NewRow, clsDrxCompanies)
            Dim columnValuesArray() As Object = New Object() {CompanyID, CompanyCode, CompanyName, CompanyABN, CompanyDate, CompanyIsActive, CompanyNote, CompanyTypeID, CompanyWebsite, CompanyPricingLevel}
            rowClsDrxCompanies.ItemArray = columnValuesArray
            ' Adding the row checks the AllowDBNull rules and raises RowChanging and RowChanged,
            ' which reach the typed events below.
            MyBase.Rows.Add(rowClsDrxCompanies)
            Return rowClsDrxCompanies
        End Function

        ''' <summary>
        ''' The base clone builds its instance through CreateInstance and copies the columns;
        ''' InitVars then points the clone's fields at its own copied columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtxCompanies = CType(MyBase.Clone, clsDtxCompanies)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone and Copy produce this typed class instead of a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtxCompanies
        End Function

        ''' <summary>
        ''' Each lookup is by column name, so these names must stay the same as those used in
        ''' InitClass.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcCompanyID = MyBase.Columns("CompanyID")
            Me.m_dcCompanyCode = MyBase.Columns("CompanyCode")
            Me.m_dcCompanyName = MyBase.Columns("CompanyName")
            Me.m_dcCompanyABN = MyBase.Columns("CompanyABN")
            Me.m_dcCompanyDate = MyBase.Columns("CompanyDate")
            Me.m_dcCompanyIsActive = MyBase.Columns("CompanyIsActive")
            Me.m_dcCompanyNote = MyBase.Columns("CompanyNote")
            Me.m_dcCompanyTypeID = MyBase.Columns("CompanyTypeID")
            Me.m_dcCompanyWebsite = MyBase.Columns("CompanyWebsite")
            Me.m_dcCompanyPricingLevel = MyBase.Columns("CompanyPricingLevel")
        End Sub

        Private Sub InitClass()
            ' Every column except CompanyPricingLevel has AllowDBNull set to False, so adding a
            ' row that leaves any of them as DBNull throws NoNullAllowedException.
            Me.m_dcCompanyID = New DataColumn("CompanyID", GetType(Long), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyID)
            Me.m_dcCompanyCode = New DataColumn("CompanyCode", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyCode.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyCode)
            Me.m_dcCompanyName = New DataColumn("CompanyName", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyName.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyName)
            Me.m_dcCompanyABN = New DataColumn("CompanyABN", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyABN.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyABN)
            Me.m_dcCompanyDate = New DataColumn("CompanyDate", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyDate)
            Me.m_dcCompanyIsActive = New DataColumn("CompanyIsActive", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyIsActive.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyIsActive)
            Me.m_dcCompanyNote = New DataColumn("CompanyNote", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyNote.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyNote)
            Me.m_dcCompanyTypeID = New DataColumn("CompanyTypeID", GetType(Long), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyTypeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyTypeID)
            Me.m_dcCompanyWebsite = New DataColumn("CompanyWebsite", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcCompanyWebsite.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyWebsite)
            Me.m_dcCompanyPricingLevel = New DataColumn("CompanyPricingLevel", GetType(String), Nothing, System.Data.MappingType.Element)
            ' The only nullable column, which is why the row class has IsCompanyPricingLevelNull
            ' and SetCompanyPricingLevelNull for it alone.
            Me.m_dcCompanyPricingLevel.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcCompanyPricingLevel)
        End Sub

        Public Function NewxCompaniesRow() As clsDrxCompanies
            ' NewRow builds the row through NewRowFromBuilder, so the cast holds; the row stays
            ' detached until it is added to Rows.
            Return CType(NewRow, clsDrxCompanies)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Factory hook that the base NewRow uses to create typed rows.
            Return New clsDrxCompanies(builder)
        End Function

        ''' <summary>
        ''' Tells the base which row class to use when it builds arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrxCompanies)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base runs first, so handlers of the untyped event see the change before handlers
            ' of the typed one; each override below follows the same order.
            MyBase.OnRowChanged(e)
            RaiseEvent xCompaniesRowChanged(Me, New clsDtxCompaniesRowChangeEventArgs(CType(e.Row, clsDrxCompanies), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent xCompaniesRowChanging(Me, New clsDtxCompaniesRowChangeEventArgs(CType(e.Row, clsDrxCompanies), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent xCompaniesRowDeleted(Me, New clsDtxCompaniesRowChangeEventArgs(CType(e.Row, clsDrxCompanies), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent xCompaniesRowDeleting(Me, New clsDtxCompaniesRowChangeEventArgs(CType(e.Row, clsDrxCompanies), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once rather than marking it Deleted,
        ''' so no pending deletion is left behind.
        ''' </summary>
        Public Sub RemovexCompaniesRow(ByVal row As clsDrxCompanies)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub xCompaniesRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxCompaniesRowChangeEventArgs)
    End Class

    Friend Class clsDrxCompanies
        Inherits DataRow

        ''' <summary>
        ''' The owning table is captured once at construction, and every accessor uses it to find
        ''' its column.
        ''' </summary>
        Private m_dtxCompanies As clsDtxCompanies

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxCompanies = CType(Me.Table, clsDtxCompanies)
        End Sub

        Public Property CompanyID() As Long
            Get
                ' The cast throws InvalidCastException when the cell holds DBNull, for example on
                ' a new row whose column has not been filled yet; the other non-null getters
                ' behave the same way.
                Return CType(Me(Me.m_dtxCompanies.CompanyIDColumn), Long)
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dtxCompanies.CompanyIDColumn) = Value
            End Set
        End Property

        Public Property CompanyCode() As String
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyCodeColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtxCompanies.CompanyCodeColumn) = Value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyNameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtxCompanies.CompanyNameColumn) = Value
            End Set
        End Property

        Public Property CompanyABN() As String
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyABNColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtxCompanies.CompanyABNColumn) = Value
            End Set
        End Property

        Public Property CompanyDate() As Date
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyDateColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dtxCompanies.CompanyDateColumn) = Value
            End Set
        End Property

        Public Property CompanyIsActive() As Boolean
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyIsActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.m_dtxCompanies.CompanyIsActiveColumn) = Value
            End Set
        End Property

        Public Property CompanyNote() As String
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyNoteColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtxCompanies.CompanyNoteColumn) = Value
            End Set
        End Property

        Public Property CompanyTypeID() As Long
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyTypeIDColumn), Long)
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dtxCompanies.CompanyTypeIDColumn) = Value
            End Set
        End Property

        Public Property CompanyWebsite() As String
            Get
                Return CType(Me(Me.m_dtxCompanies.CompanyWebsiteColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtxCompanies.CompanyWebsiteColumn) = Value
            End Set
        End Property

        Public Property CompanyPricingLevel() As String
            Get
                ' Only this getter converts a cast failure into StrongTypingException, keeping the
                ' original as the inner exception; call IsCompanyPricingLevelNull first to avoid
                ' it.
                Try
                    Return CType(Me(Me.m_dtxCompanies.CompanyPricingLevelColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CompanyPricingLevel' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtxCompanies.CompanyPricingLevelColumn) = Value
            End Set
        End Property

        Public Function IsCompanyPricingLevelNull() As Boolean
            Return Me.IsNull(Me.m_dtxCompanies.CompanyPricingLevelColumn)
        End Function

        Public Sub SetCompanyPricingLevelNull()
            ' Storing DBNull marks the column null, and the getter throws until a string is
            ' assigned again.
            Me(Me.m_dtxCompanies.CompanyPricingLevelColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Carries the typed row and its DataRowAction from the table's change overrides to handlers of
    ''' the typed events.
    ''' </summary>
    Friend Class clsDtxCompaniesRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrxCompanies

        ''' <summary>
        ''' For example Add when a row is added through AddxCompaniesRow, or Delete for the deleting
        ''' and deleted events.
        ''' </summary>
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrxCompanies, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxCompanies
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
