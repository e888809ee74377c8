' Stand-in for OpenNETCF.Desktop.Communication (RAPI over ActiveSync) as frmDataTransfer and mdlPrimeworksInterface use
' it: a device. No Windows CE handheld is ever connected here: Connected stays False and Connect fails.

Namespace OpenNETCF.Desktop.Communication

    Public Class RAPI
        Public ReadOnly Property Connected As Boolean
        Public ReadOnly Property ActiveSync As New ActiveSync

        Public Sub Connect()
            Throw New RAPIException("No device is connected through ActiveSync.")
        End Sub

        Public Sub Disconnect()
        End Sub

        Public Function DeviceFileExists(ByVal remoteFileName As String) As Boolean
            Throw New RAPIException("No device is connected through ActiveSync.")
        End Function
    End Class

    Public Class ActiveSync
    End Class

    Public Class RAPIException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
