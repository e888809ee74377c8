' Declares a typed table for iAttachment with three columns: a Guid key that rejects DBNull, a
' Guid task reference and a file location string. The parameterless constructor builds the columns
' through InitClass. The constructor that takes an existing DataTable copies only its name and
' settings, leaving InitVars to bind the column fields to columns of matching names. Rows are
' produced as clsDriAttachment, the type argument of TypedTableBase, so enumerating the table
' yields that row class.
Partial Friend NotInheritable Class clsDbiAttachment

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiAttachment
        Inherits Global.System.Data.TypedTableBase(Of clsDriAttachment)

        Private m_dcAttachmentID As Global.System.Data.DataColumn
        Private m_dciTaskID As Global.System.Data.DataColumn
        ''' <summary>
        ''' FileLocation is held as plain text, and the column sets no limit on its length.
        ''' </summary>
        Private m_dcFileLocation As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iAttachment"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The given table must belong to a DataSet, because its CaseSensitive, Locale and
        ''' Namespace values are compared with the DataSet's; no columns are built here.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by name through ToString, so two equal cultures held as
            ' different objects are not copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property AttachmentIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAttachmentID
            End Get
        End Property

        Public ReadOnly Property iTaskIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciTaskID
            End Get
        End Property

        Public ReadOnly Property FileLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFileLocation
            End Get
        End Property

        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcAttachmentID = MyBase.Columns("AttachmentID")
            Me.m_dciTaskID = MyBase.Columns("iTaskID")
            Me.m_dcFileLocation = MyBase.Columns("FileLocation")
        End Sub

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcAttachmentID = New Global.System.Data.DataColumn("AttachmentID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcAttachmentID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcAttachmentID)
            ' iTaskID is a Guid column that accepts DBNull, so a row may have no task.
            Me.m_dciTaskID = New Global.System.Data.DataColumn("iTaskID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dciTaskID)
            Me.m_dcFileLocation = New Global.System.Data.DataColumn("FileLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFileLocation)
        End Sub

        ''' <summary>
        ''' Returning clsDriAttachment here lets every row of this table be cast to that class.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriAttachment(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriAttachment)
        End Function

    End Class

End Class
