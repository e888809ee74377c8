''' <summary>
''' Reads tags from the serial (RFID) reader set up in frmSerialPortConfiguration: settings SerialPortName,
''' SerialBaudRate, Parity, SerialDatabit, SerialStopBit and SerialHandshake.
''' </summary>
Public Class clsSerialComm

    Private m_port As IO.Ports.SerialPort

    ''' <summary>
    ''' Opens the port on first use and waits for one line (ended by CR) from the reader. Returns "" when the port is
    ''' closed while waiting.
    ''' </summary>
    Public Function MonitorSerialPort() As String
        If m_port Is Nothing Then
            Dim port As New IO.Ports.SerialPort(clsAppconfigSettings.ReadSetting("SerialPortName"), CInt(clsAppconfigSettings.ReadSetting("SerialBaudRate")), _
                                                [Enum].Parse(GetType(IO.Ports.Parity), clsAppconfigSettings.ReadSetting("Parity")), _
                                                CInt(clsAppconfigSettings.ReadSetting("SerialDatabit")), _
                                                If(clsAppconfigSettings.ReadSetting("SerialStopBit") = "2", IO.Ports.StopBits.Two, IO.Ports.StopBits.One))
            ' The configuration screen offers None, XOnXOff and Hardware.
            Dim strHandshake As String = clsAppconfigSettings.ReadSetting("SerialHandshake")
            port.Handshake = [Enum].Parse(GetType(IO.Ports.Handshake), If(strHandshake = "Hardware", "RequestToSend", strHandshake))
            port.NewLine = vbCr
            port.Open()
            m_port = port
        End If

        Dim portRead As IO.Ports.SerialPort = m_port
        Try
            Return portRead.ReadLine().Trim()
        Catch ex As Exception When Not portRead.IsOpen
            Return ""
        End Try
    End Function

    Public Sub CloseCommPort()
        If m_port IsNot Nothing Then
            m_port.Close()
            m_port = Nothing
        End If
    End Sub

End Class
