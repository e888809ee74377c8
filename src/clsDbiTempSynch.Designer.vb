Option Strict Off
Option Explicit On



Partial Friend NotInheritable Class clsDbiTempSynch

    Partial Friend Class clsDriTempSynch
        Inherits DataRow

        Private m_dtiTempSynch As clsDtiTempSynch

        Public Property TaskItemID() As Guid
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.TaskItemIDColumn), Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TaskItemID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Guid)
                Me(Me.m_dtiTempSynch.TaskItemIDColumn) = value
            End Set
        End Property

        Public Function IsTaskItemIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.TaskItemIDColumn)
        End Function

        Public Sub SetTaskItemIDNull()
            Me(Me.m_dtiTempSynch.TaskItemIDColumn) = System.Convert.DBNull
        End Sub

        Public Property InventoryRemoveID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.InventoryRemoveIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryRemoveID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTempSynch.InventoryRemoveIDColumn) = value
            End Set
        End Property

        Public Function IsInventoryRemoveIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.InventoryRemoveIDColumn)
        End Function

        Public Sub SetInventoryRemoveIDNull()
            Me(Me.m_dtiTempSynch.InventoryRemoveIDColumn) = System.Convert.DBNull
        End Sub

        Public Property JobID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.JobIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'JobID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTempSynch.JobIDColumn) = value
            End Set
        End Property

        Public Function IsJobIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.JobIDColumn)
        End Function

        Public Sub SetJobIDNull()
            Me(Me.m_dtiTempSynch.JobIDColumn) = System.Convert.DBNull
        End Sub

        Public Property InventoryRemoveQuantity() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.InventoryRemoveQuantityColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryRemoveQuantity' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Integer)
                Me(Me.m_dtiTempSynch.InventoryRemoveQuantityColumn) = value
            End Set
        End Property

        Public Function IsInventoryRemoveQuantityNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.InventoryRemoveQuantityColumn)
        End Function

        Public Sub SetInventoryRemoveQuantityNull()
            Me(Me.m_dtiTempSynch.InventoryRemoveQuantityColumn) = System.Convert.DBNull
        End Sub

        Public Property InventoryRemoveJobNo() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.InventoryRemoveJobNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryRemoveJobNo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiTempSynch.InventoryRemoveJobNoColumn) = value
            End Set
        End Property

        Public Function IsInventoryRemoveJobNoNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.InventoryRemoveJobNoColumn)
        End Function

        Public Sub SetInventoryRemoveJobNoNull()
            Me(Me.m_dtiTempSynch.InventoryRemoveJobNoColumn) = System.Convert.DBNull
        End Sub

        Public Property SerialNumber() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.SerialNumberColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SerialNumber' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiTempSynch.SerialNumberColumn) = value
            End Set
        End Property

        Public Function IsSerialNumberNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.SerialNumberColumn)
        End Function

        Public Sub SetSerialNumberNull()
            Me(Me.m_dtiTempSynch.SerialNumberColumn) = System.Convert.DBNull
        End Sub

        Public Property ItemID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.ItemIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTempSynch.ItemIDColumn) = value
            End Set
        End Property

        Public Function IsItemIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.ItemIDColumn)
        End Function

        Public Sub SetItemIDNull()
            Me(Me.m_dtiTempSynch.ItemIDColumn) = System.Convert.DBNull
        End Sub

        Public Property InventoryID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.InventoryIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTempSynch.InventoryIDColumn) = value
            End Set
        End Property

        Public Function IsInventoryIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.InventoryIDColumn)
        End Function

        Public Sub SetInventoryIDNull()
            Me(Me.m_dtiTempSynch.InventoryIDColumn) = System.Convert.DBNull
        End Sub

        Public Property TempSynchMachine() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiTempSynch.TempSynchMachineColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TempSynchMachine' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiTempSynch.TempSynchMachineColumn) = value
            End Set
        End Property

        Public Function IsTempSynchMachineNull() As Boolean
            Return Me.IsNull(Me.m_dtiTempSynch.TempSynchMachineColumn)
        End Function

        Public Sub SetTempSynchMachineNull()
            Me(Me.m_dtiTempSynch.TempSynchMachineColumn) = System.Convert.DBNull
        End Sub
    End Class

    Friend Class clsDtiTempSynchRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDriTempSynch

        Private eventAction As DataRowAction

        Public Sub New(row As clsDriTempSynch, action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriTempSynch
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
