Imports System.Net.Mail
Imports System.IO
Imports System.Net.Mime

''' <summary>
''' Holds the SMTP settings and one message. Send builds a new MailMessage from these fields on
''' every call.
''' </summary>
Public Class clsEmail

    Private m_strEmailServer As String
    Private m_intEmailServerPort As Integer
    Private m_strEmailServerUser As String
    Private m_strEmailServerPassword As String
    Private m_blnEmailUseTls As Boolean

    Public Property EmailServer() As String
        Get
            Return m_strEmailServer
        End Get
        Set(ByVal Value As String)
            m_strEmailServer = Value
        End Set
    End Property

    Public Property EmailServerPort() As Integer
        Get
            Return m_intEmailServerPort
        End Get
        Set(ByVal Value As Integer)
            m_intEmailServerPort = Value
        End Set
    End Property

    Public Property EmailServerUser() As String
        Get
            Return m_strEmailServerUser
        End Get
        Set(ByVal Value As String)
            m_strEmailServerUser = Value
        End Set
    End Property

    Public Property EmailServerPassword() As String
        Get
            Return m_strEmailServerPassword
        End Get
        Set(ByVal Value As String)
            m_strEmailServerPassword = Value
        End Set
    End Property

    Public Property EmailUseTls() As Boolean
        Get
            Return m_blnEmailUseTls
        End Get
        Set(ByVal Value As Boolean)
            m_blnEmailUseTls = Value
        End Set
    End Property

    Private m_strEmailFrom As String

    Public Property EmailFrom() As String
        Get
            Return m_strEmailFrom
        End Get
        Set(ByVal Value As String)
            m_strEmailFrom = Value
        End Set
    End Property

    Private m_strEmailTo As String

    Public Property EmailTo() As String
        Get
            Return m_strEmailTo
        End Get
        Set(ByVal Value As String)
            m_strEmailTo = Value
        End Set
    End Property

    Private m_strEmailSubject As String

    Public Property EmailSubject() As String
        Get
            Return m_strEmailSubject
        End Get
        Set(ByVal Value As String)
            m_strEmailSubject = Value
        End Set
    End Property

    Private m_strEmailBody As String

    Public Property EmailBody() As String
        Get
            Return m_strEmailBody
        End Get
        Set(ByVal Value As String)
            m_strEmailBody = Value
        End Set
    End Property

    ''' <summary>
    ''' The list is created with the object, so callers add to it directly. ReadOnly stops the list
    ''' from being replaced but not from being changed.
    ''' </summary>
    Private m_lstAttachments As New List(Of Attachment)

    Public ReadOnly Property Attachments() As List(Of Attachment)
        Get
            Return m_lstAttachments
        End Get
    End Property

    ''' <summary>
    ''' Holds an attachment as bytes in memory, so no file has to exist on disk. Inside clsEmail
    ''' this name hides System.Net.Mail.Attachment.
    ''' </summary>
    Public Class Attachment

        Private m_strFileName As String
        Private m_strMimeType As String
        Private m_abytData As Byte()

        Public ReadOnly Property FileName() As String
            Get
                Return m_strFileName
            End Get
        End Property

        Public ReadOnly Property MimeType() As String
            Get
                Return m_strMimeType
            End Get
        End Property

        Public ReadOnly Property Data() As Byte()
            Get
                Return m_abytData
            End Get
        End Property

        Public Sub New(ByVal strFileName As String, ByVal strMimeType As String, ByVal abytData As Byte())
            m_strFileName = strFileName
            m_strMimeType = strMimeType
            m_abytData = abytData
        End Sub

    End Class

    ''' <summary>
    ''' Leaves every setting empty, so the server, port and addresses must be set through the
    ''' properties before Send.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal strServer As String, ByVal intPort As Integer, ByVal strUsername As String, ByVal strPassword As String, ByVal blnUseTls As Boolean)
        m_strEmailServer = strServer
        m_intEmailServerPort = intPort
        m_strEmailServerUser = strUsername
        m_strEmailServerPassword = strPassword
        m_blnEmailUseTls = blnUseTls
    End Sub

    Public Sub Send()
        Dim objMail As MailMessage
        Dim objSmtpClient As SmtpClient
        Dim lstStreams As List(Of MemoryStream)
        Dim strMailTo As String
        Dim objAttachment As Attachment
        Dim objContentType As ContentType
        Dim objMemoryStream As MemoryStream

        Try

            objMail = New MailMessage
            objSmtpClient = New SmtpClient(m_strEmailServer, m_intEmailServerPort)
            lstStreams = New List(Of MemoryStream)

            objMail.From = New MailAddress(m_strEmailFrom)

            For Each strMailTo In m_strEmailTo.Split(";"c)
                objMail.To.Add(New MailAddress(strMailTo.Trim()))
            Next

            objMail.Subject = m_strEmailSubject
            objMail.Body = m_strEmailBody

            For Each objAttachment In m_lstAttachments

                objMemoryStream = New MemoryStream(objAttachment.Data)
                objContentType = New ContentType()
                ' The stream is kept so it can be disposed after Send, because the message reads
                ' from it while sending.
                lstStreams.Add(objMemoryStream)
                ' Name becomes the file name the recipient sees. MediaType must be a valid type
                ' such as "application/pdf", or the setter throws.
                objContentType.Name = objAttachment.FileName
                objContentType.MediaType = objAttachment.MimeType
                ' This is fully qualified because Attachment here means the nested class.
                objMail.Attachments.Add(New Net.Mail.Attachment(objMemoryStream, objContentType))

            Next

            ' When this is set, SmtpClient upgrades the connection with STARTTLS.
            objSmtpClient.EnableSsl = m_blnEmailUseTls
            objSmtpClient.Credentials = New System.Net.NetworkCredential(m_strEmailServerUser, m_strEmailServerPassword)

            ' The callback is process-wide, so it governs every later TLS connection the
            ' application makes, not just this message.
            System.Net.ServicePointManager.ServerCertificateValidationCallback _
                = AddressOf CertCallback

            objSmtpClient.Send(objMail)

            For Each objAttachmentMemoryStream As MemoryStream In lstStreams
                ' only clean up after we are done using it
                objAttachmentMemoryStream.Dispose()
            Next
        Catch err As Exception
            Throw
        End Try
    End Sub

    Private Function CertCallback(ByVal s As Object, ByVal certificate As Security.Cryptography.X509Certificates.X509Certificate,
        ByVal chain As Security.Cryptography.X509Certificates.X509Chain,
        ByVal sslPolicyErrors As Net.Security.SslPolicyErrors) As Boolean
        ' The server certificate is accepted only when the chain, name and availability checks all
        ' passed.
        Return sslPolicyErrors = Net.Security.SslPolicyErrors.None
    End Function
End Class
