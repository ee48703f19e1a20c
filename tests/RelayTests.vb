Imports System.Net.Mail
Imports MimeKit

Public Class RelayTests

    Public Sub New()
        Reset()
        SignIn()
        SaveAccount(7500)
    End Sub

    'sends through RentaDor's listener as a mail client does, and gives what reached the SMTP server
    Private Function Relay(html As Boolean) As MimeMessage
        Dim subject As String = "Hello " & Guid.NewGuid().ToString("N")
        Dim message As New MailMessage("me@mail.example", "friend@mail.example", subject, If(html, "<html><body><p>Hi there</p></body></html>", "Hi there"))
        message.IsBodyHtml = html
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
                                delivered = System.IO.Directory.GetFiles(System.IO.Path.Combine(Maildir, "new")).Select(Function(f) MimeMessage.Load(f)).FirstOrDefault(Function(m) m.Subject = subject)
                                Return delivered IsNot Nothing
                            End Function, 15))
        Return delivered
    End Function

    Private Function Tagged(subject As String) As ReadNotice.TrackedMessage
        SyncLock ReadNotice.Service.Accounts
            Return Account().Messages.FirstOrDefault(Function(m) m.Subject = subject)
        End SyncLock
    End Function

    <Fact>
    Public Sub PlainAndHtmlMailIsRelayedWithTheFooterAndTagged()
        For Each html As Boolean In {False, True}
            Dim delivered As MimeMessage = Relay(html)
            Assert.Equal("friend@mail.example", delivered.To.Mailboxes.Single().Address)
            Dim tag As ReadNotice.TrackedMessage = Tagged(delivered.Subject)
            Assert.NotNull(tag)
            Assert.Contains("Hi there", delivered.HtmlBody)
            Assert.DoesNotContain("." & vbLf, delivered.HtmlBody.Replace(vbCr, ""))
            Assert.Contains("imgtag.php?h=" & tag.Hash & """", delivered.HtmlBody)
            Assert.Contains("friend@mail.example", tag.Recipient)
            Assert.Contains("me@mail.example", tag.Sender)
        Next
    End Sub

    <Fact>
    Public Sub TheSwitchesChooseTheFooter()
        Run(Sub() Forms.Form1.cbFooter.Checked = True)
        Dim invisible As MimeMessage = Relay(True)
        Assert.Contains("imgtag.php?i=true&h=" & Tagged(invisible.Subject).Hash, invisible.HtmlBody)

        Run(Sub() Forms.Form1.cbOnOff.Checked = False)
        Dim untracked As MimeMessage = Relay(True)
        Assert.DoesNotContain("imgtag.php", untracked.HtmlBody)
        Assert.Null(Tagged(untracked.Subject))
        Run(Sub() Forms.Form1.cbOnOff.Checked = True)
    End Sub

End Class
