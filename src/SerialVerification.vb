''' <summary>
''' Checks registration by comparing the result of Hash.GetMD5Hash on the stored name, email and a
''' fixed salt with the stored serial, and shows the activation dialog modally to report its IsReg
''' flag.
''' </summary>
Public Class SerialVerification
    ' Serial Verification
    Public Shared Function IsActivated() As Boolean
        Dim Hasher As New Hash
        If (Hasher.GetMD5Hash(My.Settings.RegName & My.Settings.RegEmail & "SERIAL_SALT_PLACEHOLDER") = My.Settings.RegSerial) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function LaunchActivationWindow() As Boolean
        Dim ActiviationForm As New Activation
        Dim Result As Boolean = False
        ActiviationForm.ShowDialog(Form1)
        If ActiviationForm.IsReg Then

            Result = True

        Else

            Result = False

        End If
        ' IsReg is read before Dispose.
        ActiviationForm.Dispose()
        Return Result

    End Function
End Class
