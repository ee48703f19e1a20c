''' <summary>
''' Shows the running version from the login form's version constant on load, and opens the product
''' website when the link is clicked.
''' </summary>
Public Class frmAbout

    Private Sub lnkSite_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSite.LinkClicked
        Process.Start("www.rentador.com")
    End Sub
    Private Sub frmAbout_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblVer.Text = "RentaDor v" + rentador.frmLogin.CURRENTVERSION
    End Sub
End Class
