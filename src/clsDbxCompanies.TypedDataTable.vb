' Provides the typed table for company records: a constructor that names the table xCompanies and
' builds its schema, a copy constructor that carries over another table's settings, and read-only
' accessors for its ten columns. Each accessor returns a field holding a DataColumn, so code that
' reads cells through these accessors depends on those fields naming the columns actually in this
' table.
Partial Friend NotInheritable Class clsDbxCompanies

    Partial Friend Class clsDtxCompanies

        ''' <summary>
        ''' TableName is set before InitClass runs between BeginInit and EndInit, giving the new
        ''' table its full schema in one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xCompanies"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Takes name, prefix and minimum capacity as they are, but CaseSensitive, Locale and
        ''' Namespace only where the source differs from its DataSet, so the copy does not pin
        ''' values it would otherwise inherit; the source must belong to a DataSet or these
        ''' comparisons throw. No columns are added here.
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

        Public ReadOnly Property CompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyID
            End Get
        End Property

        Public ReadOnly Property CompanyCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyCode
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyName
            End Get
        End Property

        Public ReadOnly Property CompanyABNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyABN
            End Get
        End Property

        Public ReadOnly Property CompanyDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyDate
            End Get
        End Property

        Public ReadOnly Property CompanyIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyIsActive
            End Get
        End Property

        Public ReadOnly Property CompanyNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyNote
            End Get
        End Property

        Public ReadOnly Property CompanyTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyTypeID
            End Get
        End Property

        Public ReadOnly Property CompanyWebsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyWebsite
            End Get
        End Property

        ''' <summary>
        ''' The pricing level column; like the other accessors, its field is Nothing until the
        ''' schema has been built or bound.
        ''' </summary>
        Public ReadOnly Property CompanyPricingLevelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyPricingLevel
            End Get
        End Property

    End Class

End Class
