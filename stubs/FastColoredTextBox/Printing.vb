' Stand-in for the FastColoredTextBox library: PrintDialogSettings and the editor's Print, which
' lays the text's lines out page by page in the box's font and in black.

Namespace FastColoredTextBoxNS

    Public Class PrintDialogSettings
        Public Property ShowPrintDialog As Boolean = True
        Public Property ShowPrintPreviewDialog As Boolean
        Public Property Title As String = ""
    End Class

    Partial Public Class FastColoredTextBox

        ''' <summary>
        ''' Shows the preview (modal) and the print dialog as asked, and prints when the print
        ''' dialog is OK'd or when neither dialog is asked for.
        ''' </summary>
        Public Sub Print(settings As PrintDialogSettings)
            Dim lines() As String = MyBase.Text.Replace(vbCr, "").Split(ChrW(10))
            Dim nextLine As Integer = 0
            Using document As New PrintDocument(), printFont As New Font(baseFont, FontStyle.Regular)
                document.DocumentName = settings.Title
                AddHandler document.BeginPrint, Sub(sender, e) nextLine = 0
                AddHandler document.PrintPage,
                    Sub(sender, e)
                        Dim area As Rectangle = e.MarginBounds
                        Dim y As Single = area.Top
                        While nextLine < lines.Length
                            Dim height As Single = e.Graphics.MeasureString(lines(nextLine) & " ", printFont, area.Width).Height
                            If y + height > area.Bottom AndAlso y > area.Top Then Exit While
                            e.Graphics.DrawString(lines(nextLine), printFont, Brushes.Black, New RectangleF(area.Left, y, area.Width, area.Bottom - y))
                            y += height
                            nextLine += 1
                        End While
                        e.HasMorePages = nextLine < lines.Length
                    End Sub
                If settings.ShowPrintPreviewDialog Then
                    Using preview As New PrintPreviewDialog()
                        preview.Text = settings.Title
                        preview.Document = document
                        preview.ShowDialog(FindForm())
                    End Using
                End If
                ' Prints to the printer: the preview leaves its own controller, which only draws pages.
                document.PrintController = New StandardPrintController()
                If settings.ShowPrintDialog Then
                    Using dialog As New PrintDialog()
                        dialog.Document = document
                        If dialog.ShowDialog(FindForm()) = DialogResult.OK Then document.Print()
                    End Using
                ElseIf Not settings.ShowPrintPreviewDialog Then
                    document.Print()
                End If
            End Using
        End Sub

    End Class

End Namespace
