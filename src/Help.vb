''' <summary>
''' Tells how to use the editor, and opens Config to show where the settings are kept.
''' </summary>
Public Class Help

    ''' <summary>
    ''' Fills the help box each time this window loads, so the text shown always comes from the list
    ''' of strings below.
    ''' </summary>
    Private Sub Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The strings are joined with CR-LF, so each one becomes its own line in the box, and each
        ' empty string between two headings gives a blank line that separates the sections.
        txtHelp.Text = String.Join(vbCrLf, New String() {
            "TOOLBAR",
            "Save: saves the document; the first save of a new document asks where to save it. The arrow beside it offers Save As and Save Info (the file's location, type, size and attributes).",
            "Open: opens a file. If the document has unsaved changes (* in the title), you are asked first whether to save them.",
            "Print and Print Preview: print the document or show how it will print.",
            "Cut, Copy, Paste, Undo and Redo: edit the text. They are also on the right-click menu, with Find and Replace.",
            "Find and Replace: search the text, and replace what is found.",
            "Mark Current Line: turns the highlight of the line with the caret on or off.",
            "Folding Lines: shows or hides the lines that mark foldable blocks.",
            "Word Wrap: wraps long lines to the window width, or turns wrapping off.",
            "Theme: opens Theme & Settings. Help: this window. About: the version and copyright.",
            "",
            "KEYS",
            "Ctrl+S: save.",
            "Ctrl+O: open a file.",
            "Ctrl+A: select all the text; the status bar shows how much is selected.",
            "Insert: switches between the normal and the wide caret.",
            "Ctrl + plus on the numeric keypad / Ctrl + minus: zoom in / out. The status bar shows the zoom when it is not 100%.",
            "",
            "LANGUAGE",
            "The language box on the toolbar sets the syntax highlighting: None, HTML, C#, VB.NET, SQL, PHP, JS, Lua or XML. Opening a file picks the language from its extension. A small notice tells when the language has changed.",
            "With HTML or VB.NET chosen, rest the mouse on a tag or keyword to see what it does.",
            "With HTML chosen, typing brings up a list of tags to complete the word.",
            "",
            "THEMES AND OPTIONS",
            "Theme & Settings chooses the colour of the window (Default changes colour with what the program is doing, or pick Blue, Red, Purple, Yellow, Orange or a custom colour), the dark editor background, hiding the status strip, starting maximized, and how often the auto-recovery copy is saved.",
            "",
            "AUTO-RECOVERY",
            "While a file opened from the command line (for example by opening the file with this program) is edited, a hidden copy of the text is saved next to it at the frequency set in Theme & Settings. It is removed when the program closes normally. If the program did not close normally, the next start offers to restore that copy.",
            "",
            "TRAY",
            "The program's icon in the notification area has a menu: Show brings the window back, Save saves the document, Save and Exit saves and closes, Exit closes the program. Double-clicking the icon shows the window.",
            "",
            "SETTINGS",
            "Show Settings Location opens a window that shows the folders where the settings are kept."
        })
    End Sub

    ''' <summary>
    ''' Config is shown modally, so Help takes no input until Config is closed.
    ''' </summary>
    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        ' A new Config is made on every click, so each opening starts from a newly loaded form.
        Dim cfg As New Config
        ' ShowDialog blocks here until Config closes, so the Dispose below runs only after the
        ' user has finished with it.
        cfg.ShowDialog()
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so its resources
        ' are released here.
        cfg.Dispose()
    End Sub

    ''' <summary>
    ''' OK only closes the window. The help text holds no state, so nothing needs saving first.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
