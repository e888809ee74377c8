' A typed data row exposes one date column through a property typed as Date, and a companion
' event-args class pairs such a row with the DataRowAction applied to it, so row-change handlers
' receive the typed row rather than a plain DataRow.
Partial Friend NotInheritable Class clsDbiStockTakeLevel
    Partial Friend Class clsDriStockTakeLevel
        Inherits Global.System.Data.DataRow

        Private m_dtiStockTakeLevel As clsDtiStockTakeLevel


        Public Property StockTakeLevelDateStamp() As Date
            Get
                ' The column object comes from the owning typed table; a DBNull cell cannot be
                ' converted by CType to Date, so reading an empty cell throws rather than
                ' returning a default date.
                Return CType(Me(Me.m_dtiStockTakeLevel.StockTakeLevelDateStampColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiStockTakeLevel.StockTakeLevelDateStampColumn) = value
            End Set
        End Property

    End Class

    Friend Class clsDtiStockTakeLevelRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriStockTakeLevel
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriStockTakeLevel, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriStockTakeLevel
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
