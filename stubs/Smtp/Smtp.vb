' Stand-in for a mail server: an SMTP server on 127.0.0.1 that keeps each mail it is given as a file and sends nothing on.
'   Smtp.exe PORT FOLDER    listens on 127.0.0.1:PORT; each mail becomes FOLDER/<time>-<n>.eml: its envelope (X-Envelope-From,
'                           X-Envelope-To) and then the message as the client sent it. No sign-in and no TLS are offered.
Module Smtp

    Private m_strFolder As String
    Private m_intMails As Integer

    Function Main(args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("Usage: Smtp.exe PORT FOLDER")
            Return 2
        End If
        m_strFolder = args(1)
        Directory.CreateDirectory(m_strFolder)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SMTP stand-in listening on 127.0.0.1:" & args(0) & ", mails kept in " & m_strFolder)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim thread As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            thread.Start()
        Loop
    End Function

    ' One client's session: HELO/EHLO, MAIL FROM, RCPT TO, DATA (kept as a file), RSET, NOOP, QUIT.
    Sub Serve(client As TcpClient)
        Dim latin1 As Encoding = Encoding.GetEncoding(28591)
        Try
            Using stream As NetworkStream = client.GetStream(), reader As New StreamReader(stream, latin1), writer As New StreamWriter(stream, latin1)
                writer.NewLine = vbCrLf
                writer.AutoFlush = True
                writer.WriteLine("220 localhost SMTP stand-in")
                Dim strFrom As String = ""
                Dim lstTo As New List(Of String)
                Do
                    Dim strLine As String = reader.ReadLine()
                    If strLine Is Nothing Then Exit Do
                    ' Commands are accepted in any order: MAIL needs no HELO or EHLO before it,
                    ' and RCPT needs no MAIL, whereas a standard SMTP server answers 503 to
                    ' commands sent out of sequence.
                    Dim strVerb As String = strLine.Split(" "c)(0).ToUpperInvariant()
                    Select Case strVerb
                        Case "HELO", "EHLO", "NOOP"
                            writer.WriteLine("250 localhost")
                        Case "RSET"
                            strFrom = ""
                            lstTo.Clear()
                            writer.WriteLine("250 OK")
                        Case "MAIL"
                            strFrom = Address(strLine)
                            lstTo.Clear()
                            writer.WriteLine("250 OK")
                        Case "RCPT"
                            lstTo.Add(Address(strLine))
                            writer.WriteLine("250 OK")
                        Case "DATA"
                            ' Only the recipient list is checked here, so DATA that follows RCPT
                            ' with no MAIL FROM keeps the mail with an empty X-Envelope-From
                            ' instead of being refused.
                            If lstTo.Count = 0 Then
                                writer.WriteLine("503 No recipient")
                                Continue Do
                            End If
                            writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                            Dim sbMail As New StringBuilder
                            sbMail.Append("X-Envelope-From: " & strFrom & vbCrLf & "X-Envelope-To: " & String.Join(", ", lstTo) & vbCrLf)
                            Do
                                strLine = reader.ReadLine()
                                ' If the connection closes before the lone dot, the partial mail
                                ' is still kept as a file, whereas a standard SMTP server treats
                                ' that transaction as aborted and keeps nothing.
                                If strLine Is Nothing OrElse strLine = "." Then Exit Do
                                sbMail.Append(If(strLine.StartsWith(".."), strLine.Substring(1), strLine) & vbCrLf)
                            Loop
                            Dim strFile As String = Path.Combine(m_strFolder, Date.Now.ToString("yyyyMMdd-HHmmss") & "-" & Interlocked.Increment(m_intMails) & ".eml")
                            File.WriteAllText(strFile, sbMail.ToString(), latin1)
                            Console.WriteLine("Kept " & strFile)
                            strFrom = ""
                            lstTo.Clear()
                            writer.WriteLine("250 OK kept")
                        Case "QUIT"
                            writer.WriteLine("221 Bye")
                            Exit Do
                        Case Else
                            writer.WriteLine("502 Command not implemented")
                    End Select
                Loop
            End Using
        Catch ex As IOException
            Console.Error.WriteLine(ex.Message)
        Finally
            client.Close()
        End Try
    End Sub

    ' The address of "MAIL FROM:<a@b>" or "RCPT TO:<a@b>".
    Function Address(strLine As String) As String
        Dim intColon As Integer = strLine.IndexOf(":"c)
        Return If(intColon < 0, "", strLine.Substring(intColon + 1).Trim().Split(" "c)(0).Trim("<"c, ">"c))
    End Function

End Module
