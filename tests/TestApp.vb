Imports System.Net
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Runs the program's forms on one thread with a message loop, as the program does, beside the
'read-notice stand-in (in this process) and aiosmtpd as the account's SMTP server.
Public Module TestApp
    'the plus goes to the service encoded, as the password's space and ampersand do
    Public Const Email As String = "user+tag@example.com"
    Public Const Password As String = "pa ss&word"
    Public Const SmtpPort As Integer = 2525
    Public ReadOnly Maildir As String = IO.Path.Combine(IO.Path.GetTempPath(), "rentador-tests-" & Guid.NewGuid().ToString("N"))
    Private ui As Control
    Private smtp As Process

    'the program's default form instances, which belong to the UI thread: use them inside Run
    Friend ReadOnly Property Forms As rentador.My.MyProject.MyForms
        Get
            Return rentador.My.MyProject.Forms
        End Get
    End Property

    Public Sub Start()
        If ui IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         ui = New Control()
                                         ui.CreateControl()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     ready.Set()
                                     Do 'the program's own start, run in a test, ends the loop when it quits
                                         Application.Run()
                                     Loop
                                 End Sub)
        thread.IsBackground = True
        thread.Start()
        If Not ready.WaitOne(30000) Then Throw New TimeoutException("the UI thread did not start")
        If failure IsNot Nothing Then Throw failure
        ReadNotice.Service.Start({Email, Password})
        'aiosmtpd ends with this process, when its standard input closes
        smtp = Process.Start(New ProcessStartInfo("/bin/sh", "-c ""/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:" & SmtpPort & " -c aiosmtpd.handlers.Mailbox " & Maildir & " & read x; kill $!""") With {.UseShellExecute = False, .RedirectStandardInput = True})
        WaitFor(Function() IO.Directory.Exists(Maildir), 10)
    End Sub

    'a clean user: nothing saved, no account list, no form open
    Public Sub Reset()
        Start()
        Run(Sub()
                Try
                    DeleteSetting("RentaDor")
                Catch ex As ArgumentException
                End Try
                IO.File.Delete("c:\rentador_ap.dat")
                SyncLock ReadNotice.Service.Accounts
                    Account().Messages.Clear()
                End SyncLock
                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) Not o.InvokeRequired).ToList()
                    If f.Modal Then f.Close() Else f.Hide()
                Next
            End Sub)
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Return CType(ui.Invoke(f), T)
    End Function

    Public Sub Run(a As Action)
        ui.Invoke(a)
    End Sub

    'starts what shows a modal window (ShowDialog, MsgBox) without waiting for it
    Public Sub Post(a As Action)
        ui.BeginInvoke(a)
    End Sub

    'answers the message box that the program shows, and gives its text
    Public Function Answer(result As DialogResult) As String
        Dim text As String = Nothing
        WaitFor(Function()
                    text = Run(Function()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                           f.DialogResult = result
                                           Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       End If
                                   Next
                                   Return Nothing
                               End Function)
                    Return text IsNot Nothing
                End Function, 10)
        Return text
    End Function

    Public Function WaitFor(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > deadline Then Return False
            Thread.Sleep(100)
        Loop
        Return True
    End Function

    'the service's account, as the stand-in keeps it
    Public Function Account() As ReadNotice.Account
        Return ReadNotice.Service.Accounts(Email)
    End Function

    'saves an account through frmManageAccount, whose Save starts its listener
    Public Sub SaveAccount(localPort As Integer)
        Run(Sub()
                Forms.frmManageAccount.Show()
                Fill("me@mail.example", "127.0.0.1")
                Forms.frmManageAccount.tbLocalPort.Text = CStr(localPort)
                Forms.frmManageAccount.btnSaveChanges.PerformClick()
            End Sub)
    End Sub

    'fills frmManageAccount's fields but the local port, with aiosmtpd as the SMTP server
    Public Sub Fill(email As String, smtp As String)
        Forms.frmManageAccount.tbEmail.Text = email
        Forms.frmManageAccount.tbSMTP.Text = smtp
        Forms.frmManageAccount.tbUsername.Text = "me"
        Forms.frmManageAccount.tbPassword.Text = "smtp secret"
        Forms.frmManageAccount.tbPort.Text = CStr(SmtpPort)
    End Sub

    'a message of the account tagged, then opened by its recipient, as the service sees them
    Public Sub Opened(recipient As String, subject As String)
        Dim hash As String = Guid.NewGuid().ToString("N")
        Using wc As New WebClient
            wc.DownloadString("http://www.readnotice.example/sw_tag.php?e=" & Uri.EscapeDataString(Email) & "&p=" & Uri.EscapeDataString(Password) & "&h=" & hash & "&subject=" & Uri.EscapeDataString(subject) & "&sender=me&recipient=" & Uri.EscapeDataString(recipient))
            wc.DownloadData("http://www.readnotice.example/imgtag.php?h=" & hash)
        End Using
    End Sub

    Public Function VisiblePopups() As List(Of rentador.frmPopup)
        Return Application.OpenForms.OfType(Of rentador.frmPopup).Where(Function(p) p.Visible).ToList()
    End Function

    'shows a modal window without waiting for it
    Public Function ShowModal(click As Action, window As Func(Of Form)) As Boolean
        'a dialog that was just closed ends its modal loop first
        WaitFor(Function() Run(Function() Not window().Modal), 10)
        Post(click)
        Return WaitFor(Function() Run(Function() window().Visible), 10)
    End Function

    'signs in through frmLogin as the user does
    Public Sub SignIn()
        Run(Sub()
                Forms.frmLogin.Show()
                Forms.frmLogin.tbEmail.Text = Email
                Forms.frmLogin.tbPassword.Text = Password
                Forms.frmLogin.btnSignIn.PerformClick()
            End Sub)
    End Sub
End Module
