' Stand-in for Microsoft.PointOfService (POS for .NET) as clsPosHardware uses it: a device. No scanner service object
' is installed here, so PosExplorer finds no device; the scanner is never created and the forms go on with typed input.

Namespace Microsoft.PointOfService

    Public Class PosExplorer
        Public Sub Refresh()
        End Sub

        ''' <summary>
        ''' The installed devices of the given type: none.
        ''' </summary>
        Public Function GetDevices(ByVal type As String) As List(Of DeviceInfo)
            Return New List(Of DeviceInfo)
        End Function

        Public Function CreateInstance(ByVal device As DeviceInfo) As Object
            Throw New PosControlException("The device " & device.ServiceObjectName & " is not connected.")
        End Function
    End Class

    Public Class DeviceInfo
        Public ReadOnly Property ServiceObjectName As String
    End Class

    Public Class PosControlException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class DataEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub DataEventHandler(ByVal sender As Object, ByVal e As DataEventArgs)

    ''' <summary>
    ''' A barcode scanner, as a service object would provide it. None exists here.
    ''' </summary>
    Public MustInherit Class Scanner
        Public Event DataEvent As DataEventHandler

        Public MustOverride Property DeviceEnabled As Boolean
        Public MustOverride Property DecodeData As Boolean
        Public MustOverride Property DataEventEnabled As Boolean
        Public MustOverride ReadOnly Property Claimed As Boolean
        Public MustOverride ReadOnly Property ScanData As Byte()
        Public MustOverride ReadOnly Property ScanDataLabel As Byte()
        Public MustOverride Sub Open()
        Public MustOverride Sub Claim(ByVal timeout As Integer)
        Public MustOverride Sub Release()
        Public MustOverride Sub Close()
        Public MustOverride Sub ClearInput()
    End Class

End Namespace
