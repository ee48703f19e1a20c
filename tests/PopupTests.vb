''' <summary>
''' Checks the read-notice popups. Two opened messages give two popups, the first against the right
''' edge of the work area and the second one popup width to its left, each fading to full opacity
''' and closing after the saved duration. The settings window sets that duration or turns popups
''' off. Each test starts reset and signed in.
''' </summary>
Public Class PopupTests

    Public Sub New()
        Reset()
        SignIn()
    End Sub

    <Fact>
    Public Sub OpenedMailShowsPopupsSideBySideThatFadeInAndClose()
        Dim popups As List(Of rentador.frmPopup) = Run(Function()
                                                          ' "5 seconds" becomes a 5000 ms timeout interval,
                                                          ' checked below.
                                                          SaveSetting("RentaDor", "Settings", "popup_duration", "5 seconds")
                                                          Opened("first@mail.example", "First")
                                                          Opened("second@mail.example", "Second")
                                                          Forms.Form1.checkForReadEmails()
                                                          Return VisiblePopups()
                                                      End Function)
        Run(Sub()
                Assert.Equal({"first@mail.example", "second@mail.example"}, popups.Select(Function(p) p.lblRecipient.Text))
                Assert.Equal({"First", "Second"}, popups.Select(Function(p) p.lblSubject.Text))
                Assert.Equal(Screen.PrimaryScreen.WorkingArea.Width - Forms.frmPopup.Width, popups(0).Left)
                Assert.Equal(popups(0).Left - Forms.frmPopup.Width, popups(1).Left)
                Assert.Equal(5000, popups(0).tmrTimeout.Interval)
            End Sub)
        ' From Opacity 0, ten fade ticks of 0.1 reach 1 within the wait.
        Assert.True(WaitFor(Function() Run(Function() popups.All(Function(p) p.Opacity = 1)), 4))
        ' The wait of 8 outlasts the 5-second timeout, after which each popup is closed and
        ' disposed.
        Assert.True(WaitFor(Function() Run(Function() popups.All(Function(p) p.IsDisposed)), 8))
    End Sub

    <Fact>
    Public Sub SettingsChooseThePopupDurationOrNoPopups()
        Assert.True(ShowModal(Sub() Forms.Form1.SettingsToolStripMenuItem.PerformClick(), Function() Forms.frmSettings))
        Run(Sub()
                Assert.True(Forms.frmSettings.cbPopups.Checked)
                ' Defaults shown when nothing is saved: popups on, "10 seconds".
                Assert.Equal("10 seconds", Forms.frmSettings.cbDuration.SelectedItem)
                Forms.frmSettings.cbDuration.SelectedItem = "1 minute"
                Forms.frmSettings.btnSave.PerformClick()
            End Sub)
        Dim popup As rentador.frmPopup = Run(Function()
                                                Opened("friend@mail.example", "Minute")
                                                Forms.Form1.checkForReadEmails()
                                                Return VisiblePopups().Single()
                                            End Function)
        ' "1 minute" becomes 60000 ms.
        Run(Sub() Assert.Equal(60000, popup.tmrTimeout.Interval))

        Assert.True(ShowModal(Sub() Forms.Form1.SettingsToolStripMenuItem.PerformClick(), Function() Forms.frmSettings))
        Run(Sub()
                Assert.Equal("1 minute", Forms.frmSettings.cbDuration.SelectedItem)
                Forms.frmSettings.cbPopups.Checked = False
                Forms.frmSettings.btnSave.PerformClick()
            End Sub)
        Run(Sub()
                popup.Close()
                Opened("friend@mail.example", "None")
                Forms.Form1.checkForReadEmails()
                ' With popups off, an opened message shows none, and "0" is saved.
                Assert.Empty(VisiblePopups())
                Assert.Equal("0", GetSetting("RentaDor", "Settings", "enable_popups", ""))
            End Sub)
    End Sub

End Class
