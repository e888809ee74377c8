' Provides the nested xLicenseServer typed table's constructors and its column accessors. The
' parameterless constructor names the table and runs InitClass between BeginInit and EndInit. The
' table-copying constructor takes the name, prefix and capacity from an existing table, and takes
' case sensitivity, locale and namespace only where that table differs from its dataset.
Partial Friend NotInheritable Class clsDbxLicenseServer

    Partial Friend Class clsDtxLicenseServer

        Public Event xLicenseServerRowChanging As xLicenseServerRowChangeEventHandler

        Public Sub New()
            MyBase.New()
            Me.TableName = "xLicenseServer"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table settings only; it adds no columns or rows.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' table.DataSet must be set, since each of these comparisons throws
            ' NullReferenceException when it is Nothing.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their string names.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property LicenseServerKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLicenseServerKey
            End Get
        End Property

        Public ReadOnly Property LicenseServerValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLicenseServerValue
            End Get
        End Property

        Public ReadOnly Property LicenseServerDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLicenseServerDate
            End Get
        End Property

    End Class

End Class
