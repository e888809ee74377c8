' Exception subclass that passes a caller-supplied message to the base Exception.
Imports CyrofenInventoryBusinessFramework

Friend Class MyException
    Inherits Exception
    Sub New(ByVal strException As String)
        MyBase.New(strException)
    End Sub

End Class
