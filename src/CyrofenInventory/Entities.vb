Namespace CyrofenInventory

    ' The entities of clsDatabaseFunctions: for each table or view, its DataSet and adapter (the
    ' filter columns Fill takes and the keys Update finds a row by), and for the tables whose rows
    ' the callers add or change, the typed table and row with the columns they use.

#Region " xConfigurations "
    Public Class xConfigurationsDataSet
        Inherits DeklaritDataSet
        Public ReadOnly xConfigurations As xConfigurationsDataTable = AddTable(New xConfigurationsDataTable)
    End Class
    Public Class xConfigurationsDataTable
        Inherits DeklaritDataTable(Of xConfigurationsRow)
        Public Sub New()
            MyBase.New("xConfigurations")
        End Sub
        Public Function AddxConfigurationsRow(ByVal ParamArray values() As Object) As xConfigurationsRow
            Return AddRowOf(values)
        End Function
    End Class
    Public Class xConfigurationsRow
        Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property ConfigurationValue() As String
            Get
                Return CStr(Me("ConfigurationValue"))
            End Get
            Set(ByVal value As String)
                Me("ConfigurationValue") = value
            End Set
        End Property
        Public Property ConfigurationPC() As String
            Get
                Return CStr(Me("ConfigurationPC"))
            End Get
            Set(ByVal value As String)
                Me("ConfigurationPC") = value
            End Set
        End Property
    End Class
    Public Class xConfigurationsDataAdapter
        Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xConfigurations", "ConfigurationKey = @p0", "ConfigurationKey")
        End Sub
    End Class
#End Region

End Namespace
