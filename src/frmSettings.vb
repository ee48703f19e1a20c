''' <summary>
''' Edits the popup settings: Load shows popups on unless "0" is saved and "10 seconds" when no
''' duration is saved, and Save stores "1" or "0" and the chosen duration, then closes.
''' </summary>
Public Class frmSettings

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbPopups.Checked = GetSetting("RentaDor", "Settings", "enable_popups", "") <> "0"
        cbDuration.SelectedItem = GetSetting("RentaDor", "Settings", "popup_duration", "10 seconds")
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveSetting("RentaDor", "Settings", "enable_popups", IIf(cbPopups.Checked, "1", "0"))
        SaveSetting("RentaDor", "Settings", "popup_duration", cbDuration.SelectedItem)
        Me.Close()
    End Sub

End Class
