' Typed in-memory table named iRecertificationStatus holding a status ID, the status value, its
' sort order and an active flag. New tables get their columns from InitClass, run between
' BeginInit and EndInit. Deserialized tables and clones get their schema from the base class and
' then have the four cached DataColumn fields rebound by name in InitVars. The copy constructor
' transfers table-level settings only and leaves the fields unset. The properties hand out those
' cached fields, the row count and rows cast to clsDriRecertificationStatus.
Partial Friend NotInheritable Class clsDbiRecertificationStatus

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiRecertificationStatus

        ''' <summary>
        ''' The name is assigned first so InitClass adds its columns to a table already named
        ''' iRecertificationStatus; BeginInit and EndInit enclose the column setup.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iRecertificationStatus"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' table.DataSet must be set, since every comparison reads it. A setting is taken over only
        ''' when the source table overrides its DataSet's value, so inherited CaseSensitive, Locale
        ''' and Namespace remain inherited.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Cultures are compared by name, so equal names count as the same locale even when the
            ' CultureInfo objects differ.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' These two are always copied; columns and rows never are.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Schema and rows come from the serialized data in the base constructor; InitClass is
        ''' skipped here, so InitVars must bind the fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property RecertificationStatusIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationStatusID
            End Get
        End Property

        Public ReadOnly Property RecertificationStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationStatus
            End Get
        End Property

        Public ReadOnly Property RecertificationStatusOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationStatusOrder
            End Get
        End Property

        Public ReadOnly Property RecertificationStatusIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationStatusIsActive
            End Get
        End Property

        ''' <summary>
        ''' Equals Rows.Count, which still includes rows marked Deleted until changes are accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Direct cast of Rows(index) to the typed row; an out-of-range index throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriRecertificationStatus
            Get
                Return CType(Me.Rows(index), clsDriRecertificationStatus)
            End Get
        End Property

        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and copies the schema; InitVars is
        ''' needed so the copy's fields refer to its own columns rather than staying unset.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiRecertificationStatus = CType(MyBase.Clone, clsDtiRecertificationStatus)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base class create tables of this exact type, which keeps clones typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiRecertificationStatus
        End Function

        ''' <summary>
        ''' Lookup is by column name; a missing name leaves that field, and its Column property,
        ''' Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRecertificationStatusID = MyBase.Columns("RecertificationStatusID")
            Me.m_dcRecertificationStatus = MyBase.Columns("RecertificationStatus")
            Me.m_dcRecertificationStatusOrder = MyBase.Columns("RecertificationStatusOrder")
            Me.m_dcRecertificationStatusIsActive = MyBase.Columns("RecertificationStatusIsActive")
        End Sub

    End Class

End Class
