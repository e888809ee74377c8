' Constructs the typed GPS points table and exposes its columns and three row events. The default
' constructor names the table iGPSPoints and runs InitClass between BeginInit and EndInit. The
' second constructor builds a table with the name and table-level settings of an existing one.
' Seven Column properties return the column fields for row code to index by.
Partial Friend NotInheritable Class clsDbiGPSPoints

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiGPSPoints

        Public Sub New()
            MyBase.New()
            Me.TableName = "iGPSPoints"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only the name and table-level settings of table, with no columns or rows. The
        ''' table must belong to a DataSet, because its DataSet property is read in each comparison.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name. For example, en-US against en-US leaves Locale
            ' unset, while en-GB against en-US copies en-GB.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied whatever the DataSet holds.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property GPSPointsIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGPSPointsID
            End Get
        End Property

        Public ReadOnly Property GPSPointsDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGPSPointsDate
            End Get
        End Property

        Public ReadOnly Property GPSPointsLatitudeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGPSPointsLatitude
            End Get
        End Property

        Public ReadOnly Property GPSPointsLongitudeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGPSPointsLongitude
            End Get
        End Property

        Public ReadOnly Property TaskIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property GPSPointsSerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGPSPointsSerialNumber
            End Get
        End Property

        ''' <summary>
        ''' All three events share one handler type, so one method can handle changing, changed and
        ''' deleting.
        ''' </summary>
        Public Event iGPSPointsRowChanging As iGPSPointsRowChangeEventHandler
        Public Event iGPSPointsRowChanged As iGPSPointsRowChangeEventHandler
        Public Event iGPSPointsRowDeleting As iGPSPointsRowChangeEventHandler

    End Class

End Class
