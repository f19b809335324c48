' Stand-in for the "Message Box.dll" library that Note expects beside the program (no registry
' serves it). It holds only the members that Note calls and hands each message on to the standard
' Windows Forms message box. The fade-in and fade-out rates are accepted but not shown: the
' standard box opens and closes at once.
Namespace MessageBox
    Public Class MessageBoxX

        ' The values match MessageBoxButtons and MessageBoxIcon, so 0 passed for either means OK
        ' and no icon.
        Public Enum MessageBoxXButtons
            OK = 0
        End Enum

        Public Enum MessageBoxXIcon
            [Error] = 16
            Information = 64
        End Enum

        Public Shared Function MsgBoxX(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxXButtons, ByVal icon As MessageBoxXIcon, ByVal fadeInRate As Decimal, ByVal fadeOutRate As Decimal) As DialogResult
            Return System.Windows.Forms.MessageBox.Show(text, caption, CType(buttons, MessageBoxButtons), CType(icon, MessageBoxIcon))
        End Function

    End Class
End Namespace
