''' <summary>
''' Checks signing in: good credentials open the Command Center as a free account and are saved,
''' while a wrong password or an empty field shows its message and saves nothing. The last test
''' starts the built program under Mono in its own folder, with credentials and one account written
''' into Mono's file-based settings under HOME, and drives its real windows through xdotool. There
''' the program must sign in by itself, greet on the account's port and quit from its menu with no
''' Error window.
''' </summary>
Public Class LoginTests

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub SignInWithGoodCredentialsOpensTheCommandCenterAndSavesThem()
        Run(Sub() Forms.frmLogin.Show())
        SignIn()
        Run(Sub()
                Assert.True(Forms.Form1.Visible)
                Assert.False(Forms.frmLogin.Visible)
                Assert.Equal(Email, GetSetting("RentaDor", "Auth", "Email", ""))
                Assert.Equal(Password, GetSetting("RentaDor", "Auth", "Password", ""))
                ' A first sign-in gives a free account, stores "enabled" as "true" by default and
                ' leaves the footer switch disabled.
                Assert.Equal("0", Forms.frmLogin.ispremium)
                Assert.True(Forms.Form1.cbOnOff.Checked)
                Assert.True(CBool(GetSetting("RentaDor", "Settings", "enabled", "")))
                Assert.False(Forms.Form1.cbFooter.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SignInWithAWrongPasswordOrAnEmptyFieldShowsAMessageAndSavesNothing()
        Run(Sub() Forms.frmLogin.Show())
        Post(Sub()
                 Forms.frmLogin.tbEmail.Text = Email
                 Forms.frmLogin.tbPassword.Text = "wrong"
                 Forms.frmLogin.btnSignIn.PerformClick()
             End Sub)
        ' The service's refusal text comes back as the reply and is shown as the error.
        Assert.Equal("Invalid email address or password.", Answer(DialogResult.OK))
        Post(Sub()
                 Forms.frmLogin.tbPassword.Text = ""
                 Forms.frmLogin.btnSignIn.PerformClick()
             End Sub)
        ' An empty password is refused before any request is sent, and neither failure saves
        ' credentials.
        Assert.Equal("You must enter your password.", Answer(DialogResult.OK))
        Run(Sub()
                Assert.True(Forms.frmLogin.Visible)
                Assert.Equal("", GetSetting("RentaDor", "Auth", "Email", ""))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheProgramSignsInByItselfAndFileQuitEndsItWithNoMessage()
        'the built program in its own process and folder, where Mono keeps its settings (HOME) and its account list
        Dim home As String = IO.Path.Combine(IO.Path.GetTempPath(), "rentador-start-" & Guid.NewGuid().ToString("N"))
        ' The SMTP password is encrypted with the program's own routine, matching how saved
        ' accounts hold it.
        Dim smtpPassword As String = Run(Function() Forms.Form1.EncryptRJ256("YOUR_32_CHAR_ENCRYPTION_KEY_HERE", "YOUR_32_CHAR_INITIAL_VECTOR_HERE", "smtp secret"))
        Saved(home, "auth", <values><value name="Email" type="string"><%= Email %></value><value name="Password" type="string"><%= Password %></value></values>)
        Saved(home, "accounts", <values><value name="me@mail.example" type="string"><%= "127.0.0.1||me||" & smtpPassword & "||" & SmtpPort & "||0||7590" %></value></values>)
        ' Under Mono on Linux this name is not rooted, so Combine places a file by that literal
        ' name in home, the program's working folder.
        IO.File.WriteAllText(IO.Path.Combine(home, "c:\rentador_ap.dat"), "me@mail.example||7590" & vbCrLf)
        ' UseShellExecute must be False for the environment variables below to apply.
        Dim start As New ProcessStartInfo("mono", IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/rentador.exe"))) With {.UseShellExecute = False, .WorkingDirectory = home}
        ' HOME points Mono at the settings written above.
        start.EnvironmentVariables("HOME") = home
        Using program As Process = Process.Start(start)
            Try
                ' The Command Center's title appears only once the saved credentials have signed
                ' in by themselves.
                Assert.True(WaitFor(Function() Windows("^RentaDor - Command Center$").Any(), 30))
                Using client As New Net.Sockets.TcpClient("127.0.0.1", 7590)
                    ' An SMTP greeting starting with "220 " shows that the account's listener on
                    ' 7590 is serving.
                    Assert.StartsWith("220 ", New IO.StreamReader(client.GetStream()).ReadLine())
                    Dim menu As String = Windows("^MenuStrip1$").Single()
                    ' Two clicks at fixed offsets in the menu strip, one second apart, pick File
                    ' and then Quit, as the test name says.
                    Xdotool("mousemove --window " & menu & " 18 10 click 1 sleep 1 mousemove --window " & menu & " 60 62 click 1")
                    ' The wait ends on exit or on an Error window, and no Error window may be
                    ' open.
                    Assert.True(WaitFor(Function() program.HasExited Or Windows("^Error$").Any(), 5))
                    Assert.Empty(Windows("^Error$"))
                End Using
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    'a section of the program's settings, as Mono keeps it under HOME
    Private Shared Sub Saved(home As String, section As String, values As XElement)
        Dim folder As String = IO.Path.Combine(home, ".mono/registry/CurrentUser/software/vb and vba program settings/rentador", section)
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "values.xml"), values.ToString())
    End Sub

    'the visible windows of the tests' display whose title matches
    Private Shared Function Windows(title As String) As String()
        Return Xdotool("search --onlyvisible --name """ & title & """")
    End Function

    'runs Debian's xdotool and gives the lines it prints
    Private Shared Function Xdotool(arguments As String) As String()
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Output is read to its end before WaitForExit, so a full pipe cannot stall xdotool.
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

End Class
