''' <summary>
''' Shows a notice that fades in and then closes itself: Shown starts both timers, each fade tick
''' adds 0.1 to Opacity until it reaches 1, and the first timeout tick closes the form.
''' </summary>
Public Class frmPopup

    Private Sub frmPopup_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        tmrFade.Start()
        tmrTimeout.Start()
    End Sub

    Private Sub tmrFade_Tick(sender As Object, e As EventArgs) Handles tmrFade.Tick
        'fade in from the Opacity 0 that Form1 sets after Show
        If Me.Opacity < 1 Then
            Me.Opacity = Math.Min(1, Me.Opacity + 0.1)
        Else
            tmrFade.Stop()
        End If
    End Sub

    Private Sub tmrTimeout_Tick(sender As Object, e As EventArgs) Handles tmrTimeout.Tick
        tmrTimeout.Stop()
        Me.Close()
    End Sub

End Class
