Imports System.Net.Mail
Imports MimeKit

Public Class RelayTests

    ''' <summary>
    ''' Each test starts reset and signed in, with an account saved for local port 7500.
    ''' </summary>
    Public Sub New()
        Reset()
        SignIn()
        SaveAccount(7500)
    End Sub

    'sends through RentaDor's listener as a mail client does, and gives what reached the SMTP server
    Private Function Relay(html As Boolean, Optional body As String = "<HTML><BODY><p>Hi there</p></BODY></HTML>") As MimeMessage
        ' A fresh GUID in the subject picks this message out of everything delivered earlier to
        ' the maildir.
        Dim subject As String = "Hello " & Guid.NewGuid().ToString("N")
        Dim message As New MailMessage("me@mail.example", "friend@mail.example", subject, If(html, body, "Hi there"))
        message.IsBodyHtml = html
        ' Sending is retried until the listener accepts, for up to 10; only SmtpException counts
        ' as not ready yet, and any other exception fails the test.
        Assert.True(WaitFor(Function()
                                Try
                                    Using client As New SmtpClient("127.0.0.1", 7500)
                                        client.Send(message)
                                    End Using
                                    Return True
                                Catch ex As SmtpException
                                    Return False
                                End Try
                            End Function, 10))
        Dim delivered As MimeMessage = Nothing
        Assert.True(WaitFor(Function()
                                ' Each poll loads every file in the maildir's new folder and keeps
                                ' the one with this subject.
                                delivered = System.IO.Directory.GetFiles(System.IO.Path.Combine(Maildir, "new")).Select(Function(f) MimeMessage.Load(f)).FirstOrDefault(Function(m) m.Subject = subject)
                                Return delivered IsNot Nothing
                            End Function, 15))
        Return delivered
    End Function

    Private Function Tagged(subject As String) As ReadNotice.TrackedMessage
        ' This is the same lock the service holds while answering, so the list is not read while a
        ' request adds to it.
        SyncLock ReadNotice.Service.Accounts
            Return Account().Messages.FirstOrDefault(Function(m) m.Subject = subject)
        End SyncLock
    End Function

    <Fact>
    Public Sub PlainAndHtmlMailIsRelayedWithTheFooterAndTagged()
        ' Plain and HTML mail alike must arrive with an HTML body carrying the footer and be
        ' tagged at the service.
        For Each html As Boolean In {False, True}
            Dim delivered As MimeMessage = Relay(html)
            Assert.Equal("friend@mail.example", delivered.To.Mailboxes.Single().Address)
            Dim tag As ReadNotice.TrackedMessage = Tagged(delivered.Subject)
            Assert.NotNull(tag)
            Assert.Contains("Hi there", delivered.HtmlBody)
            ' With CRs removed, no period may end a line, so the end-of-data dot has not leaked
            ' into the body.
            Assert.DoesNotContain("." & vbLf, delivered.HtmlBody.Replace(vbCr, ""))
            ' The image URL ends with exactly the hash sent to the service, closed by a quote.
            Assert.Contains("imgtag.php?h=" & tag.Hash & """", delivered.HtmlBody)
            ' The footer sits before the closing body tag.
            Assert.True(delivered.HtmlBody.IndexOf("imgtag.php") < delivered.HtmlBody.ToLower().IndexOf("</body>"))
            Assert.Contains("friend@mail.example", tag.Recipient)
            Assert.Contains("me@mail.example", tag.Sender)
        Next
        'an HTML body without a body tag gets the footer at its end
        Assert.EndsWith("</a>", Relay(True, "<p>Hi there</p>").HtmlBody.TrimEnd())
    End Sub

    <Fact>
    Public Sub TheSwitchesChooseTheFooter()
        Run(Sub() Forms.Form1.cbFooter.Checked = True)
        Dim invisible As MimeMessage = Relay(True)
        ' With the footer switch on, the image URL gains i=true before the hash.
        Assert.Contains("imgtag.php?i=true&h=" & Tagged(invisible.Subject).Hash, invisible.HtmlBody)

        Run(Sub() Forms.Form1.cbOnOff.Checked = False)
        Dim untracked As MimeMessage = Relay(True)
        ' With tracking off, no image is added and nothing is tagged.
        Assert.DoesNotContain("imgtag.php", untracked.HtmlBody)
        Assert.Null(Tagged(untracked.Subject))
        Run(Sub() Forms.Form1.cbOnOff.Checked = True)
    End Sub

    'talks to the listener as a client does, and leaves after the last line
    Private Shared Sub Session(ParamArray lines As String())
        ' The greeting is read first; a line ending in CR LF waits for its one-line reply, while
        ' one without it is sent without waiting, leaving a partial command when the connection
        ' drops.
        Using client As New System.Net.Sockets.TcpClient("127.0.0.1", 7500), reader As New System.IO.StreamReader(client.GetStream())
            reader.ReadLine()
            For Each line As String In lines
                Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(line)
                client.GetStream().Write(bytes, 0, bytes.Length)
                If line.EndsWith(vbCrLf) Then reader.ReadLine()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TheListenerGoesOnAfterADroppedConnectionAShortCommandAndAFailedSend()
        ' One full relay first makes sure the listener is up before counting.
        Relay(False)
        Dim count As Func(Of Integer) = Function() System.IO.Directory.GetFiles(System.IO.Path.Combine(Maildir, "new")).Length
        Dim before As Integer = count()
        'sessions that leave with no message, or before its end, relay nothing, and one that leaves after its message relays it
        Dim envelope As String() = {"HELO client" & vbCrLf, "MAIL FROM:<me@mail.example>" & vbCrLf, "RCPT TO:<friend@mail.example>" & vbCrLf, "DATA" & vbCrLf}
        Dim headers As String = "From: me@mail.example" & vbCrLf & "To: friend@mail.example" & vbCrLf
        ' The sessions send no commands; then EHLO and QUIT; then an unfinished message; then a
        ' partial command; then a full message ended by a dot but with no QUIT, and only that last
        ' one should arrive.
        Session()
        Session("EHLO client" & vbCrLf, "QUIT" & vbCrLf)
        Session(envelope.Concat({headers & "Subject: cut off" & vbCrLf & vbCrLf & "half a"}).ToArray())
        Session("NO")
        Session(envelope.Concat({headers & "Subject: kept" & vbCrLf & vbCrLf & "Hi" & vbCrLf & "." & vbCrLf}).ToArray())
        Assert.True(WaitFor(Function() count() = before + 1, 10))

        'a send that fails shows its error, and the next message goes out
        Dim saved As String = GetSetting("RentaDor", "Accounts", "me@mail.example", "")
        ' The SMTP port in the saved account becomes 1, so the onward send fails.
        SaveSetting("RentaDor", "Accounts", "me@mail.example", saved.Replace("||" & SmtpPort & "||", "||1||"))
        Dim message As New MailMessage("me@mail.example", "friend@mail.example", "not sent", "Hi")
        Using client As New SmtpClient("127.0.0.1", 7500)
            client.Send(message)
        End Using
        ' The failure is shown as a message box, while the client's own send completes.
        Assert.NotNull(Answer(DialogResult.OK))
        SaveSetting("RentaDor", "Accounts", "me@mail.example", saved)
        Relay(False)
        ' Only the kept session and the last relay arrived, not the failed send.
        Assert.Equal(before + 2, count())
    End Sub

End Class
