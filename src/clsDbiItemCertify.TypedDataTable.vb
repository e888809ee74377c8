' Holds the table and column names for iItemCertify as constants, together with a nested typed
' DataTable whose column properties hand back stored DataColumn objects so that rows can be
' indexed by column object rather than by name. The table can be built fresh, with its columns set
' up inside a BeginInit/EndInit pair, or from an existing DataTable, in which case only the name
' and table-level settings are taken over. Two row-change events are declared for subscribers.
Partial Friend NotInheritable Class clsDbiItemCertify

    ' Table and column names used to build the SQL text of the reads.
    Friend Const TableName As String = "iItemCertify"
    Friend Const Field_ItemCertifyID As String = "ItemCertifyID"
    Friend Const Field_ItemCertifyDate As String = "ItemCertifyDate"
    Friend Const Field_ItemCertifyNote As String = "ItemCertifyNote"
    Friend Const Field_ContactID As String = "ContactID"
    Friend Const Field_ItemNo As String = "ItemNo"
    Friend Const Field_ItemCertifySerial As String = "ItemCertifySerial"
    Friend Const Field_ItemCertifyStatus As String = "ItemCertifyStatus"

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiItemCertify

        Public Sub New()
            MyBase.New()
            ' This literal equals the outer TableName constant; changing one without the other
            ' would give the typed table a different name from the one the SQL text uses.
            Me.TableName = "iItemCertify"
            ' BeginInit and EndInit bracket the column setup so that it runs while the table is
            ' marked as initializing, and EndInit closes that state.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The source table must belong to a DataSet, because table.DataSet is dereferenced below
        ''' and a table with no DataSet raises NullReferenceException. Only the name and settings
        ''' are taken; no columns or rows come across.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name, so two distinct CultureInfo objects for the
            ' same culture count as equal and nothing is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied without any comparison to the DataSet.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Returns the stored column object itself, so a row lookup by it avoids a name search and
        ''' keeps working if the column's name changes.
        ''' </summary>
        Public ReadOnly Property ItemCertifyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCertifyID
            End Get
        End Property

        Public ReadOnly Property ItemCertifyDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCertifyDate
            End Get
        End Property

        Public ReadOnly Property ItemCertifyNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCertifyNote
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property ItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemNo
            End Get
        End Property

        Public ReadOnly Property ItemCertifySerialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCertifySerial
            End Get
        End Property

        Public ReadOnly Property ItemCertifyStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCertifyStatus
            End Get
        End Property

        Public Event iItemCertifyRowChanging As iItemCertifyRowChangeEventHandler
        Public Event iItemCertifyRowChanged As iItemCertifyRowChangeEventHandler

    End Class

End Class
