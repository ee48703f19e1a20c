Imports System.Net.NetworkInformation

Public Class AccountsTests

    ''' <summary>
    ''' Each test begins reset and signed in, with the accounts window shown modally from the
    ''' Command Center's menu.
    ''' </summary>
    Public Sub New()
        Reset()
        SignIn()
        Assert.True(ShowModal(Sub() Forms.Form1.ManageMyEmailAccountsToolStripMenuItem.PerformClick(), Function() Forms.frmAccounts))
    End Sub

    ''' <summary>
    ''' Polls the machine's active TCP listeners until one is on the port, giving up at WaitFor's
    ''' limit of 5; it shows that a saved account's local listener is up.
    ''' </summary>
    Private Shared Function Listening(port As Integer) As Boolean
        Return WaitFor(Function() IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpListeners().Any(Function(l) l.Port = port), 5)
    End Function

    Private Shared Function ListFile() As String()
        ' A missing list file counts as empty, so the checks hold before the first save.
        Return If(IO.File.Exists("c:\rentador_ap.dat"), IO.File.ReadAllLines("c:\rentador_ap.dat"), {})
    End Function

    <Fact>
    Public Sub AnAccountIsAddedCheckedSavedEditedAndRemoved()
        Assert.True(ShowModal(Sub() Forms.frmAccounts.btnAdd.PerformClick(), Function() Forms.frmManageAccount))
        ' A new account form starts with an empty email and local port 7500 while the list is
        ' still empty.
        Run(Sub()
                Assert.Empty(Forms.frmAccounts.lbAccounts.Items)
                Assert.Equal("", Forms.frmManageAccount.tbEmail.Text)
                Assert.Equal("7500", Forms.frmManageAccount.tbLocalPort.Text)
            End Sub)
        ' With the second Fill value empty the save is refused with the SMTP message, which is
        ' answered with OK.
        Post(Sub()
                 Fill("me@mail.example", "")
                 Forms.frmManageAccount.btnSaveChanges.PerformClick()
             End Sub)
        Assert.Equal("You must enter the SMTP address.", Answer(DialogResult.OK))
        Run(Sub()
                ' The refused save wrote neither the Accounts section (GetAllSettings gives
                ' Nothing for a missing section) nor the list file.
                Assert.Null(GetAllSettings("RentaDor", "Accounts"))
                Assert.Empty(ListFile())
                Forms.frmManageAccount.tbSMTP.Text = "127.0.0.1"
                Forms.frmManageAccount.btnSaveChanges.PerformClick()
            End Sub)
        Assert.True(WaitFor(Function() Run(Function() Not Forms.frmManageAccount.Modal), 5))
        Run(Sub()
                Assert.Equal({"me@mail.example"}, Forms.frmAccounts.lbAccounts.Items.Cast(Of String))
                ' The list file holds email and local port; the settings value splits on "||" into
                ' SMTP host, user name, password, SMTP port, "0" and local port.
                Assert.Equal({"me@mail.example||7500"}, ListFile())
                Dim saved() As String = Split(GetSetting("RentaDor", "Accounts", "me@mail.example", ""), "||")
                Assert.Equal({"127.0.0.1", "me", CStr(SmtpPort), "0", "7500"}, {saved(0), saved(1), saved(3), saved(4), saved(5)})
                ' The password field is left out of the equality and only checked not to hold the
                ' plain text, since accounts hold it encrypted (as LoginTests writes it with
                ' EncryptRJ256) and the edit form shows it decrypted.
                Assert.DoesNotContain("smtp secret", saved(2))
            End Sub)
        ' Saving starts a listener on the account's local port.
        Assert.True(Listening(7500))

        Run(Sub()
                ' Selecting and then clearing the selection must disable Edit and Remove; the row
                ' is selected again for the edit.
                Forms.frmAccounts.lbAccounts.SelectedIndex = 0
                Forms.frmAccounts.lbAccounts.SelectedIndex = -1
                Assert.False(Forms.frmAccounts.btnEdit.Enabled Or Forms.frmAccounts.btnRemove.Enabled)
                Forms.frmAccounts.lbAccounts.SelectedIndex = 0
            End Sub)
        Assert.True(ShowModal(Sub() Forms.frmAccounts.btnEdit.PerformClick(), Function() Forms.frmManageAccount))
        Run(Sub()
                Assert.Equal("me@mail.example", Forms.frmManageAccount.tbEmail.Text)
                ' The email cannot be changed on edit, being the key in both the settings and the
                ' list file.
                Assert.False(Forms.frmManageAccount.tbEmail.Enabled)
                Assert.Equal("smtp secret", Forms.frmManageAccount.tbPassword.Text)
                Assert.Equal("7500", Forms.frmManageAccount.tbLocalPort.Text)
                Forms.frmManageAccount.Close()
            End Sub)
        Assert.True(WaitFor(Function() Run(Function() Not Forms.frmManageAccount.Modal), 5))

        Post(Sub() Forms.frmAccounts.btnRemove.PerformClick())
        ' Remove asks for confirmation, answered Yes; the account must then vanish from the list
        ' box, the settings and the file.
        Assert.Equal("Are you sure you wish to remove this account?", Answer(DialogResult.Yes))
        Assert.True(WaitFor(Function() Run(Function() Forms.frmAccounts.lbAccounts.Items.Count = 0), 5))
        Run(Sub()
                Assert.Equal("", GetSetting("RentaDor", "Accounts", "me@mail.example", ""))
                Assert.Empty(ListFile())
                Forms.frmAccounts.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AFreeAccountHoldsOneAddressAndAPremiumOneMore()
        Assert.True(ShowModal(Sub() Forms.frmAccounts.btnAdd.PerformClick(), Function() Forms.frmManageAccount))
        Run(Sub()
                Fill("me@mail.example", "127.0.0.1")
                Forms.frmManageAccount.btnSaveChanges.PerformClick()
            End Sub)
        Assert.True(WaitFor(Function() Run(Function() Not Forms.frmManageAccount.Modal), 5))
        ' A free account already holding one address is refused a second one, and the account form
        ' stays hidden after answering No.
        Post(Sub() Forms.frmAccounts.btnAdd.PerformClick())
        Assert.StartsWith("Free accounts are limited to just one email address!", Answer(DialogResult.No))
        Run(Sub()
                Assert.False(Forms.frmManageAccount.Visible)
                Forms.frmAccounts.Close()
            End Sub)
        Assert.True(WaitFor(Function() Run(Function() Not Forms.frmAccounts.Modal), 5))

        ' Service.Accounts is shared, so this change lasts for the rest of the process; signing in
        ' again makes the login reply "1", which enables the footer switch.
        ReadNotice.Service.MakePremium(Email, True)
        Try
            SignIn()
            Run(Sub() Assert.True(Forms.Form1.cbFooter.Enabled))
            Assert.True(ShowModal(Sub() Forms.Form1.ManageMyEmailAccountsToolStripMenuItem.PerformClick(), Function() Forms.frmAccounts))
            Assert.True(ShowModal(Sub() Forms.frmAccounts.btnAdd.PerformClick(), Function() Forms.frmManageAccount))
            Run(Sub()
                    ' The second account's default local port is 7501, the one after the port in
                    ' use.
                    Assert.Equal("7501", Forms.frmManageAccount.tbLocalPort.Text)
                    Fill("work@mail.example", "127.0.0.1")
                    Forms.frmManageAccount.btnSaveChanges.PerformClick()
                End Sub)
            Assert.True(WaitFor(Function() Run(Function() Not Forms.frmManageAccount.Modal), 5))
            Run(Sub()
                    Assert.Equal({"me@mail.example", "work@mail.example"}, Forms.frmAccounts.lbAccounts.Items.Cast(Of String))
                    Forms.frmAccounts.Close()
                End Sub)
            Assert.True(Listening(7501))
        Finally
            ' Restored so later tests see a free account again.
            ReadNotice.Service.MakePremium(Email, False)
        End Try
    End Sub

End Class
