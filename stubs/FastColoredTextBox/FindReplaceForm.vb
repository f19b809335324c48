' Stand-in for the FastColoredTextBox library: the editor's find and replace dialogs. Both are
' modeless forms owned by the editor's form. The find dialog (Name "FindForm") has tbFind,
' btFindNext, btClose and lblInfo; the replace dialog (Name "ReplaceForm") also has tbReplace,
' btReplace and btReplaceAll. Matching is plain text and ignores case.

Namespace FastColoredTextBoxNS

    ''' <summary>
    ''' Builds the find dialog, or the replace dialog when replace is set, and passes the typed text
    ''' to the editor's FindNext, ReplaceNext and ReplaceAll, writing "Not found." or the replace
    ''' count into lblInfo; FastColoredTextBox's own dialogs report these results in message boxes
    ''' instead.
    ''' </summary>
    Friend Class FindReplaceForm
        Inherits Form

        Private ReadOnly tb As FastColoredTextBox
        Friend ReadOnly tbFind As New TextBox() With {.Name = "tbFind"}
        Private ReadOnly tbReplace As New TextBox() With {.Name = "tbReplace"}
        Private ReadOnly lblInfo As New Label() With {.Name = "lblInfo", .AutoSize = True}

        Friend Sub New(tb As FastColoredTextBox, replace As Boolean)
            Me.tb = tb
            Name = If(replace, "ReplaceForm", "FindForm")
            Text = If(replace, "Replace", "Find")
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(370, If(replace, 130, 95))

            AddRow(0, "Find:", tbFind)
            If replace Then AddRow(1, "Replace:", tbReplace)
            lblInfo.Location = New Point(10, ClientSize.Height - 25)
            Controls.Add(lblInfo)

            Dim buttons As New List(Of Button) From {NewButton("btFindNext", "Find next", AddressOf FindNextClick)}
            If replace Then
                buttons.Add(NewButton("btReplace", "Replace", AddressOf ReplaceClick))
                buttons.Add(NewButton("btReplaceAll", "Replace all", AddressOf ReplaceAllClick))
            End If
            Dim btClose As Button = NewButton("btClose", "Close", Sub() Hide())
            buttons.Add(btClose)
            CancelButton = btClose
            AcceptButton = buttons(0)
            Dim x As Integer = ClientSize.Width - 10
            For i As Integer = buttons.Count - 1 To 0 Step -1
                x -= buttons(i).Width
                buttons(i).Location = New Point(x, If(replace, 70, 40))
                x -= 5
            Next
        End Sub

        Private Sub AddRow(row As Integer, caption As String, box As TextBox)
            Controls.Add(New Label() With {.Text = caption, .AutoSize = True, .Location = New Point(10, 13 + row * 30)})
            box.Location = New Point(80, 10 + row * 30)
            box.Width = ClientSize.Width - 90
            Controls.Add(box)
        End Sub

        Private Function NewButton(name As String, caption As String, click As EventHandler) As Button
            Dim button As New Button() With {.Name = name, .Text = caption, .Width = 80}
            AddHandler button.Click, click
            Controls.Add(button)
            Return button
        End Function

        Private Sub FindNextClick(sender As Object, e As EventArgs)
            lblInfo.Text = If(tb.FindNext(tbFind.Text), "", "Not found.")
        End Sub

        Private Sub ReplaceClick(sender As Object, e As EventArgs)
            lblInfo.Text = If(tb.ReplaceNext(tbFind.Text, tbReplace.Text), "", "Not found.")
        End Sub

        Private Sub ReplaceAllClick(sender As Object, e As EventArgs)
            lblInfo.Text = tb.ReplaceAll(tbFind.Text, tbReplace.Text).ToString() & " replaced."
        End Sub

        ''' <summary>Closing only hides the dialog, so it can be shown again.</summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Hide()
            End If
            MyBase.OnFormClosing(e)
        End Sub

    End Class

End Namespace
