''' <summary>
''' Label printing through BarTender: starts BarTender (setting BartenderPath) on a label file with the CSV that
''' clsPrintLabel has just written, and asks the user for BarTender or a label file when the saved path is not there.
''' </summary>
Public Class mdlGeneralBartender

    Private m_prcBartender As Process

    ''' <summary>
    ''' Prints the label. The job label (g_strJobLabel, when set) takes the job CSV (csvJobLabelPath), every other
    ''' label the product CSV (csvLabelPath), with the same defaults clsPrintLabel writes to.
    ''' </summary>
    Public Sub OpenLabelAndPrint(ByVal strLabelPath As String)
        If String.IsNullOrEmpty(g_strBartenderExecutable) Then g_strBartenderExecutable = clsAppconfigSettings.ReadSetting("BartenderPath")

        Dim blnJobLabel As Boolean = Not String.IsNullOrEmpty(strLabelPath) AndAlso strLabelPath = g_strJobLabel
        Dim strDataPath As String = clsAppconfigSettings.ReadSetting(If(blnJobLabel, "csvJobLabelPath", "csvLabelPath"))
        If String.IsNullOrEmpty(strDataPath) Then strDataPath = If(blnJobLabel, "c:\Labels\csvJobLabel.csv", "c:\labels\csvLabel.csv")

        ' /F label file, /D data file, /P print, /X close BarTender when done. A relative BartenderPath is in the
        ' program's folder.
        m_prcBartender = Process.Start(New ProcessStartInfo(IO.Path.Combine(Application.StartupPath, g_strBartenderExecutable), "/F=""" & strLabelPath & """ /D=""" & strDataPath & """ /P /X") With {.UseShellExecute = False})
    End Sub

    ''' <summary>
    ''' Waits for BarTender to finish the print job, and ends it if it is still open after 30 seconds.
    ''' </summary>
    Public Sub CloseBartender()
        If m_prcBartender IsNot Nothing AndAlso Not m_prcBartender.WaitForExit(30000) Then m_prcBartender.Kill()
    End Sub

    ''' <summary>
    ''' A relative path found in the program's folder is taken from there; otherwise the user is asked.
    ''' </summary>
    Public Function FindBartenderPath(ByVal strPath As String) As String
        If Not String.IsNullOrEmpty(strPath) AndAlso IO.File.Exists(IO.Path.Combine(Application.StartupPath, strPath)) Then Return IO.Path.Combine(Application.StartupPath, strPath)
        Return FindFile("Select BarTender", strPath, "BarTender (bartend.exe)|bartend.exe|Programs (*.exe)|*.exe", "BartenderPath")
    End Function

    Public Function FindLabelPath(ByVal strTitle As String, ByVal strPath As String, ByVal strSettingKey As String) As String
        Return FindFile(strTitle, strPath, "BarTender labels (*.btw)|*.btw|All files (*.*)|*.*", strSettingKey)
    End Function

    ''' <summary>
    ''' Asks for the file of a label (strLabel, kept in the setting strSettingKey) and keeps the choice in strLabel; a
    ''' cancel keeps the file set. With blnOnlyWhenMissing it asks only when that file is not there, as for the job label.
    ''' </summary>
    Public Function AskLabelPath(ByVal strTitle As String, ByRef strLabel As String, ByVal strSettingKey As String, Optional ByVal blnOnlyWhenMissing As Boolean = False) As String
        If blnOnlyWhenMissing AndAlso IO.File.Exists(strLabel) Then Return strLabel
        Dim strFile As String = FindLabelPath(strTitle, strLabel, strSettingKey)
        If strFile <> "" Then strLabel = strFile
        Return strLabel
    End Function

    ''' <summary>
    ''' Asks the user for the file and saves the choice in the setting. Returns "" when the user cancels.
    ''' </summary>
    Private Function FindFile(ByVal strTitle As String, ByVal strPath As String, ByVal strFilter As String, ByVal strSettingKey As String) As String
        Using dlg As New OpenFileDialog With {.Title = strTitle, .Filter = strFilter, .FileName = strPath}
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            clsAppconfigSettings.WriteSetting(strSettingKey, dlg.FileName)
            Return dlg.FileName
        End Using
    End Function

End Class
