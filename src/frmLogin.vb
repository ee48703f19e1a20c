Imports System.Net

Public Class frmLogin

    ''' <summary>
    ''' The About window shows this value after "RentaDor v".
    ''' </summary>
    Public Const CURRENTVERSION As String = "1.0"
    ''' <summary>
    ''' The service's reply, "0" or "1", kept as text; it stays "0" until a sign-in succeeds.
    ''' </summary>
    Public ispremium As String = "0"

    Private Sub frmLogin_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'sign in by itself with the saved email and password
        tbEmail.Text = GetSetting("RentaDor", "Auth", "Email", "")
        tbPassword.Text = GetSetting("RentaDor", "Auth", "Password", "")
        ' PerformClick runs the full sign-in, so bad saved credentials show the usual error and
        ' the window stays open.
        If tbEmail.Text <> "" And tbPassword.Text <> "" Then btnSignIn.PerformClick()
    End Sub

    Private Sub btnSignIn_Click(sender As Object, e As EventArgs) Handles btnSignIn.Click
        Try

            ' Err.Raise throws with this text as the Message, so every failure, including the
            ' service's reply and network errors, reaches the one MsgBox in the Catch.
            If tbEmail.Text.Length < 1 Then Err.Raise(1, , "You must enter your email address.")
            If tbPassword.Text.Length < 1 Then Err.Raise(1, , "You must enter your password.")

            'the service answers the premium flag, or its message
            Dim wc As New WebClient
            ' URL-encoding keeps characters such as & or + intact; any reply but "0" or "1" is
            ' taken as the error text to show.
            Dim sResult As String = wc.DownloadString("http://www.readnotice.example/sw.php?a=login&e=" & System.Web.HttpUtility.UrlEncode(tbEmail.Text) & "&p=" & System.Web.HttpUtility.UrlEncode(tbPassword.Text))
            If sResult <> "0" And sResult <> "1" Then Err.Raise(1, , sResult)

            ispremium = sResult
            ' Saved only after an accepted reply, so a failed attempt keeps the stored credentials
            ' as they were.
            SaveSetting("RentaDor", "Auth", "Email", tbEmail.Text)
            SaveSetting("RentaDor", "Auth", "Password", tbPassword.Text)

            'the switches show the saved settings
            If GetSetting("RentaDor", "Settings", "enabled", "") = "" Then SaveSetting("RentaDor", "Settings", "enabled", "true")
            ' The stored "true" or "false" converts to Boolean; the check above guarantees there
            ' is a value.
            Form1.cbOnOff.Checked = GetSetting("RentaDor", "Settings", "enabled", "")
            Form1.cbFooter.Checked = GetSetting("RentaDor", "Settings", "hidefooter", "") = "1"
            ' Only premium accounts may change the footer switch.
            Form1.cbFooter.Enabled = ispremium = "1"

            'put the window back where it was left
            If GetSetting("RentaDor", "Layout", "width", "") <> "" Then
                ' Manual stops the default start position from overriding the Top and Left set
                ' below.
                Form1.StartPosition = FormStartPosition.Manual
                Form1.Top = GetSetting("RentaDor", "Layout", "top", "")
                Form1.Left = GetSetting("RentaDor", "Layout", "left", "")
                Form1.Width = GetSetting("RentaDor", "Layout", "width", "")
                Form1.Height = GetSetting("RentaDor", "Layout", "height", "")
            End If

            Form1.Show()
            ' Hidden, not closed, so sign out can show this window again.
            Me.Hide()

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error")
        End Try
    End Sub

    Private Sub frmLogin_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'the tray icon goes with the program, as at sign out
        Form1.trayIcon.Visible = False
    End Sub

End Class
