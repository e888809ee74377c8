' Wraps a data row with typed access to three columns: a decimal PrivilegeID and the two flags
' PriviledgeAdminEnable and PriviledgeAdminVisible. Each getter casts the stored value and
' rethrows an InvalidCastException (the result of casting DBNull) as a StrongTypingException, so
' callers should check the matching Is...Null function before reading. The Set...Null methods
' write DBNull, after which that Is...Null returns True and the getter throws. A separate
' event-args class pairs one such row with the DataRowAction applied to it.
Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

    Partial Friend Class clsDrxPriviledgeAdmin
        Inherits DataRow

        ''' <summary>
        ''' Every property and null helper looks up its column through this table reference, so it
        ''' must point to the owning table before any member is used.
        ''' </summary>
        Private m_dtxPriviledgeAdmin As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin

#Region "PrivilegeID Method region"
        Public Property PrivilegeID() As Decimal
            Get
                Try
                    ' A DBNull value makes CDec throw InvalidCastException, which the Catch below
                    ' turns into a typed error.
                    Return CDec(Me(Me.m_dtxPriviledgeAdmin.PrivilegeIDColumn))
                Catch e As InvalidCastException
                    ' The message names the table as 'dtDataTable' whatever the owning table is
                    ' actually called.
                    Throw New StrongTypingException("The value for column 'PrivilegeID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtxPriviledgeAdmin.PrivilegeIDColumn) = value
            End Set
        End Property

        Public Function IsPrivilegeIDNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriviledgeAdmin.PrivilegeIDColumn)
        End Function

        Public Sub SetPrivilegeIDNull()
            ' Convert.DBNull is DBNull.Value, so IsPrivilegeIDNull returns True afterwards and the
            ' PrivilegeID getter throws until a value is set.
            Me(Me.m_dtxPriviledgeAdmin.PrivilegeIDColumn) = System.Convert.DBNull
        End Sub
#End Region

#Region "PriviledgeAdminEnable Method Region"
        Public Property PriviledgeAdminEnable() As Boolean
            Get
                Try
                    ' This uses the same DBNull-to-StrongTypingException pattern as PrivilegeID,
                    ' applied to a Boolean cast.
                    Return CBool(Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminEnableColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PriviledgeAdminEnable' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminEnableColumn) = value
            End Set
        End Property

        Public Function IsPriviledgeAdminEnableNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriviledgeAdmin.PriviledgeAdminEnableColumn)
        End Function

        Public Sub SetPriviledgeAdminEnableNull()
            Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminEnableColumn) = System.Convert.DBNull
        End Sub
#End Region

#Region "PriviledgeAdminVisible Method Region"
        Public Property PriviledgeAdminVisible() As Boolean
            Get
                Try
                    Return CBool(Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminVisibleColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PriviledgeAdminVisible' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminVisibleColumn) = value
            End Set
        End Property

        Public Function IsPriviledgeAdminVisibleNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriviledgeAdmin.PriviledgeAdminVisibleColumn)
        End Function

        Public Sub SetPriviledgeAdminVisibleNull()
            Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminVisibleColumn) = System.Convert.DBNull
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Carries the changed typed row and the DataRowAction (for example Add, Change or Delete) to
    ''' row-change event handlers.
    ''' </summary>
    Friend Class clsDtxPriviledgeAdminRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Both values are fixed here, because Row and Action expose them read-only and nothing
        ''' else assigns them.
        ''' </summary>
        Public Sub New(ByVal row As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDbxPriviledgeAdmin.clsDrxPriviledgeAdmin
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

End Class
