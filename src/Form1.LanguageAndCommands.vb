' Switches the editor's syntax-highlighting language from a combo box choice, announces the switch
' in a small notifier form, and routes menu items, toolbar buttons and keyboard shortcuts to the
' editor's find, replace, clipboard, undo, save and open actions. Menu handlers forward to toolbar
' buttons through PerformClick, so each action's logic lives in a single handler. While the
' default theme is active, the status strip colour shows progress: purple while busy, blue when
' idle, and orange after a successful save.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Security.Permissions
Imports FastColoredTextBoxNS

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the combo box item text to a FastColoredTextBox language and a short label kept in
    ''' PLang. A selection that matches no case leaves both unchanged, so no notice appears. HTML is
    ''' the only case that passes False to InitializeOrRemovePopupMenu.
    ''' </summary>
    Public Sub changelang()

        lblStatus.Text = "Changing Language..."
        If IsThemeDefault = True Then
            StatusStrip.BackColor = Color.FromArgb(104, 33, 122)
        End If
        ' The old label must be saved before the Select overwrites PLang, because the later
        ' comparison uses it to decide whether the language really changed.
        PPLang = PLang
        Select Case ComboBox1.SelectedItem
            Case "Language: HTML"
                RichTextBox1.Language = Language.HTML
                InitializeOrRemovePopupMenu(False)
                PLang = "HTML"
            Case "Language: C#"
                RichTextBox1.Language = Language.CSharp
                InitializeOrRemovePopupMenu(True)
                PLang = "C#"
            Case "Language: SQL"
                RichTextBox1.Language = Language.SQL
                InitializeOrRemovePopupMenu(True)
                PLang = "SQL"
            Case "Language: VB.NET"
                RichTextBox1.Language = Language.VB
                InitializeOrRemovePopupMenu(True)
                PLang = "VB.NET"
            Case "Language: JS"
                RichTextBox1.Language = Language.JS
                InitializeOrRemovePopupMenu(True)
                PLang = "JS"
            Case "Language: PHP"
                RichTextBox1.Language = Language.PHP
                InitializeOrRemovePopupMenu(True)
                PLang = "PHP"
            Case "Language: None"
                RichTextBox1.Language = Language.Custom
                InitializeOrRemovePopupMenu(True)
                PLang = "None"
            Case "Language: Lua"
                RichTextBox1.Language = Language.Lua
                InitializeOrRemovePopupMenu(True)
                PLang = "Lua"
            Case "Language: XML"
                RichTextBox1.Language = Language.XML
                InitializeOrRemovePopupMenu(True)
                PLang = "XML"
        End Select
        ' Re-highlights the whole document so existing text takes the new language's styles at
        ' once.
        RichTextBox1.SyntaxHighlighter.HighlightSyntax(RichTextBox1.Language, RichTextBox1.Range)
        RichTextBox1.Refresh()
        lblStatus.Text = "Language Changed"
        If RichTextBox1.Text = Nothing AndAlso Me.Text.Contains("*") Then
            Me.Text = Me.Text.Replace("*", "")
        End If
        If IsThemeDefault = True Then
            StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
        End If
        Try
            ' For example, switching from C# to Lua sets the label to three lines: "Language
            ' Changed From:", "C# to" and "Lua". Stopping and then starting the timer restarts its
            ' interval for the new notice.
            If Not PPLang = PLang Then
                LanguageChangeNotifier.Label1.Text = "Language Changed From:" & vbNewLine & PPLang & " to" & vbNewLine & PLang
                LanguageChangeNotifier.Timer1.Stop()
                LanguageChangeNotifier.Timer1.Start()
                ' TopLevel must be False before a form can be given a parent, which makes the
                ' notifier a child drawn inside this window.
                LanguageChangeNotifier.TopLevel = False
                LanguageChangeNotifier.Parent = Me
                LanguageChangeNotifier.BackColor = StatusStrip.BackColor
                If StatusStrip.Visible = False Then
                    ' Anchors the notifier at the bottom right. With a strip 800 wide and a
                    ' notifier 200 wide, x is 800 - 200 + 2 = 602. When the strip is visible, y is
                    ' raised by its height so the notifier sits above it.
                    LanguageChangeNotifier.Location = New Point((StatusStrip.Size.Width - LanguageChangeNotifier.Width) + 2, (Me.Height - LanguageChangeNotifier.Height) - 2)
                Else
                    LanguageChangeNotifier.Location = New Point((StatusStrip.Size.Width - LanguageChangeNotifier.Width) + 2, ((Me.Height - LanguageChangeNotifier.Height) - StatusStrip.Height) - 2)
                End If
                LanguageChangeNotifier.Show()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnAbout_Click(sender As Object, e As EventArgs) Handles btnAbout.Click
        ' Forms shown with ShowDialog are not disposed on close, so the dialog is disposed
        ' explicitly.
        Dim abt As New AboutBox
        abt.ShowDialog()
        abt.Dispose()
    End Sub

    Private Sub FindToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindToolStripMenuItem.Click
        RichTextBox1.ShowFindDialog()
    End Sub

    Private Sub ReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReplaceToolStripMenuItem.Click
        RichTextBox1.ShowReplaceDialog()
    End Sub

    ''' <summary>
    ''' Cut, copy, paste, undo and redo from the menu reuse the toolbar buttons' click handlers.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        btnCut.PerformClick()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        btnCopy.PerformClick()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        btnPaste.PerformClick()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        btnUndo.PerformClick()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click
        btnRedo.PerformClick()
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        RichTextBox1.ShowFindDialog()
    End Sub

    Private Sub btnReplace_Click(sender As Object, e As EventArgs) Handles btnReplace.Click
        RichTextBox1.ShowReplaceDialog()
    End Sub

    ''' <summary>
    ''' Only Ctrl+S, Ctrl+O, Ctrl+A and Ctrl with Add or OemMinus trigger actions here. Any other
    ''' Ctrl combination clears IsCtrlA, while keys pressed without Ctrl leave it unchanged.
    ''' </summary>
    Private Sub RichTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles RichTextBox1.KeyDown
        If e.Control = True Then
            If e.KeyCode = Keys.S Then
                ' btnSave is driven with PerformButtonClick, which fires the main part of a split
                ' button rather than opening its drop-down.
                btnSave.PerformButtonClick()
            End If
            If e.KeyCode = Keys.O Then
                btnOpenFile.PerformClick()
            End If
            If e.KeyCode = Keys.A Then
                IsCtrlA = True
            Else
                IsCtrlA = False
            End If
            If e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Then
                ' The zoom label is hidden at exactly 100 percent and shows the current percentage
                ' at any other zoom level.
                If Not RichTextBox1.Zoom = 100 Then
                    lblZoom.Visible = True
                    lblZoom.Text = "|  Zoom " & RichTextBox1.Zoom.ToString & "%"
                Else
                    lblZoom.Visible = False
                End If
            End If
        End If
        ' Insert toggles the wide caret. CheckRichTextBoxCaret runs in both branches so it always
        ' sees the new state.
        If e.KeyCode = Keys.Insert Then
            If RichTextBox1.WideCaret = False Then
                RichTextBox1.WideCaret = True
                CheckRichTextBoxCaret()
            Else
                RichTextBox1.WideCaret = False
                CheckRichTextBoxCaret()
            End If
        End If
    End Sub

    Private Sub btnSaveAs_Click(sender As Object, e As EventArgs) Handles btnSaveAs.Click
        ' Clearing FileName makes the dialog open with no name already filled in.
        SaveFileDialog1.FileName = Nothing
        lblStatus.Text = "Busy..."
        If IsThemeDefault = True Then
            StatusStrip.BackColor = Color.FromArgb(104, 33, 122)
        End If
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                lblStatus.Text = "Writing File..."
                ' Writes the text as UTF-16 using Encoding.Unicode.
                RichTextBox1.SaveToFile(SaveFileDialog1.FileName, System.Text.Encoding.Unicode)
                lblStatus.Text = "Item Saved"
                RichTextBox1.SyntaxHighlighter.HighlightSyntax(RichTextBox1.Language, RichTextBox1.Range)
                If IsThemeDefault = True Then
                    ' The orange colour is not reset here, so it stays until some other action
                    ' sets the status strip again.
                    StatusStrip.BackColor = Color.FromArgb(202, 81, 0)
                End If
            Catch ex As Exception
                ' On failure the status label and the message box both report the same error code,
                ' and the message box also shows the exception message.
                lblStatus.Text = "Error. Error Code - ERR_SAVFL_AS"
                MessageBox.MessageBoxX.MsgBoxX("Error occurred. Error Code - ERR_SAVFL_AS. Error Message: " + ex.Message, "Error", MessageBox.MessageBoxX.MessageBoxXButtons.OK, MessageBox.MessageBoxX.MessageBoxXIcon.Error, 0.17D, 0.17D)
                If IsThemeDefault = True Then
                    StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
                End If
            End Try
        Else
            lblStatus.Text = "Cancelled"
            If IsThemeDefault = True Then
                StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
            End If
        End If
    End Sub

End Class
