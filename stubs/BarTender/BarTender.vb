' Stand-in for BarTender (the label program), started by mdlGeneralBartender as
' bartend.exe /F="<label file>" /D="<data file>" /P /X. It prints nothing: it appends the print job (label file, data
' file and the data rows at that moment) to bartend.log beside bartend.exe. A label file that is not there is refused.


Module BarTender

    Function Main(ByVal args As String()) As Integer
        Dim strLabel As String = "", strData As String = ""
        For Each strArg As String In args
            If strArg.StartsWith("/F=", StringComparison.OrdinalIgnoreCase) Then strLabel = strArg.Substring(3).Trim(""""c)
            If strArg.StartsWith("/D=", StringComparison.OrdinalIgnoreCase) Then strData = strArg.Substring(3).Trim(""""c)
        Next

        Dim sb As New StringBuilder
        sb.AppendLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & "  bartend " & String.Join(" ", args))
        sb.AppendLine("  label: " & strLabel & If(File.Exists(strLabel), "", "  (not found, nothing printed)"))
        sb.AppendLine("  data:  " & strData)
        If File.Exists(strLabel) AndAlso File.Exists(strData) Then
            For Each strLine As String In File.ReadAllLines(strData)
                sb.AppendLine("    " & strLine)
            Next
        End If
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bartend.log"), sb.ToString())
        Return If(File.Exists(strLabel), 0, 1)
    End Function

End Module
