' Stand-in for OpenNETCF.Desktop.Communication (RAPI over ActiveSync) as frmDataTransfer and mdlPrimeworksInterface use
' it: a device. The Windows CE handheld is the folder "Device" beside the program (./run makes it): it is connected while
' that folder is there, and a file on the handheld (e.g. \My Documents\CyrofenInventory.sdf) is that path under the folder.

Namespace OpenNETCF.Desktop.Communication

    Public Class RAPI
        Public ReadOnly Property ActiveSync As New ActiveSync

        Public ReadOnly Property Connected As Boolean
            Get
                Return IO.Directory.Exists(DeviceFolder)
            End Get
        End Property

        Public Sub Connect()
            If Not Connected Then Throw New RAPIException("No device is connected through ActiveSync.")
        End Sub

        Public Sub Disconnect()
        End Sub

        Public Function DeviceFileExists(ByVal remoteFileName As String) As Boolean
            Connect()
            Return IO.File.Exists(IO.Path.Combine(DeviceFolder, remoteFileName.Trim().TrimStart("\"c).Replace("\"c, IO.Path.DirectorySeparatorChar)))
        End Function

        Private Shared ReadOnly Property DeviceFolder As String
            Get
                Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device")
            End Get
        End Property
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
