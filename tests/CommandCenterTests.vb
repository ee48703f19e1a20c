Imports System.Reflection

Public Class CommandCenterTests

    Public Sub New()
        Reset()
        SignIn()
    End Sub

    <Fact>
    Public Sub TheSwitchesSaveTheirSettingsAndTellTheService()
        Run(Sub()
                Forms.Form1.cbOnOff.Checked = False
                Assert.Equal("false", GetSetting("RentaDor", "Settings", "enabled", ""))
                Forms.Form1.cbOnOff.Checked = True
                Assert.Equal("true", GetSetting("RentaDor", "Settings", "enabled", ""))
                Forms.Form1.cbFooter.Checked = True
                Assert.Equal("1", GetSetting("RentaDor", "Settings", "hidefooter", ""))
                Forms.Form1.cbFooter.Checked = False
                Assert.Equal("0", GetSetting("RentaDor", "Settings", "hidefooter", ""))
                Forms.Form1.cbEmailNotify.Checked = True
                Assert.True(Account().Notifications)
                Forms.Form1.cbEmailNotify.Checked = False
                Assert.False(Account().Notifications)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheMenusHideAndShowTheCommandCenterAndSignOutAndTheLayoutComesBack()
        Run(Sub()
                ' Closing the Command Center hides it without disposing it, so its menu item can
                ' show it again.
                Forms.Form1.Close()
                Assert.False(Forms.Form1.Visible)
                Assert.False(Forms.Form1.IsDisposed)
                Forms.Form1.OpenCommandCenterToolStripMenuItem.PerformClick()
                Assert.True(Forms.Form1.Visible)

                'the user drags the window to a new place and size
                Forms.Form1.Bounds = New Drawing.Rectangle(30, 40, 800, 300)
                ' Setting Bounds in code raises no ResizeEnd, so the protected OnResizeEnd is
                ' invoked by reflection to stand for the end of the drag, the point where the
                ' layout is expected to be saved.
                GetType(Form).GetMethod("OnResizeEnd", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forms.Form1, {EventArgs.Empty})
                Forms.Form1.SignOutToolStripMenuItem.PerformClick()
                Assert.False(Forms.Form1.Visible)
                Assert.True(Forms.frmLogin.Visible)
                ' Sign out empties the fields and the saved credentials, so the next Shown does
                ' not sign in by itself.
                Assert.Equal("", Forms.frmLogin.tbEmail.Text & Forms.frmLogin.tbPassword.Text)
                Assert.Equal("", GetSetting("RentaDor", "Auth", "Email", "x") & GetSetting("RentaDor", "Auth", "Password", "x"))
                ' After sign out, an opened message waiting at the service must bring no popup.
                Opened("friend@mail.example", "After sign out")
                Forms.Form1.checkForReadEmails()
                Assert.Empty(VisiblePopups())
                ' The bounds are changed so the final check proves they come back from the saved
                ' layout on sign-in.
                Forms.Form1.Bounds = New Drawing.Rectangle(0, 0, 900, 400)
            End Sub)
        SignIn()
        Run(Sub() Assert.Equal(New Drawing.Rectangle(30, 40, 800, 300), Forms.Form1.Bounds))
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        Assert.True(ShowModal(Sub() Forms.Form1.AboutToolStripMenuItem.PerformClick(), Function() Forms.frmAbout))
        Run(Sub()
                Assert.Equal("RentaDor v" & rentador.frmLogin.CURRENTVERSION, Forms.frmAbout.lblVer.Text)
                Forms.frmAbout.Close()
            End Sub)
    End Sub

End Class
