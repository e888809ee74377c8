' Stand-in for Microsoft.Office.Interop.Outlook (early bound, and found by CreateObject("Outlook.Application") through
' its ProgId): each mail item is kept as an .eml file (To, Subject, HTML body, attachments) in the folder "Outbox"
' beside the program. Save and Display keep it as a draft (X-Unsent: 1); Send keeps it as sent. Display also shows it.


Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem
    End Enum

    Public Enum OlBodyFormat
        olFormatHTML
    End Enum

    Public Enum OlImportance
        olImportanceHigh
    End Enum

    <ProgId("Outlook.Application")>
    Public Class Application
        Public Function CreateItem(ByVal ItemType As OlItemType) As Object
            Return New MailItem
        End Function
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class MailItem
        Private m_strFile As String

        Public Property [To] As String
        Public Property Subject As String
        Public Property BodyFormat As OlBodyFormat
        Public Property HTMLBody As String
        Public Property Importance As OlImportance
        Public Property ReadReceiptRequested As Boolean
        Public ReadOnly Property Recipients As Recipients
        Public ReadOnly Property Attachments As New Attachments

        Public Sub New()
            _Recipients = New Recipients(Me)
        End Sub

        Public Sub Save()
            Write(True)
        End Sub

        Public Sub Send()
            Write(False)
        End Sub

        Public Sub Display()
            Write(True)
            Dim frm As New System.Windows.Forms.Form With {.Text = Subject & " - Message", .Width = 700, .Height = 500}
            frm.Controls.Add(New System.Windows.Forms.TextBox With {.Multiline = True, .ReadOnly = True, .Dock = System.Windows.Forms.DockStyle.Fill, .ScrollBars = System.Windows.Forms.ScrollBars.Both,
                                                                     .Text = "To: " & [To] & vbCrLf & "Subject: " & Subject & vbCrLf & "Attachments: " & String.Join(", ", Attachments.Files.ConvertAll(Function(f) Path.GetFileName(f))) & vbCrLf & "Saved as: " & m_strFile & vbCrLf & vbCrLf & HTMLBody})
            frm.Show()
        End Sub

        ''' <summary>
        ''' Writes the mail as a MIME message; the same item always goes to the same file.
        ''' </summary>
        Private Sub Write(ByVal blnDraft As Boolean)
            Dim strFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Outbox")
            Directory.CreateDirectory(strFolder)
            If m_strFile Is Nothing Then
                Dim strName As String = Format(Now, "yyyyMMdd-HHmmss-fff") & "-" & Subject
                For Each c As Char In Path.GetInvalidFileNameChars()
                    strName = strName.Replace(c, "_"c)
                Next
                m_strFile = Path.Combine(strFolder, strName & ".eml")
            End If
            Dim sb As New StringBuilder
            sb.Append("To: " & [To] & vbCrLf)
            sb.Append("Subject: " & Subject & vbCrLf)
            sb.Append("Date: " & Now.ToString("r") & vbCrLf)
            If Importance = OlImportance.olImportanceHigh Then sb.Append("Importance: High" & vbCrLf)
            If ReadReceiptRequested Then sb.Append("Return-Receipt-To: " & [To] & vbCrLf)
            If blnDraft Then sb.Append("X-Unsent: 1" & vbCrLf)
            sb.Append("MIME-Version: 1.0" & vbCrLf)
            sb.Append("Content-Type: multipart/mixed; boundary=""part""" & vbCrLf & vbCrLf)
            sb.Append("--part" & vbCrLf & "Content-Type: " & If(BodyFormat = OlBodyFormat.olFormatHTML, "text/html", "text/plain") & "; charset=utf-8" & vbCrLf & vbCrLf)
            sb.Append(HTMLBody & vbCrLf)
            For Each strAttachment As String In Attachments.Files
                sb.Append("--part" & vbCrLf & "Content-Type: application/octet-stream; name=""" & Path.GetFileName(strAttachment) & """" & vbCrLf)
                sb.Append("Content-Transfer-Encoding: base64" & vbCrLf)
                sb.Append("Content-Disposition: attachment; filename=""" & Path.GetFileName(strAttachment) & """" & vbCrLf & vbCrLf)
                sb.Append(Convert.ToBase64String(File.ReadAllBytes(strAttachment), Base64FormattingOptions.InsertLineBreaks) & vbCrLf)
            Next
            sb.Append("--part--" & vbCrLf)
            File.WriteAllText(m_strFile, sb.ToString())
        End Sub
    End Class

    Public Class Recipients
        Private ReadOnly m_mail As MailItem

        Friend Sub New(ByVal mail As MailItem)
            m_mail = mail
        End Sub

        ''' <summary>
        ''' True when the mail has a recipient address.
        ''' </summary>
        Public Function ResolveAll() As Boolean
            Return Not String.IsNullOrEmpty(m_mail.To)
        End Function
    End Class

    Public Class Attachments
        Friend ReadOnly Files As New List(Of String)

        ''' <summary>
        ''' Attaches a file; a file that is not there is refused.
        ''' </summary>
        Public Sub Add(ByVal Source As Object)
            ' Opened rather than File.Exists: under MONO_IOMAP only the opening calls map backslashes.
            File.OpenRead(CStr(Source)).Dispose()
            Files.Add(CStr(Source))
        End Sub
    End Class

End Namespace
