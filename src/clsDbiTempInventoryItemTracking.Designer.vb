Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

    Partial Friend Class clsDriTempInventoryItemTracking
        Inherits Global.System.Data.DataRow

        Private m_dtiTempInventoryItemTracking As clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking

        Public Property TempInventoryItemTrackingSelected() As Boolean
            Get
                Return CType(Me(Me.m_dtiTempInventoryItemTracking.TempInventoryItemTrackingSelectedColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiTempInventoryItemTracking.TempInventoryItemTrackingSelectedColumn) = value
            End Set
        End Property

    End Class

    Friend Class clsDtiTempInventoryItemTrackingRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
