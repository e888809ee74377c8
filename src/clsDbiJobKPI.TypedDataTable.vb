' Part of the typed table for job KPI records, named "iJobKPI" by default. The parameterless
' constructor builds the schema through InitClass between BeginInit and EndInit. The second
' constructor copies name and settings from another table, which must belong to a DataSet. Each
' Column property returns a DataColumn field, and Clone and InitVars keep those fields pointing at
' the columns of the table actually in use.
Partial Friend NotInheritable Class clsDbiJobKPI

    Partial Friend Class clsDtiJobKPI

        Public Sub New()
            MyBase.New()
            Me.TableName = "iJobKPI"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings. table.DataSet is dereferenced without a check, so a
        ''' source outside any DataSet throws NullReferenceException.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Settings that match the source's DataSet are left unset, so this table inherits them
            ' from its own DataSet later. For example, a source with CaseSensitive True in a
            ' DataSet with False passes True on, while True in a True DataSet copies nothing.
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
        ''' Returns Nothing until InitClass or InitVars has bound the field.
        ''' </summary>
        Public ReadOnly Property JobKPIIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPIID
            End Get
        End Property

        Public ReadOnly Property JobKPIDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPIDate
            End Get
        End Property

        Public ReadOnly Property JobKPIOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPIOrder
            End Get
        End Property

        Public ReadOnly Property JobKPIDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPIDescription
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property JobKPIDurationPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPIDurationPercentage
            End Get
        End Property

        Public ReadOnly Property JobKPICompletePercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPICompletePercentage
            End Get
        End Property

        Public ReadOnly Property JobKPIStartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPIStartDate
            End Get
        End Property

        Public ReadOnly Property JobKPILastCheckDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPILastCheckDate
            End Get
        End Property

        Public ReadOnly Property JobKPIIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobKPIIsActive
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' Base Clone makes the copy through CreateInstance, so the cast to clsDtiJobKPI holds.
            ' InitVars then binds the eleven column fields to the clone's own columns.
            Dim cln As clsDtiJobKPI = CType(MyBase.Clone, clsDtiJobKPI)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiJobKPI
        End Function

        Friend Sub InitVars()
            ' Each field is looked up by column name, so renaming a column must be matched here.
            ' An absent name yields Nothing, and that Column property then returns Nothing.
            Me.m_dcJobKPIID = MyBase.Columns("JobKPIID")
            Me.m_dcJobKPIDate = MyBase.Columns("JobKPIDate")
            Me.m_dcJobKPIOrder = MyBase.Columns("JobKPIOrder")
            Me.m_dcJobKPIDescription = MyBase.Columns("JobKPIDescription")
            Me.m_dcContactID = MyBase.Columns("ContactID")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcJobKPIDurationPercentage = MyBase.Columns("JobKPIDurationPercentage")
            Me.m_dcJobKPICompletePercentage = MyBase.Columns("JobKPICompletePercentage")
            Me.m_dcJobKPIStartDate = MyBase.Columns("JobKPIStartDate")
            Me.m_dcJobKPILastCheckDate = MyBase.Columns("JobKPILastCheckDate")
            Me.m_dcJobKPIIsActive = MyBase.Columns("JobKPIIsActive")
        End Sub

    End Class

End Class
