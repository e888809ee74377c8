' Stand-in for Primeworks.DesktopSqlCe as mdlPrimeworksInterface uses it: the SQL CE database on the Windows CE
' handheld, reached from the desktop. A device: no handheld is ever connected here, so opening a connection and
' everything that reads or writes the device fails with SqlCeException. The licence object is kept as given; it is not
' checked, since nothing gets that far.

Namespace Primeworks.DesktopSqlCe

    Public Class SqlCeException
        Inherits Exception

        Public Sub New()
            MyBase.New("No Windows CE device is connected.")
        End Sub
    End Class

    Public Class License
        Public Sub New(ByVal licensee As String, ByVal key As String)
        End Sub
    End Class

    Public Class SqlCeConnection
        Implements IDisposable

        Public Property License As License
        Public ReadOnly Property SqlCeDatabase As New SqlCeDatabase

        Public Sub New(ByVal connectionString As String)
        End Sub

        Public Sub Open()
            Throw New SqlCeException
        End Sub

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDatabase
        Public Sub LoadSchema()
            Throw New SqlCeException
        End Sub

        Public Sub Open()
            Throw New SqlCeException
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class SqlCeCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As SqlCeConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Throw New SqlCeException
        End Function

        Public Function ExecuteScalar() As Object
            Throw New SqlCeException
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Public Sub New(ByVal selectCommandText As String, ByVal connection As SqlCeConnection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Throw New SqlCeException
        End Function
    End Class

    Public Class SqlCeBatchInsert
        Implements IDisposable

        Public Sub New(ByVal database As SqlCeDatabase)
        End Sub

        Public Sub Open(ByVal tableName As String)
            Throw New SqlCeException
        End Sub

        Public Sub Execute(ByVal reader As IDataReader)
            Throw New SqlCeException
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
