Imports System.Threading
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Keeps the application in the tray and runs one loopback listener per configured account port,
''' each on its own background thread, using the shared threadport field to pass the port to the new
''' thread. Each listener speaks just enough SMTP to collect one message per connection. It then
''' finds the sending account by port, appends an HTML footer image carrying an MD5 time token, and
''' relays the message through that account's real SMTP server with MailBee. Afterwards it reports
''' the token, subject, sender and recipients to a remote web service. A timer polls the same
''' service and shows a stack of popups for each read notice it returns.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Hands a port to a new listener thread: set before createThread, read by StartListening when
    ''' it builds its endpoint. The one-second sleep in startAllThreads spaces out the assignments
    ''' so that each started thread reads the value set for it.
    ''' </summary>
    Public Shared threadport As Integer

    Private Sub Form1_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Sign-out hides the tray icon, so reactivating the form shows it again.
        trayIcon.Visible = True
    End Sub
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing only hides the form and cancels the close, so the listeners keep running; the
        ' exit menu items close frmLogin instead.
        Me.Hide()
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Ports that already have a listener thread; shared by all instances, and entries are only
    ''' ever added.
    ''' </summary>
    Private Shared listeningPorts As New List(Of Integer)

    Public Sub createThread()
        'one listener a port: saving an edited account asks again for the same port
        If listeningPorts.Contains(threadport) Then Return
        listeningPorts.Add(threadport)
        Dim t As New Thread(AddressOf StartListening)
        ' Background threads do not keep the process alive once the forms have closed.
        t.IsBackground = True
        t.Start()
    End Sub

    Function startAllThreads()
        'start all accounts
        Dim filename = "c:\rentador_ap.dat"
        If System.IO.File.Exists(filename) Then
            Dim objReader As New System.IO.StreamReader(filename)
            Dim mylist As New ArrayList
            Do While objReader.Peek() <> -1
                mylist.Add(objReader.ReadLine())
            Loop
            objReader.Close()

            For Each s As String In mylist
                Dim parts() As String = Split(s, "||")
                ' Implicit String-to-Integer conversion; a non-numeric port field throws here.
                threadport = parts(1)
                Me.createThread()
                Threading.Thread.Sleep(1000)
            Next
        End If
    End Function

    Public Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Show the tray icon
        trayIcon.Visible = True
        ' Listeners start before the main page loads and before the first read check.
        Me.startAllThreads()

        Dim sEmail As String = GetSetting("RentaDor", "Auth", "Email", "")
        Dim sPass As String = GetSetting("RentaDor", "Auth", "Password", "")

        Dim sUrlEncodedPass As String = System.Web.HttpUtility.UrlEncode(sPass)

        ' The stored credentials go URL-encoded into the query string of the page shown in wbMain.
        wbMain.Navigate("http://www.readnotice.example/sw_main.php?e=" & System.Web.HttpUtility.UrlEncode(sEmail) & "&p=" & sUrlEncodedPass)

        'check for read emails
        checkForReadEmails()
    End Sub

    Public Sub StartListening()
        ' VB array bounds are inclusive, so this buffer holds 1025 bytes.
        Dim bytes As [Byte]() = New [Byte](1024) {}
        Dim data As String = Nothing

        Dim listener As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim localAddress As IPAddress = IPAddress.Parse("127.0.0.1")
        Dim localEndPoint As New IPEndPoint(localAddress, threadport)

        Try
            listener.Bind(localEndPoint)
            listener.Listen(10)

            While True
                Console.WriteLine("Thread started. Waiting for connection..")
                ' Accept blocks, and connections are served one after another; later clients wait
                ' in the backlog of 10 set above.
                Dim handler As Socket = listener.Accept()
                Try
                Console.WriteLine("Incoming connection..")
                Dim intLen As Integer
                Dim recipient As String
                Dim email As String = Nothing

                handler.Send(System.Text.Encoding.ASCII.GetBytes("220 Test SMTP Service ready" & vbCrLf))
                While True
                    bytes = New [Byte](1024) {}
                    ' On timeout Receive throws, the inner Catch shows the error, and the loop
                    ' goes on to the next connection.
                    handler.ReceiveTimeout = 30000
                    intLen = handler.Receive(bytes)
                    If intLen = 0 Then Exit While
                    data = System.Text.Encoding.ASCII.GetString(bytes, 0, intLen)
                    Console.WriteLine("Text received : {0}", data)

                    'parse to get command
                    Dim scmd As String = Mid(data, 1, 4).ToUpper
                    Select Case scmd
                        Case "HELO"
                            handler.Send(System.Text.Encoding.ASCII.GetBytes("250 OK" & vbCrLf))
                        Case "EHLO"
                            handler.Send(System.Text.Encoding.ASCII.GetBytes("250 OK" & vbCrLf))
                        Case "MAIL"
                            handler.Send(System.Text.Encoding.ASCII.GetBytes("250 OK" & vbCrLf))
                        Case "RCPT"
                            ' Skips the 8 characters of "RCPT TO:".
                            recipient = data.Substring(8).Trim
                            handler.Send(System.Text.Encoding.ASCII.GetBytes("250 OK" & vbCrLf))
                        Case "DATA"
                            handler.Send(System.Text.Encoding.ASCII.GetBytes("354 Start mail input" & vbCrLf))
                        Case "QUIT"
                            handler.Send(System.Text.Encoding.ASCII.GetBytes("221 Service closing transmission channel" & vbCrLf))
                            Exit While
                        ' Any chunk that does not start with a known verb is taken as the start of
                        ' the message after DATA. Chunks are appended until the CRLF.CRLF
                        ' terminator appears, and then 250 is sent.
                        Case Else
                            email = ""
                            While True
                                email = email & data
                                If email.Contains(vbCrLf & "." & vbCrLf) Then
                                    Exit While
                                End If
                                intLen = handler.Receive(bytes)
                                ' If the peer closes mid-message, Exit Try skips the relay and the
                                ' report; Finally still closes the handler.
                                If intLen = 0 Then Exit Try
                                data = System.Text.Encoding.ASCII.GetString(bytes, 0, intLen)
                            End While

                            handler.Send(System.Text.Encoding.ASCII.GetBytes("250 OK" & vbCrLf))
                    End Select
                End While

                handler.Shutdown(SocketShutdown.Both)
                handler.Close()
                log("Connection closed")
                ' VB treats "" as equal to Nothing, so an empty message is also skipped.
                If email = Nothing Then Continue While


                ' Set port
                Dim iPort As Integer = localEndPoint.Port


                'find out which sender, from saved configs (targeting the intercept port returns the sender we use to send via SMTP)
                Dim MailSender As String
                Dim filename = "c:\rentador_ap.dat"
                If System.IO.File.Exists(filename) Then
                    Dim objReader As New System.IO.StreamReader(filename)
                    Dim mylist As New ArrayList
                    Do While objReader.Peek() <> -1
                        mylist.Add(objReader.ReadLine())
                    Loop
                    objReader.Close()

                    ' Every line is checked and no loop exit is taken, so the last line whose port
                    ' matches sets the sender.
                    For Each s As String In mylist
                        Dim parts() As String = Split(s, "||")
                        If iPort = parts(1) Then
                            MailSender = parts(0)
                        End If
                    Next
                End If

                'get the config information about the sender email address
                Dim smailSenderConfig As String = GetSetting("RentaDor", "Accounts", MailSender, "")
                Dim sMailSenderConfigParts() As String = Split(smailSenderConfig, "||")
                Dim smtpAdr As String = sMailSenderConfigParts(0)
                Dim smtpUsername As String = sMailSenderConfigParts(1)
                Dim smtpPassword As String = sMailSenderConfigParts(2)
                Dim smtpPort As String = sMailSenderConfigParts(3)
                Dim smtpUseTLS As String = sMailSenderConfigParts(4)


                'decrypt password
                Dim sDecryptedPassword As String = DecryptRJ256("YOUR_32_CHAR_ENCRYPTION_KEY_HERE", "YOUR_32_CHAR_INITIAL_VECTOR_HERE", smtpPassword)

                MailBee.SmtpMail.Smtp.LicenseKey = "YOUR_MAILBEE_LICENSE_KEY"

                'set up smtp stuff
                Dim SMT As New MailBee.SmtpMail.Smtp
                Dim SS As MailBee.SmtpMail.SmtpServer
                SS = New MailBee.SmtpMail.SmtpServer(smtpAdr, smtpUsername, sDecryptedPassword)
                SS.Port = smtpPort

                ' A TLS flag of "1" turns on STARTTLS; any other value leaves MailBee's default
                ' mode.
                If smtpUseTLS = "1" Then
                    SS.SslMode = MailBee.Security.SslStartupMode.UseStartTls
                End If

                SMT.SmtpServers.Add(SS)

                'load the message
                System.IO.File.WriteAllText("c:\tmp_rentador" & iPort & ".txt", email)
                SMT.Message.LoadMessage("c:\tmp_rentador" & iPort & ".txt")
                System.IO.File.Delete("c:\tmp_rentador" & iPort & ".txt")

                'get the body
                Dim sBodyHtml As String = SMT.Message.BodyHtmlText
                Dim sBodyPlain As String = SMT.Message.BodyPlainText

                ' When there is no HTML part, the plain text is wrapped and converted. For example
                ' "Hi\r\nBye\r\n.\r\n" becomes "<html><body>Hi<br/>Bye</body></html>".
                If sBodyHtml = Nothing Then
                    sBodyHtml = sBodyPlain

                    'we need a valid html page to do this. Outlook adds some stuff if you create it in outlook so we will add the wrapper
                    sBodyHtml = "<body>" & sBodyHtml & "</body>"
                    sBodyHtml = "<html>" & sBodyHtml & "</html>"

                    'remove the newline period when sending as plain text
                    sBodyHtml = Replace(sBodyHtml, vbCrLf & "." & vbCrLf, Nothing)
                    sBodyHtml = Replace(sBodyHtml, vbCrLf, "<br/>")
                End If

                'remove the newline period when sending as plain text
                sBodyPlain = Replace(sBodyPlain, vbCrLf & "." & vbCrLf, Nothing)
                sBodyHtml = Replace(sBodyHtml, vbCrLf & "." & vbCrLf, Nothing)


                'get datetime
                Dim sDateTimeEncrypted As String = md5encrypt(Now)

                'generate footer
                Dim sFooter As String = "<br/><br/><br/><a href=""http://www.readnotice.example""><img src=""http://www.readnotice.example/imgtag.php?h=" & sDateTimeEncrypted & """ alt=""Powered By RentaDor"" title=""Powered By RentaDor"" border=""0"" /></a>"

                'check if should hide footer
                If GetSetting("RentaDor", "Settings", "hidefooter", "") = "1" Then
                    ' With hidefooter set to "1", the visible linked badge is replaced by a 1x1
                    ' image with no link or text.
                    sFooter = "<br/><br/><br/><img src=""http://www.readnotice.example/imgtag.php?i=true&h=" & sDateTimeEncrypted & """ border=""0"" width=""1"" height=""1"" />"
                End If

                'add footer
                If GetSetting("RentaDor", "Settings", "enabled", "") Then
                    ' The footer goes before the first "</body>", matched case-insensitively, or
                    ' at the end if there is none. In "<html><body>Hi</body></html>" the index is
                    ' 14.
                    Dim iBodyEnd As Integer = sBodyHtml.IndexOf("</body>", StringComparison.OrdinalIgnoreCase)
                    If iBodyEnd < 0 Then iBodyEnd = sBodyHtml.Length
                    sBodyHtml = sBodyHtml.Insert(iBodyEnd, sFooter)
                End If


                'replace body
                SMT.Message.BodyHtmlText = sBodyHtml
                SMT.Message.BodyPlainText = sBodyPlain


                'get other stuff used in database
                Dim sSubject As String = SMT.Message.Subject
                Dim sRecipientText As String = SMT.Message.To.AsString
                Dim sSenderText As String = SMT.Message.From.AsString

                'contact the rentador database
                Dim wc As New WebClient

                'get the config information about rentador
                Dim sEmail As String = GetSetting("RentaDor", "Auth", "Email", "")
                Dim sPass As String = GetSetting("RentaDor", "Auth", "Password", "")

                Dim sUrlEncodedPass As String = System.Web.HttpUtility.UrlEncode(sPass)

                ' Sending comes before the report, so a failed send throws before anything is
                ' reported.
                SMT.Send()

                If GetSetting("RentaDor", "Settings", "enabled", "") Then

                    'post http request
                    Dim sResult As String = wc.DownloadString("http://www.readnotice.example/sw_tag.php?e=" & System.Web.HttpUtility.UrlEncode(sEmail) & "&p=" & sUrlEncodedPass & "&h=" & sDateTimeEncrypted & "&subject=" & System.Web.HttpUtility.UrlEncode(sSubject) & "&sender=" & System.Web.HttpUtility.UrlEncode(sSenderText) & "&recipient=" & System.Web.HttpUtility.UrlEncode(sRecipientText))

                    ' The service answers "250 OK" on success; any other reply is shown to the
                    ' user as is.
                    If Not sResult = "250 OK" Then
                        MsgBox(sResult)
                    End If
                End If

                Catch e As ThreadAbortException
                Catch e As Exception
                    Console.WriteLine(e.ToString())
                    MsgBox(e.Message, MsgBoxStyle.Critical, "Error")
                Finally
                    handler.Close()
                End Try
            End While

        Catch e As ThreadAbortException
        Catch e As Exception
            Console.WriteLine(e.ToString())
            MsgBox(e.Message, MsgBoxStyle.Critical, "Error")
        Finally
            listener.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Marshals to the UI thread, because listener threads call this and controls may only be
    ''' touched by their creating thread. Text is appended with no separator.
    ''' </summary>
    Private Sub log(outputdata As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New Action(Of String)(AddressOf log)
            Me.Invoke(d, New Object() {[outputdata]})
        Else
            tbConsole.Text = tbConsole.Text & [outputdata]
        End If
    End Sub

    ''' <summary>
    ''' Encodes Source with the system ANSI code page, hashes it with MD5 and returns 32 lowercase
    ''' hex digits; null or empty input throws.
    ''' </summary>
    Public Function md5encrypt(Source As String) As String

        Dim sb As New System.Text.StringBuilder()
        If String.IsNullOrEmpty(Source) Then Throw New ArgumentNullException()
        Dim data As Byte() = System.Text.Encoding.Default.GetBytes(Source)
        data = System.Security.Cryptography.MD5.Create().ComputeHash(data)
        For i As Integer = 0 To data.Length - 1
            sb.Append(data(i).ToString("x2"))
        Next
        Return sb.ToString()
    End Function

    Private Sub SignOutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SignOutToolStripMenuItem.Click

        'clear the login form
        frmLogin.tbEmail.Text = Nothing
        frmLogin.tbPassword.Text = Nothing

        'Unset saved values
        SaveSetting("RentaDor", "Auth", "Email", "")
        SaveSetting("RentaDor", "Auth", "Password", "")

        'True Signout
        frmLogin.Show()
        frmLogin.BringToFront()
        trayIcon.Visible = False
        Me.Hide()

    End Sub

    ''' <summary>
    ''' The 740x240 minimum applies only in Normal state. The three checkboxes are laid out from the
    ''' right: cbFooter sits 29 px from the edge, and each next one 10 px to the left of the
    ''' previous.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        'Auto size buttons top right
        If Me.WindowState = FormWindowState.Normal Then
            If Me.Width < 740 Then Me.Width = 740
            If Me.Height < 240 Then Me.Height = 240
        End If

        wbMain.Width = Me.Width - 16
        wbMain.Height = Me.Height - wbMain.Top - 38 - 22

        cbFooter.Left = Me.Width - 29 - cbFooter.Width
        cbEmailNotify.Left = cbFooter.Left - cbEmailNotify.Width - 10
        cbOnOff.Left = cbEmailNotify.Left - cbOnOff.Width - 10

    End Sub

    ''' <summary>
    ''' Uses Rijndael with a 256-bit block, which is not the 128-bit AES block, in CBC mode with
    ''' zero padding. Key and IV are ASCII bytes and must each be 32 bytes. Trailing NULs from the
    ''' padding are trimmed.
    ''' </summary>
    Function DecryptRJ256(ByVal prm_key As String, ByVal prm_iv As String, ByVal prm_text_to_decrypt As String)
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Key, IV, inputData As Byte()
        Dim DecryptionStream As System.Security.Cryptography.CryptoStream
        Dim encryptedText As System.IO.MemoryStream
        AES.Padding = System.Security.Cryptography.PaddingMode.Zeros
        AES.Mode = System.Security.Cryptography.CipherMode.CBC
        AES.KeySize = 256
        AES.BlockSize = 256
        Key = System.Text.Encoding.ASCII.GetBytes(prm_key)
        IV = System.Text.Encoding.ASCII.GetBytes(prm_iv)
        Dim Decryptor As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor(Key, IV)
        inputData = Convert.FromBase64String(prm_text_to_decrypt)
        ' Declared with upper bound inputData.Length, so it is one byte longer than the
        ' ciphertext; the spare zero byte is removed by the TrimEnd below.
        Dim DecryptedBytes(inputData.Length) As Byte
        encryptedText = New System.IO.MemoryStream(inputData)
        DecryptionStream = New System.Security.Cryptography.CryptoStream(encryptedText, Decryptor, System.Security.Cryptography.CryptoStreamMode.Read)
        DecryptionStream.Read(DecryptedBytes, 0, DecryptedBytes.Length)
        Return System.Text.Encoding.ASCII.GetString(DecryptedBytes).TrimEnd(Chr(0))
    End Function

    ''' <summary>
    ''' Counterpart of DecryptRJ256 with the same settings. Because of zero padding, any trailing
    ''' NUL characters in the plaintext are lost on a round trip.
    ''' </summary>
    Function EncryptRJ256(ByVal prm_key As String, ByVal prm_iv As String, ByVal prm_text_to_encrypt As String)
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim encryptedText As System.IO.MemoryStream
        Dim CryptoStream As System.Security.Cryptography.CryptoStream
        Dim InputData, Key, IV As Byte()
        AES.Padding = System.Security.Cryptography.PaddingMode.Zeros
        AES.Mode = System.Security.Cryptography.CipherMode.CBC
        AES.KeySize = 256
        AES.BlockSize = 256
        Key = System.Text.Encoding.ASCII.GetBytes(prm_key)
        IV = System.Text.Encoding.ASCII.GetBytes(prm_iv)
        Dim Encryptor As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor(Key, IV)
        encryptedText = New System.IO.MemoryStream
        CryptoStream = New System.Security.Cryptography.CryptoStream(encryptedText, Encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
        InputData = System.Text.Encoding.ASCII.GetBytes(prm_text_to_encrypt)
        CryptoStream.Write(InputData, 0, InputData.Length)
        CryptoStream.FlushFinalBlock()
        Return System.Convert.ToBase64String(encryptedText.ToArray)
    End Function

    Private Sub ExitRentaDorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitRentaDorToolStripMenuItem.Click

        ' This is the exit path, because closing Form1 itself is always cancelled.
        frmLogin.Close()

    End Sub

    Private Sub trayIcon_MouseDown(sender As Object, e As MouseEventArgs) Handles trayIcon.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'When user left clicks icon
            OpenCommandCenterToolStripMenuItem.PerformClick()
        End If
    End Sub


    Private Sub OpenCommandCenterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenCommandCenterToolStripMenuItem.Click
        Me.Show()
        Me.BringToFront()
        Me.Focus()
        ' Restores the window if it was minimized as well as showing it.
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub QuitRentaDorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitRentaDorToolStripMenuItem.Click
        frmLogin.Close()
    End Sub

    Private Sub ManageEmailAccountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageEmailAccountsToolStripMenuItem.Click
        ' Managing email accounts goes through a full sign-out back to the login form.
        SignOutToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ManageMyEmailAccountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageMyEmailAccountsToolStripMenuItem.Click
        frmAccounts.ShowDialog()
    End Sub

    Private Sub trayIcon_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles trayIcon.MouseDoubleClick
        'Don't do anything 
    End Sub

    Private Sub tmrReadCheck_Tick(sender As System.Object, e As System.EventArgs) Handles tmrReadCheck.Tick
        ' Polls the service for read notices on every timer tick, in addition to the call made at
        ' load.
        Me.checkForReadEmails()
    End Sub

    ''' <summary>
    ''' Always returns Nothing and skips the request when no email is stored. A "250 OK" reply means
    ''' nothing to show. Any other reply is CRLF-separated lines of "recipient#|||#subject", each
    ''' shown in its own popup unless enable_popups is "0". Errors, including network failures, are
    ''' shown in a message box.
    ''' </summary>
    Public Function checkForReadEmails()
        Try
            Dim sEmail As String = GetSetting("RentaDor", "Auth", "Email", "")
            Dim sPass As String = GetSetting("RentaDor", "Auth", "Password", "")
            Dim sUrlEncodedPass As String = System.Web.HttpUtility.UrlEncode(sPass)

            If sEmail = "" Then Return Nothing

            Dim wc As New WebClient
            Dim sResult As String = wc.DownloadString("http://www.readnotice.example/sw.php?a=checkforread&e=" & System.Web.HttpUtility.UrlEncode(sEmail) & "&p=" & sUrlEncodedPass)
            If Not sResult = "250 OK" Then
                If Not GetSetting("RentaDor", "Settings", "enable_popups", "") = "0" Then
                    'the popup message form
                    Dim msgParts() As String = Split(sResult, vbCrLf)
                    ' The first popup goes in the bottom-right corner of the primary screen's
                    ' working area.
                    Dim xPos As Integer = Screen.PrimaryScreen.WorkingArea.Width - frmPopup.Width
                    Dim yPos As Integer = Screen.PrimaryScreen.WorkingArea.Height - frmPopup.Height
                    For Each s As String In msgParts
                        ' Skips lines of 0 or 1 character, such as the empty piece after a
                        ' trailing CRLF.
                        If s.Length > 1 Then
                            Dim sParts() As String = Split(s, "#|||#")
                            Dim tmpPopup As New frmPopup
                            ' Maps the popup_duration setting to milliseconds; an unset or unknown
                            ' value gives 10000.
                            Select Case GetSetting("RentaDor", "Settings", "popup_duration", "")
                                Case "5 seconds"
                                    tmpPopup.tmrTimeout.Interval = 5000
                                Case "15 seconds"
                                    tmpPopup.tmrTimeout.Interval = 15000
                                Case "30 seconds"
                                    tmpPopup.tmrTimeout.Interval = 30000
                                Case "1 minute"
                                    tmpPopup.tmrTimeout.Interval = 60000
                                Case "5 minutes"
                                    tmpPopup.tmrTimeout.Interval = 300000
                                Case "10 minutes"
                                    tmpPopup.tmrTimeout.Interval = 600000
                                Case "15 minutes"
                                    tmpPopup.tmrTimeout.Interval = 900000
                                Case "30 minutes"
                                    tmpPopup.tmrTimeout.Interval = 1800000
                                Case "1 hour"
                                    tmpPopup.tmrTimeout.Interval = 3600000
                                Case Else
                                    tmpPopup.tmrTimeout.Interval = 10000
                            End Select

                            tmpPopup.lblRecipient.Text = sParts(0)
                            tmpPopup.lblSubject.Text = sParts(1)
                            tmpPopup.Show()
                            tmpPopup.Opacity = 0
                            tmpPopup.Left = xPos
                            tmpPopup.Top = yPos
                            ' Each further popup is shifted left by one popup width, using the
                            ' default instance's width.
                            xPos = xPos - frmPopup.Width
                        End If
                    Next
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Function

    Private Sub cbOnOff_CheckedChanged(sender As Object, e As EventArgs) Handles cbOnOff.CheckedChanged
        If cbOnOff.CheckState = CheckState.Checked Then
            ' Stored as "true"/"false" text, which the footer and report steps convert back to
            ' Boolean.
            SaveSetting("RentaDor", "Settings", "enabled", "true")
        Else
            SaveSetting("RentaDor", "Settings", "enabled", "false")
        End If
    End Sub

    Private Sub cbEmailNotify_CheckedChanged(sender As Object, e As EventArgs) Handles cbEmailNotify.CheckedChanged
        Dim sEmail As String = GetSetting("RentaDor", "Auth", "Email", "")
        Dim sPass As String = GetSetting("RentaDor", "Auth", "Password", "")
        Dim sUrlEncodedPass As String = System.Web.HttpUtility.UrlEncode(sPass)

        Dim wc As New WebClient
        Dim sResult As String

        ' Only tells the service; the reply in sResult is not checked.
        If cbEmailNotify.CheckState = CheckState.Checked Then
            sResult = wc.DownloadString("http://www.readnotice.example/sw.php?a=changeemailnotificationstatus&e=" & System.Web.HttpUtility.UrlEncode(sEmail) & "&p=" & sUrlEncodedPass & "&notifications=1")
        Else
            sResult = wc.DownloadString("http://www.readnotice.example/sw.php?a=changeemailnotificationstatus&e=" & System.Web.HttpUtility.UrlEncode(sEmail) & "&p=" & sUrlEncodedPass & "&notifications=0")
        End If
    End Sub

    Private Sub cbFooter_CheckedChanged(sender As Object, e As EventArgs) Handles cbFooter.CheckedChanged
        If cbFooter.CheckState = CheckState.Checked Then
            ' "1" switches the relay from the visible badge to the hidden 1x1 image.
            SaveSetting("RentaDor", "Settings", "hidefooter", "1")
        Else
            SaveSetting("RentaDor", "Settings", "hidefooter", "0")
        End If
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        frmSettings.ShowDialog()
    End Sub

    Private Sub OnlineHelpSupportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnlineHelpSupportToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.readnotice.example/help")
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' ResizeEnd also fires after the user moves the form, so position and size are saved in both
    ''' cases.
    ''' </summary>
    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        'save window size
        SaveSetting("RentaDor", "Layout", "top", CStr(Me.Top))
        SaveSetting("RentaDor", "Layout", "left", CStr(Me.Left))
        SaveSetting("RentaDor", "Layout", "width", CStr(Me.Width))
        SaveSetting("RentaDor", "Layout", "height", CStr(Me.Height))

    End Sub
End Class
