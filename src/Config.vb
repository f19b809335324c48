''' <summary>
''' Clicking Button1 appends the local and roaming application data folder paths to RichTextBox1,
''' adding them again on every click.
''' </summary>
Public Class Config

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RichTextBox1.Text += Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        RichTextBox1.Text += vbCrLf & Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    End Sub

End Class
