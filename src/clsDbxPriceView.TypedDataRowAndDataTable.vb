' Exposes three nullable Boolean columns (PriceViewSale3 to PriceViewSale5) of the typed
' price-view table as typed row properties, and defines the event data for row changes on that
' table. Each column follows the same pattern: a property that casts the stored cell to Boolean, a
' check for a database null, and a method that writes one. Every accessor indexes the row through
' the column objects held by m_dtxPriceView, so that table reference must be set before any
' accessor runs. The event-args class pairs a row with the DataRowAction and is the argument type
' of the row-change delegate declared on the dataset.
Partial Friend NotInheritable Class clsDbxPriceView

    Partial Friend Class clsDrxPriceView
        Inherits DataRow

        ''' <summary>
        ''' Owning typed table; its column properties are the keys for every cell read and write
        ''' below, so a Nothing value here fails each accessor with a NullReferenceException.
        ''' </summary>
        Private m_dtxPriceView As clsDbxPriceView.clsDtxPriceView

        Public Property PriceViewSale3() As Boolean
            Get
                Try
                    ' A DBNull cell cannot be cast to Boolean and raises InvalidCastException,
                    ' which is rethrown as StrongTypingException; call IsPriceViewSale3Null first
                    ' to test without catching.
                    Return CType(Me(Me.m_dtxPriceView.PriceViewSale3Column), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PriceViewSale3' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewSale3Column) = Value
            End Set
        End Property

        Public Function IsPriceViewSale3Null() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewSale3Column)
        End Function

        Public Sub SetPriceViewSale3Null()
            ' Writing Convert.DBNull is what makes IsPriceViewSale3Null return True afterwards.
            Me(Me.m_dtxPriceView.PriceViewSale3Column) = System.Convert.DBNull
        End Sub

        Public Property PriceViewSale4() As Boolean
            Get
                Try
                    ' Same cast-or-throw rule as PriceViewSale3: a null cell surfaces as
                    ' StrongTypingException, not as False.
                    Return CType(Me(Me.m_dtxPriceView.PriceViewSale4Column), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PriceViewSale4' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewSale4Column) = Value
            End Set
        End Property

        Public Function IsPriceViewSale4Null() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewSale4Column)
        End Function

        Public Sub SetPriceViewSale4Null()
            Me(Me.m_dtxPriceView.PriceViewSale4Column) = System.Convert.DBNull
        End Sub

        Public Property PriceViewSale5() As Boolean
            Get
                Try
                    ' Same cast-or-throw rule; guard with IsPriceViewSale5Null when the column may
                    ' be empty.
                    Return CType(Me(Me.m_dtxPriceView.PriceViewSale5Column), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PriceViewSale5' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewSale5Column) = Value
            End Set
        End Property

        Public Function IsPriceViewSale5Null() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewSale5Column)
        End Function

        Public Sub SetPriceViewSale5Null()
            Me(Me.m_dtxPriceView.PriceViewSale5Column) = System.Convert.DBNull
        End Sub

    End Class

    Friend Class clsDtxPriceViewRowChangeEventArgs
        Inherits System.EventArgs

        Private eventRow As clsDrxPriceView
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Row and action are fixed at construction; the class has no setters, so handlers see the
        ''' values exactly as raised.
        ''' </summary>
        Public Sub New(ByVal row As clsDrxPriceView, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxPriceView
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
