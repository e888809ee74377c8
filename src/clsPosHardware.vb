Imports Microsoft.PointOfService

''' <summary>
''' Wraps one POS for .NET scanner and raises BarcodeScanned with the cleaned label text.
''' </summary>
Public Class clsPosHardware

    Private m_peExplorer As PosExplorer

    Private WithEvents m_sScanner As Scanner
    Private intForm As Integer

    Public Event BarcodeScanned(ByVal strBarcodeData As String)

#Region "variable definition"
    Const OPOS_S_CLOSED As Integer = 1
    Const OPOS_S_IDLE As Integer = 2
    Const OPOS_S_BUSY As Integer = 3
    Const OPOS_S_ERROR As Integer = 4
    Const OPOSERR As Integer = 100
    Const OPOSERREXT As Integer = 200
    Const OPOS_SUCCESS As Integer = 0
    Const OPOS_E_CLOSED As Integer = (OPOSERR + 1)
    Const OPOS_E_CLAIMED As Integer = (OPOSERR + 2)
    Const OPOS_E_NOTCLAIMED As Integer = (OPOSERR + 3)
    Const OPOS_E_NOSERVICE As Integer = (OPOSERR + 4)
    Const OPOS_E_DISABLED As Integer = (OPOSERR + 5)
    Const OPOS_E_ILLEGAL As Integer = (OPOSERR + 6)
    Const OPOS_E_NOHARDWARE As Integer = (OPOSERR + 7)
    Const OPOS_E_OFFLINE As Integer = (OPOSERR + 8)
    Const OPOS_E_NOEXIST As Integer = (OPOSERR + 9)
    Const OPOS_E_EXISTS As Integer = (OPOSERR + 10)
    Const OPOS_E_FAILURE As Integer = (OPOSERR + 11)
    Const OPOS_E_TIMEOUT As Integer = (OPOSERR + 12)
    Const OPOS_E_BUSY As Integer = (OPOSERR + 13)
    Const OPOS_E_EXTENDED As Integer = (OPOSERR + 14)
    Private nReturn As Long
#End Region

    ''' <summary>
    ''' Maps an OPOS result code to its constant name. Any code not listed returns Nothing.
    ''' </summary>
    Private Function GetErrorString(ByVal m_nReturnValue As Object) As String
        Select Case m_nReturnValue
            Case OPOS_SUCCESS
                GetErrorString = "OPOS_SUCCESS"
            Case OPOS_S_CLOSED
                GetErrorString = "OPOS_S_CLOSED"
            Case OPOS_S_IDLE
                GetErrorString = "OPOS_S_IDLE"
            Case OPOS_S_BUSY
                GetErrorString = "OPOS_S_BUSY"
            Case OPOS_S_ERROR
                GetErrorString = "OPOS_S_ERROR"
            Case OPOS_E_CLOSED
                GetErrorString = "OPOS_E_CLOSED"
            Case OPOS_E_CLAIMED
                GetErrorString = "OPOS_E_CLAIMED"
            Case OPOS_E_NOTCLAIMED
                GetErrorString = "OPOS_E_NOTCLAIMED"
            Case OPOS_E_NOSERVICE
                GetErrorString = "OPOS_E_NOSERVICE"
            Case OPOS_E_DISABLED
                GetErrorString = "OPOS_E_DISABLED"
            Case OPOS_E_ILLEGAL
                GetErrorString = "OPOS_E_ILLEGAL"
            Case OPOS_E_NOHARDWARE
                GetErrorString = "OPOS_E_NOHARDWARE"
            Case OPOS_E_OFFLINE
                GetErrorString = "OPOS_E_OFFLINE"
            Case OPOS_E_NOEXIST
                GetErrorString = "OPOS_E_NOEXIST"
            Case OPOS_E_EXISTS
                GetErrorString = "OPOS_E_EXISTS"
            Case OPOS_E_FAILURE
                GetErrorString = "OPOS_E_FAILURE"
            Case OPOS_E_TIMEOUT
                GetErrorString = "OPOS_E_TIMEOUT"
            Case OPOS_E_BUSY
                GetErrorString = "OPOS_E_BUSY"
            Case OPOS_E_EXTENDED
                GetErrorString = "OPOS_E_EXTENDED"
        End Select
    End Function

    Private Sub DeactivateScanner()
        If Not m_sScanner Is Nothing Then
            Try
                m_sScanner.DeviceEnabled = False
            Catch pce As PosControlException
            Catch ex As Exception
            End Try

            Try
                m_sScanner.Release()
            Catch pce As PosControlException
            Catch ex As Exception
            End Try

            Try
                m_sScanner.Close()
                m_sScanner = Nothing
            Catch pce As PosControlException
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns "" on success, otherwise a message to show. Only the first device whose
    ''' ServiceObjectName matches gScanner is used, and the loop stops after the first failure too.
    ''' </summary>
    Public Function Load(ByVal intClaimTimer As Integer) As String


        Load = ""

        Dim di As Microsoft.PointOfService.DeviceInfo

        m_peExplorer = New PosExplorer
        m_peExplorer.Refresh()

        Try


            ' An empty or "-" setting means no scanner is configured, so no device is opened.
            If String.IsNullOrEmpty(gScanner) Then
                Load = "No Scanner Detected"
                Exit Function
            End If

            If gScanner = "-" Then
                Load = "No Scanner Detected"
                Exit Function
            End If
        Catch ex As Exception
            Load = ex.Message
        End Try
        Dim ii As Integer
        Try
            For Each di In m_peExplorer.GetDevices("Scanner")
                If di.ServiceObjectName = gScanner Then
                    Try
                        ii += 1
                        m_sScanner = CType(m_peExplorer.CreateInstance(di), Scanner)

                        DeactivateScanner()

                        ' Open, Claim, then enable. A device must be open before it can be
                        ' claimed, and claimed before it can be enabled. intClaimTimer is the
                        ' claim wait in milliseconds.
                        m_sScanner.Open()
                        m_sScanner.Claim(intClaimTimer)
                        m_sScanner.DeviceEnabled = True


                        ' With DecodeData on, ScanDataLabel holds the decoded label rather than
                        ' raw bytes.
                        m_sScanner.DecodeData = True
                        ' No DataEvent is delivered until this is True.
                        m_sScanner.DataEventEnabled = True

                        Exit For
                    Catch pce As PosControlException
                        ' Turns the "not connected" service message into wording an operator can
                        ' act on.
                        If InStr(pce.Message, "not connected") > 0 Then
                            Load = "The scanner is not connected to the system or is not powered on."
                        Else
                            Load = pce.Message
                        End If
                        Exit For
                    Catch ex As Exception
                        Load = ex.Message
                        Exit For
                    End Try
                End If
            Next
        Catch ex As Exception
            m_sScanner = Nothing
            Load = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Releases the claim only if it is held. Errors are swallowed so shutdown always continues.
    ''' </summary>
    Public Sub Unload()
        Try
            If Not (m_sScanner Is Nothing) Then
                If m_sScanner.Claimed Then
                    m_sScanner.Release()
                End If
                m_sScanner.Close()
                m_sScanner = Nothing
            End If
        Catch
        End Try

        If Not m_peExplorer Is Nothing Then
            m_peExplorer = Nothing
        End If

    End Sub

    ''' <summary>
    ''' False when there is no scanner or when reading Claimed throws.
    ''' </summary>
    Public Function IsClaim() As Boolean
        IsClaim = False

        Try
            If Not m_sScanner Is Nothing Then
                If m_sScanner.Claimed Then
                    IsClaim = True
                End If
            End If
        Catch

        End Try
    End Function

    ''' <summary>
    ''' Failures are ignored here, while Enable reports them in a message box.
    ''' </summary>
    Public Sub Disable()
        Try
            If Not m_sScanner Is Nothing Then
                m_sScanner.DeviceEnabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub Enable()
        Try
            If Not m_sScanner Is Nothing Then
                m_sScanner.DeviceEnabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub m_sScanner_DataEvent(ByVal sender As Object, ByVal e As Microsoft.PointOfService.DataEventArgs) Handles m_sScanner.DataEvent
        Dim sDataLabel As String = ""
        If m_sScanner.DecodeData Then
            sDataLabel = Text.Encoding.ASCII.GetString(m_sScanner.ScanDataLabel)
        Else
            sDataLabel = Text.Encoding.ASCII.GetString(m_sScanner.ScanData)
        End If
        Try
            ' Trim removes only spaces, so control characters such as a trailing CR/LF are
            ' stripped by the pattern. A space just before a trailing control character therefore
            ' survives.
            sDataLabel = System.Text.RegularExpressions.Regex.Replace(Trim(sDataLabel), "[\x01-\x1F]", "")

            ' Discards any queued input before handing the code on.
            m_sScanner.ClearInput()
            RaiseEvent BarcodeScanned(sDataLabel)
        Catch ex As Exception

        Finally
            ' Delivering a DataEvent turns DataEventEnabled off, so it is switched back on here
            ' even if a handler throws. Otherwise later scans would raise nothing.
            m_sScanner.DataEventEnabled = True
        End Try

    End Sub

End Class
