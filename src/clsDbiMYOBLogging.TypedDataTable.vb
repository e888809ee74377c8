' Gives the iMYOBLogging typed table its constructors, its nine column accessors, Clone and the
' rebinding of its column fields. A new table runs InitClass between BeginInit and EndInit. Clone
' builds the copy through CreateInstance and then has InitVars point its fields at the copy's own
' columns, found by name. The other constructor takes the table-level settings of an existing
' table. GetDataSet in this document selects eight of these columns into an untyped DataSet and
' does not fill this typed table.
Partial Friend NotInheritable Class clsDbiMYOBLogging

    Partial Friend Class clsDtiMYOBLogging

        Public Sub New()
            MyBase.New()
            Me.TableName = "iMYOBLogging"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' table must belong to a DataSet, since its DataSet's settings are read. CaseSensitive,
        ''' Locale and Namespace are copied only where they differ from that DataSet's values, and
        ''' Locale is compared by culture name. Columns and rows are not copied.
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
        ''' The key column's name starts with i, unlike the other eight, and InitVars looks it up
        ''' under that exact name.
        ''' </summary>
        Public ReadOnly Property iMYOBLoggingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciMYOBLoggingID
            End Get
        End Property

        Public ReadOnly Property MYOBLoggingDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingDate
            End Get
        End Property

        Public ReadOnly Property MYOBLoggingTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingType
            End Get
        End Property

        Public ReadOnly Property MYOBLoggingCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingCode
            End Get
        End Property

        Public ReadOnly Property MYOBLoggingDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingDescription
            End Get
        End Property

        Public ReadOnly Property MYOBLoggingAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingAmount
            End Get
        End Property

        Public ReadOnly Property MYOBLoggingUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingUser
            End Get
        End Property

        Public ReadOnly Property MYOBLoggingErrorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingError
            End Get
        End Property

        ''' <summary>
        ''' This column is not among the columns GetDataSet selects, so it stays absent from the
        ''' results of that query.
        ''' </summary>
        Public ReadOnly Property MYOBLoggingReceivedItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMYOBLoggingReceivedItemID
            End Get
        End Property

        ''' <summary>
        ''' InitVars is needed after the base Clone so that the copy's fields refer to its own
        ''' columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiMYOBLogging = CType(MyBase.Clone, clsDtiMYOBLogging)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base class create a clsDtiLogging-typed instance rather than a plain DataTable
        ''' when it clones.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiMYOBLogging
        End Function

        ''' <summary>
        ''' Looks up all nine columns by name, so a renamed or absent column leaves its field, and
        ''' the property that returns it, Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dciMYOBLoggingID = MyBase.Columns("iMYOBLoggingID")
            Me.m_dcMYOBLoggingDate = MyBase.Columns("MYOBLoggingDate")
            Me.m_dcMYOBLoggingType = MyBase.Columns("MYOBLoggingType")
            Me.m_dcMYOBLoggingCode = MyBase.Columns("MYOBLoggingCode")
            Me.m_dcMYOBLoggingDescription = MyBase.Columns("MYOBLoggingDescription")
            Me.m_dcMYOBLoggingAmount = MyBase.Columns("MYOBLoggingAmount")
            Me.m_dcMYOBLoggingUser = MyBase.Columns("MYOBLoggingUser")
            Me.m_dcMYOBLoggingError = MyBase.Columns("MYOBLoggingError")
            Me.m_dcMYOBLoggingReceivedItemID = MyBase.Columns("MYOBLoggingReceivedItemID")
        End Sub

    End Class

End Class
