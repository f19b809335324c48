''' <summary>
''' Borderless notice that Form1.changelang places inside Form1 and shows after a language change.
''' Form1 sets the text and restarts Timer1; the notice hides itself when Timer1 ticks.
''' </summary>
Public Class LanguageChangeNotifier

    Private Sub LanguageChangeNotifier_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Setting Parent adds the notice behind Form1's other controls, so it is raised when shown.
        If Me.Visible Then
            Me.BringToFront()
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Hide()
        Timer1.Stop()
    End Sub

End Class
