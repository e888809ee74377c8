' Defines a typed table for iLabelName with four columns and the typed row its records are made
' of. A new table builds its columns in InitClass and keeps them in fields. After Clone, InitVars
' points those fields again at the columns found by name. The table's row factory makes every row
' a clsDriLabelName. Each row keeps a reference to its table and reads and writes its values
' through the table's column properties. Only LabelNameID is required; the three string columns
' accept DBNull, and reading one that holds DBNull raises StrongTypingException.
Partial Friend NotInheritable Class clsDbiLabelName

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiLabelName
        Inherits Global.System.Data.TypedTableBase(Of clsDriLabelName)

        ''' <summary>
        ''' Column references that the properties below return; InitClass fills them for a new table
        ''' and InitVars fills them for a clone, so they are Nothing until one of the two has run.
        ''' </summary>
        Private m_dcLabelNameID As Global.System.Data.DataColumn
        Private m_dcLabelNameForm As Global.System.Data.DataColumn
        Private m_dcLabelNameText As Global.System.Data.DataColumn
        Private m_dcLabelNameValue As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iLabelName"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies the table-level settings of another table but not its columns or rows. table must
        ''' belong to a DataSet, because its DataSet's CaseSensitive, Locale and Namespace are read.
        ''' Each of the three is copied only when it differs from that DataSet's value, so a
        ''' matching setting is left at this table's own default.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture names through ToString, not as objects.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property LabelNameIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLabelNameID
            End Get
        End Property

        Public ReadOnly Property LabelNameFormColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLabelNameForm
            End Get
        End Property

        Public ReadOnly Property LabelNameTextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLabelNameText
            End Get
        End Property

        Public ReadOnly Property LabelNameValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLabelNameValue
            End Get
        End Property

        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and copies the schema, and
        ''' InitVars then binds the copy's fields to the columns in its own Columns collection,
        ''' found by name.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiLabelName = CType(MyBase.Clone, clsDtiLabelName)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base DataTable calls this when it needs a fresh table of the same type, as Clone
        ''' does, so copies stay clsDtiLabelName rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiLabelName
        End Function

        ''' <summary>
        ''' Looks each column up by name; a name not in Columns leaves its field Nothing. This is
        ''' Friend so that code outside the table can rebind it after schema changes.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcLabelNameID = MyBase.Columns("LabelNameID")
            Me.m_dcLabelNameForm = MyBase.Columns("LabelNameForm")
            Me.m_dcLabelNameText = MyBase.Columns("LabelNameText")
            Me.m_dcLabelNameValue = MyBase.Columns("LabelNameValue")
        End Sub

        ''' <summary>
        ''' The order of the Add calls sets the column ordinals: LabelNameID is 0 and LabelNameValue
        ''' is 3. Only LabelNameID sets AllowDBNull False, so its getter is the only one with no
        ''' DBNull handling.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcLabelNameID = New Global.System.Data.DataColumn("LabelNameID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLabelNameID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLabelNameID)

            Me.m_dcLabelNameForm = New Global.System.Data.DataColumn("LabelNameForm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLabelNameForm)

            Me.m_dcLabelNameText = New Global.System.Data.DataColumn("LabelNameText", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLabelNameText)

            Me.m_dcLabelNameValue = New Global.System.Data.DataColumn("LabelNameValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLabelNameValue)
        End Sub

        ''' <summary>
        ''' Makes NewRow and loaded data produce clsDriLabelName rows; GetRowType below reports the
        ''' same type to the base table.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriLabelName(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriLabelName)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriLabelName
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed table cached once by the constructor, so each property reaches its column without
        ''' casting Table again.
        ''' </summary>
        Private m_dtiLabelName As clsDtiLabelName

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiLabelName = CType(Me.Table, clsDtiLabelName)
        End Sub

        Public Property LabelNameID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiLabelName.LabelNameIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiLabelName.LabelNameIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull in the column makes the String cast throw InvalidCastException. This is
        ''' rethrown as StrongTypingException naming the column, with the cast error kept as its
        ''' inner exception.
        ''' </summary>
        Public Property LabelNameForm() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiLabelName.LabelNameFormColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LabelNameForm' in table 'iLabelName' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiLabelName.LabelNameFormColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same DBNull rule as LabelNameForm.
        ''' </summary>
        Public Property LabelNameText() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiLabelName.LabelNameTextColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LabelNameText' in table 'iLabelName' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiLabelName.LabelNameTextColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same DBNull rule as LabelNameForm.
        ''' </summary>
        Public Property LabelNameValue() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiLabelName.LabelNameValueColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LabelNameValue' in table 'iLabelName' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiLabelName.LabelNameValueColumn) = value
            End Set
        End Property

    End Class

End Class
