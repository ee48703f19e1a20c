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
        Assert.Equal("Invalid email address or password.", Answer(DialogResult.OK))
        Post(Sub()
                 Forms.frmLogin.tbPassword.Text = ""
                 Forms.frmLogin.btnSignIn.PerformClick()
             End Sub)
        Assert.Equal("You must enter your password.", Answer(DialogResult.OK))
        Run(Sub()
                Assert.True(Forms.frmLogin.Visible)
                Assert.Equal("", GetSetting("RentaDor", "Auth", "Email", ""))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheStartSignsInWithTheSavedCredentialsAndQuitEndsTheProgram()
        Run(Sub()
                SaveSetting("RentaDor", "Auth", "Email", Email)
                SaveSetting("RentaDor", "Auth", "Password", Password)
            End Sub)
        Dim ended As Boolean = False
        Post(Sub()
                 Forms.frmLogin.Dispose()
                 Dim program As New rentador.My.MyApplication()
                 program.Run({})
                 ended = True
             End Sub)
        Assert.True(WaitFor(Function() Run(Function() Forms.Form1.Visible And Not Forms.frmLogin.Visible And Forms.frmLogin.tbEmail.Text = Email), 10))
        Post(Sub() Forms.Form1.QuitRentaDorToolStripMenuItem.PerformClick())
        Assert.True(WaitFor(Function() ended, 10))
    End Sub

End Class
