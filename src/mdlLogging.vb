Imports System.IO
Imports System.Configuration

Module mdlLogging
    Private strCnn As Object = ConfigurationManager.AppSettings("DBConnection")
    Public Sub ExceptionHandler(ByVal strDescription As String)
        'Write to Log File
        WriteLogFile(strDescription)
    End Sub

    ''' <summary>
    ''' Opens in append mode, creating the file if absent; each entry is a timestamp, a blank line,
    ''' the description and a dashed separator.
    ''' </summary>
    Private Sub WriteLogFile(ByVal strDescription As String)
        Try
            Dim strLogFile As String = "c:\Labels\Log.txt"

            Using sw As StreamWriter = New StreamWriter(strLogFile, True)
                sw.WriteLine("Logged - " & CStr(Now))
                sw.WriteLine("")
                sw.WriteLine(strDescription)
                sw.WriteLine("--------------------------------------------")
                sw.Close()
            End Using

        Catch ex As Exception
            ' Logging failures are shown in a message box and not rethrown, so ExceptionHandler
            ' does not pass them to its caller.
            MessageBox.Show("Error Write to Log File " & ex.Message)
        End Try
    End Sub
End Module
