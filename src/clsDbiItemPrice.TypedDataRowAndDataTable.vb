' Gives typed access to a price record. A nested DataRow subclass exposes the average cost, a base
' sale price, five level prices and an effectiveness flag as typed properties. An EventArgs class
' pairs such a row with the DataRowAction that changed it. Each property reads and writes the row
' through a column object taken from m_dtiItemPrice, so that reference must be set before any
' property is used.
Option Explicit On

Partial Friend NotInheritable Class clsDbiItemPrice
    Partial Friend Class clsDriItemPrice
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Supplies the column objects that key every property below; if it is Nothing, any
        ''' property access throws NullReferenceException.
        ''' </summary>
        Private m_dtiItemPrice As clsDtiItemPrice


        Public Property ItemAverageCost() As Decimal

            Get
                ' CType unboxes the stored value, so a DBNull cell throws InvalidCastException
                ' instead of returning zero; every getter here behaves this way.
                Return CType(Me(Me.m_dtiItemPrice.ItemAverageCostColumn), Decimal)
            End Get

            Set(value As Decimal)
                ' Writing through the column indexer lets DataRow convert the value to the
                ' column's type and record the edit in its change tracking.
                Me(Me.m_dtiItemPrice.ItemAverageCostColumn) = value
            End Set

        End Property


        Public Property ItemSalePrice() As Decimal

            Get
                Return CType(Me(Me.m_dtiItemPrice.ItemSalePriceColumn), Decimal)
            End Get

            Set(value As Decimal)
                Me(Me.m_dtiItemPrice.ItemSalePriceColumn) = value
            End Set

        End Property


        Public Property ItemSalePriceLevel1() As Decimal

            Get
                ' The five level prices all follow one pattern, and each is bound to its own
                ' column on the table.
                Return CType(Me(Me.m_dtiItemPrice.ItemSalePriceLevel1Column), Decimal)
            End Get

            Set(value As Decimal)
                Me(Me.m_dtiItemPrice.ItemSalePriceLevel1Column) = value
            End Set

        End Property


        Public Property ItemSalePriceLevel2() As Decimal

            Get
                Return CType(Me(Me.m_dtiItemPrice.ItemSalePriceLevel2Column), Decimal)
            End Get

            Set(value As Decimal)
                Me(Me.m_dtiItemPrice.ItemSalePriceLevel2Column) = value
            End Set

        End Property


        Public Property ItemSalePriceLevel3() As Decimal

            Get
                Return CType(Me(Me.m_dtiItemPrice.ItemSalePriceLevel3Column), Decimal)
            End Get

            Set(value As Decimal)
                Me(Me.m_dtiItemPrice.ItemSalePriceLevel3Column) = value
            End Set

        End Property


        Public Property ItemSalePriceLevel4() As Decimal

            Get
                Return CType(Me(Me.m_dtiItemPrice.ItemSalePriceLevel4Column), Decimal)
            End Get

            Set(value As Decimal)
                Me(Me.m_dtiItemPrice.ItemSalePriceLevel4Column) = value
            End Set

        End Property


        Public Property ItemSalePriceLevel5() As Decimal

            Get
                Return CType(Me(Me.m_dtiItemPrice.ItemSalePriceLevel5Column), Decimal)
            End Get

            Set(value As Decimal)
                Me(Me.m_dtiItemPrice.ItemSalePriceLevel5Column) = value
            End Set

        End Property


        Public Property ItemPriceEffective() As Boolean

            Get
                ' An empty flag cell throws on read instead of giving False.
                Return CType(Me(Me.m_dtiItemPrice.ItemPriceEffectiveColumn), Boolean)
            End Get

            Set(value As Boolean)
                Me(Me.m_dtiItemPrice.ItemPriceEffectiveColumn) = value
            End Set

        End Property

    End Class

    Friend Class clsDtiItemPriceRowChangeEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Only the constructor assigns these fields, so handlers see the row and action exactly as
        ''' they were passed in.
        ''' </summary>
        Private eventRow As clsDriItemPrice
        Private eventAction As System.Data.DataRowAction


        ''' <summary>
        ''' A Nothing row is stored as given, with no check.
        ''' </summary>
        Public Sub New(ByVal row As clsDriItemPrice, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub


        Public ReadOnly Property Row() As clsDriItemPrice
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class
