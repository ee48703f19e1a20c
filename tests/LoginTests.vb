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

End Class
