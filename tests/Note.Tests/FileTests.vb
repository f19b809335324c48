Imports System.Text

''' <summary>Opening, saving and the save info, through the toolbar and the file dialogs.</summary>
Public Class FileTests

    ''' <summary>
    ''' Writes the HTML as UTF-16 with its byte-order mark ahead of the text. The accented letters
    ''' only come back intact if the open reads the encoding from that preamble. The title, header
    ''' label, language box and editor language are then all checked against the file's name and
    ''' extension.
    ''' </summary>
    <Fact>
    Public Sub OpenReadsTheFilesEncodingAndSetsTitleAndLanguage()
        ' Ui.Run builds the main form on its own STA thread and passes it in as f. Everything in
        ' the lambda runs there, so the dialog timers set up below tick on the same message loop.
        Ui.Run(Sub(f)
                   Dim p = Ui.TempFile(".html", Encoding.Unicode.GetPreamble().Concat(Encoding.Unicode.GetBytes("<p>héllo wörld</p>")).ToArray())
                   ' The watcher must be set before the click, because PerformClick blocks while
                   ' the modal Open dialog waits. The helper's timer answers that dialog with the
                   ' path, and the list it returns records each dialog it answered, so
                   ' Assert.Single proves exactly one was shown.
                   Dim dialogs = Ui.ChooseFile(p)
                   f.btnOpenFile.PerformClick()
                   Assert.Single(dialogs)
                   Assert.Equal("<p>héllo wörld</p>", f.RichTextBox1.Text)
                   Assert.Equal(Path.GetFileName(p) & " - Note", f.Text)
                   Assert.Equal(f.Text, f.lblHeader.Text)
                   Assert.Equal("Language: HTML", f.ComboBox1.SelectedItem)
                   Assert.Equal(FastColoredTextBoxNS.Language.HTML, f.RichTextBox1.Language)
                   ' The loaded text must leave nothing to undo: UndoEnabled is expected false
                   ' right after the open.
                   Assert.False(f.RichTextBox1.UndoEnabled)
               End Sub)
    End Sub

    ''' <summary>
    ''' Each of the three cases runs in a fresh Ui.Run, so every file starts with a newly built
    ''' default form. The language box is put on index 3 before the open, and the open has to leave
    ''' it on the item for the extension.
    ''' </summary>
    <Fact>
    Public Sub OpenKeepsAReadOnlyFileReadOnlyAndPicksTheLanguageByExtension()
        For Each entry In {({".sql", "Language: SQL"}), ({".json", "Language: JS"}), ({".txt", "Language: None"})}
            Ui.Run(Sub(f)
                       f.ComboBox1.SelectedIndex = 3
                       ' The content is the same for every extension, so only the extension can
                       ' decide the language: .json gives JS and .txt gives None.
                       Dim p = Ui.TempFile(entry(0), Encoding.UTF8.GetBytes("select 1"))
                       ' The attribute is checked while the file is open and again after the form
                       ' closes, so neither opening nor closing may clear it.
                       File.SetAttributes(p, FileAttributes.ReadOnly)
                       Ui.ChooseFile(p)
                       f.btnOpenFile.PerformClick()
                       Assert.Equal("select 1", f.RichTextBox1.Text)
                       Assert.Equal(entry(1), f.ComboBox1.SelectedItem)
                       Assert.Equal(FileAttributes.ReadOnly, File.GetAttributes(p))
                       f.Close()
                       Assert.Equal(FileAttributes.ReadOnly, File.GetAttributes(p))
                       ' Normal is put back so the temp file is not left read-only.
                       File.SetAttributes(p, FileAttributes.Normal)
                   End Sub)
        Next
    End Sub

    <Fact>
    Public Sub UnsavedChangesAreAskedAboutFirstAndCancelStopsTheOpen()
        Ui.Run(Sub(f)
                   f.RichTextBox1.Text = "draft"
                   Assert.Equal("Untitled* - Note", f.Text)
                   Dim question As String = Nothing
                   ' The prompt is found by its title. Its first label holds the question, and
                   ' Cancel is clicked to refuse.
                   Dim asked = Ui.Answer(Function(x) x.Text = "Unsaved Changes", Sub(x)
                                                                                   question = Ui.All(x).OfType(Of Label).First().Text
                                                                                   Ui.Click(x, "Cancel")
                                                                               End Sub)
                   ' A second watcher waits for any file dialog. Assert.Empty(opened) below shows
                   ' that Cancel stopped the open before an Open dialog appeared.
                   Dim opened = Ui.Answer(Function(x) x.GetType().Name = "DialogForm", Sub(x) x.Close())
                   f.btnOpenFile.PerformClick()
                   ' Keeps the message loop running for 400 ms, which gives the 150 ms watcher
                   ' timers a few ticks to catch a late dialog before the empty check.
                   Ui.Pump(400)
                   Assert.Single(asked)
                   Assert.Contains("Untitled before opening another file", question)
                   Assert.Empty(opened)
                   Assert.Equal("draft", f.RichTextBox1.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' A document with no path goes through the file dialog on its first save. The temp file is
    ''' deleted first, so the dialog names a path that does not exist yet.
    ''' </summary>
    <Fact>
    Public Sub SaveAsksForAPathWritesUtf8AndASecondSaveOverwrites()
        Ui.Run(Sub(f)
                   Dim p = Ui.TempFile(".txt", {})
                   File.Delete(p)
                   f.RichTextBox1.Text = "first ü"
                   Dim dialogs = Ui.ChooseFile(p)
                   ' btnSave also has a drop-down (it is opened in the save info test), so
                   ' PerformButtonClick presses only its main button part.
                   f.btnSave.PerformButtonClick()
                   Assert.Single(dialogs)
                   ' Reading back as UTF-8 checks that the ü survives the save's encoding.
                   Assert.Equal("first ü", File.ReadAllText(p, Encoding.UTF8))
                   Assert.Equal(Path.GetFileName(p) & " - Note", f.Text)
                   Assert.Equal("Item Saved", f.lblStatus.Text)

                   f.RichTextBox1.Text = "second"
                   Assert.Equal(Path.GetFileName(p) & "* - Note", f.Text)
                   ' The second save must reuse the stored path. A watcher that would answer any
                   ' dialog with a different path is set, Assert.Empty shows it never fired, and
                   ' the file holds the new text.
                   Dim again = Ui.ChooseFile(p & ".other")
                   f.btnSave.PerformButtonClick()
                   Ui.Pump(300)
                   Assert.Empty(again)
                   Assert.Equal("second", File.ReadAllText(p))
                   Assert.Equal(Path.GetFileName(p) & " - Note", f.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' A file opened read-only is not saved in place; Save falls through to a file dialog instead.
    ''' The new file starts with the two-byte UTF-16 little-endian preamble, and the read-only
    ''' source keeps its text.
    ''' </summary>
    <Fact>
    Public Sub SavingAReadOnlyFileGoesToSaveAsWhichWritesUtf16()
        Ui.Run(Sub(f)
                   Dim src = Ui.TempFile(".txt", Encoding.UTF8.GetBytes("locked"))
                   File.SetAttributes(src, FileAttributes.ReadOnly)
                   Ui.ChooseFile(src)
                   f.btnOpenFile.PerformClick()
                   Dim target = Ui.TempFile(".txt", {})
                   File.Delete(target)
                   Dim saveAs = Ui.ChooseFile(target)
                   f.btnSave.PerformButtonClick()
                   Assert.Single(saveAs)
                   Dim bytes = File.ReadAllBytes(target)
                   ' Encoding.Unicode's preamble is two bytes, so the text is decoded from offset
                   ' 2 to the end.
                   Assert.Equal(Encoding.Unicode.GetPreamble(), bytes.Take(2).ToArray())
                   Assert.Equal("locked", Encoding.Unicode.GetString(bytes, 2, bytes.Length - 2))
                   Assert.Equal("locked", File.ReadAllText(src))
                   File.SetAttributes(src, FileAttributes.Normal)

                   ' A write that fails (the device is full) is reported, not thrown.
                   Ui.ChooseFile("/dev/full")
                   ' Three answers are queued before the click: the dialog gets the device path,
                   ' any window titled Save gets OK, and the Error message box gets OK. The status
                   ' label must then carry the save-as error code.
                   Ui.Press("Save", "OK")
                   Dim reported = Ui.Press("Error", "OK")
                   f.btnSaveAs.PerformClick()
                   Assert.Single(reported)
                   Assert.Equal("Error. Error Code - ERR_SAVFL_AS", f.lblStatus.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveInfoShowsLocationSizesAndTheChange()
        ' The file's extension is registered with no type name.
        Dim ext = ".note" & Guid.NewGuid().ToString("N").Substring(0, 6)
        ' A random six-character suffix keeps the key distinct between runs, and the key is
        ' deleted again after Ui.Run returns.
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(ext).Close()
        Ui.Run(Sub(f)
                   Dim p = Ui.TempFile(ext, Encoding.ASCII.GetBytes("0123456789"))
                   Ui.ChooseFile(p)
                   f.btnOpenFile.PerformClick()
                   ' The file holds 10 ASCII bytes and the editor now holds 5 characters. The info
                   ' window shows the new size as 7 bytes (five ASCII characters plus a three-byte
                   ' UTF-8 preamble would give 7), and 10 − 7 = 3 is the decrease, shown in green.
                   f.RichTextBox1.Text = "01234"
                   ' The save button's drop-down is opened, as a user would open it, before its
                   ' info item is checked and clicked.
                   f.btnSave.ShowDropDown()
                   Assert.True(f.btnSaveInfo.Enabled)
                   Dim shown As Label() = Nothing
                   Dim location As String = Nothing
                   Ui.Answer(Function(x) x.Text = "File Save Info", Sub(x)
                                                                       Dim info = CType(x, Note.SaveInfo)
                                                                       location = info.txtFileLoc.Text
                                                                       shown = {info.lblSize, info.lblNSize, info.lblISize}
                                                                       ' The window is closed through its own Button1,
                                                                       ' found by that button's text.
                                                                       Ui.Click(x, info.Button1.Text)
                                                                   End Sub)
                   f.btnSaveInfo.PerformClick()
                   Assert.Equal(p, location)
                   Assert.Equal("10 bytes", shown(0).Text)
                   ' The new size is expected with a leading space before the number.
                   Assert.Equal(" 7 bytes", shown(1).Text)
                   Assert.Equal("File size decreased by 3 bytes", shown(2).Text)
                   Assert.Equal(Color.Green, shown(2).ForeColor)
               End Sub)
        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(ext)
    End Sub

End Class
