''' <summary>
''' Checks the main form as Ui.Run builds it: an untitled title, no border, the editor as the first
''' control in its container, nine language entries with None selected, and a visible tray icon. It
''' then tries three sets of registration name, email and serial: all blank, all filled with a
''' serial that must be refused, and a blank serial. It expects activation to be refused each time,
''' and puts the stored values back afterwards.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainFormIsBuiltWithItsControlsAndActivationRefusesUnknownData()
        Ui.Run(Sub(f)
                   Assert.Equal("Untitled - Note", f.Text)
                   Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
                   Assert.Same(f.RichTextBox1, f.PnlContainer.Controls(0))
                   Assert.Equal(9, f.ComboBox1.Items.Count)
                   Assert.Equal("Language: None", f.ComboBox1.SelectedItem)
                   Assert.True(f.NotifyIcon1.Visible)

                   Dim saved = {Global.Note.My.Settings.RegName, Global.Note.My.Settings.RegEmail, Global.Note.My.Settings.RegSerial}
                   Try
                       For Each entry In {({"", "", ""}), ({"Jane Doe", "jane@example.com", "0123456789abcdef0123456789abcdef"}), ({"Jane Doe", "jane@example.com", ""})}
                           Global.Note.My.Settings.RegName = entry(0)
                           Global.Note.My.Settings.RegEmail = entry(1)
                           Global.Note.My.Settings.RegSerial = entry(2)
                           Assert.False(Note.SerialVerification.IsActivated())
                       Next
                   Finally
                       Global.Note.My.Settings.RegName = saved(0)
                       Global.Note.My.Settings.RegEmail = saved(1)
                       Global.Note.My.Settings.RegSerial = saved(2)
                   End Try
               End Sub)
    End Sub

End Class
