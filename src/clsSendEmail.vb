''' <summary>
''' Sends one email using SMTP settings read from configuration, and fills an empty sender,
''' recipient, subject or body with a configured default. The default recipient depends on
''' blnIsMYOB. If no recipient can be found, nothing is sent. Otherwise the message is built on
''' clsEmail, an optional file is attached, and Send is called.
''' </summary>
Public Class clsSendEmail

    Public Shared Sub SendEmail(ByVal strFrom As String, ByVal strTo As String, ByVal strSubject As String, ByVal strBody As String, Optional ByVal strAttachement As String = "", Optional ByVal blnIsMYOB As Boolean = False)
        Dim strEmailServer As String = clsDatabaseFunctions.ConfigurationGetValue("SMTPServer")
        ' CInt and CBool throw if the configured port or TLS value cannot be converted, and this
        ' happens before any argument is checked.
        Dim intEmailServerPort As Integer = CInt(clsDatabaseFunctions.ConfigurationGetValue("SMTPPort"))
        Dim strEmailServerUser As String = clsDatabaseFunctions.ConfigurationGetValue("SMTPUser")
        ' The stored password is decrypted with DESDecryptString before it is handed to clsEmail.
        Dim strEmailServerPassword As String = mdlEncryption.DESDecryptString(clsDatabaseFunctions.ConfigurationGetValue("SMTPPassword"))
        Dim blnEmailUseTls As Boolean = CBool(clsDatabaseFunctions.ConfigurationGetValue("SMTPTLS"))

        Dim strEmailFrom As String
        Dim strEmailTo As String
        Dim strEmailSubject As String
        Dim strEmailBody As String

        strEmailFrom = strFrom
        If (String.IsNullOrEmpty(strEmailFrom)) Then
            strEmailFrom = clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailFrom")
        End If

        ' When strTo is empty, it falls back to SMTPEmailToMYOB if blnIsMYOB is True and to
        ' SMTPEmailTo otherwise. A non-empty strTo is used as given in both cases.
        If (blnIsMYOB = True) Then
            strEmailTo = strTo
            If (String.IsNullOrEmpty(strEmailTo)) Then
                strEmailTo = clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailToMYOB")
            End If
        Else
            strEmailTo = strTo
            If (String.IsNullOrEmpty(strEmailTo)) Then
                strEmailTo = clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailTo")
            End If
        End If

        ' Returns quietly when both strTo and the configured default are empty, so the caller gets
        ' no error for an unsent message.
        If (String.IsNullOrEmpty(strEmailTo)) Then
            Exit Sub
        End If

        strEmailSubject = strSubject
        If (String.IsNullOrEmpty(strEmailSubject)) Then
            strEmailSubject = clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailSubject")
        End If

        strEmailBody = strBody
        If (String.IsNullOrEmpty(strEmailBody)) Then
            strEmailBody = clsDatabaseFunctions.ConfigurationGetValue("SMTPEmailBody")
        End If

        Dim objEmail As New clsEmail(strEmailServer, intEmailServerPort, strEmailServerUser, strEmailServerPassword, blnEmailUseTls)
        objEmail.EmailFrom = strEmailFrom
        objEmail.EmailSubject = strEmailSubject
        objEmail.EmailTo = strEmailTo
        objEmail.EmailBody = strEmailBody
        ' A file named in strAttachement is sent with the message under its own file name.
        If (Not String.IsNullOrEmpty(strAttachement)) Then
            ' ReadAllBytes loads the whole file into memory. A missing or unreadable file throws
            ' here, so Send is never reached.
            objEmail.Attachments.Add(New clsEmail.Attachment(IO.Path.GetFileName(strAttachement), "application/octet-stream", IO.File.ReadAllBytes(strAttachement)))
        End If
        objEmail.Send()
    End Sub

End Class
