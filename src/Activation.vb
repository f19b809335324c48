''' <summary>
''' Asks for the registration name, email and serial. SerialVerification.LaunchActivationWindow
''' shows it and reads IsReg, which is True only after a serial that SerialVerification accepts.
''' </summary>
Public Class Activation
    Public IsReg As Boolean = False

    Private Sub btnActivate_Click(sender As Object, e As EventArgs) Handles btnActivate.Click
        My.Settings.RegName = txtName.Text
        My.Settings.RegEmail = txtEmail.Text
        My.Settings.RegSerial = txtSerial.Text
        If SerialVerification.IsActivated() Then
            IsReg = True
            My.Settings.Save()
            Me.Close()
        Else
            MsgBox("The serial is not valid for this name and email.", MsgBoxStyle.Critical, "Activation Failed")
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        IsReg = False
        Me.Close()
    End Sub
End Class
