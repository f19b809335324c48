Imports System.Reflection
Imports FastColoredTextBoxNS

''' <summary>Editing, languages, autocomplete, hover help, view toggles, find and replace and print preview.</summary>
Public Class EditorTests

    ''' <summary>
    ''' Non-public instance members: the protected OnKeyDown, OnMouseMove and WndProc and the
    ''' private hoverTip field. Without DeclaredOnly, GetMethod also finds members a base class
    ''' declares.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Calls the box's protected OnKeyDown or OnMouseMove, as its input does.</summary>
    Private Shared Sub Raise(f As Note.Form1, handler As String, e As EventArgs)
        ' GetMethod gives Nothing for a misspelt name, so Invoke then throws and the test fails at
        ' once; the event args are the one argument.
        GetType(FastColoredTextBox).GetMethod(handler, Hidden).Invoke(f.RichTextBox1, {e})
    End Sub

    ''' <summary>A window message to the box, as the system delivers a user's input.</summary>
    Private Shared Sub Send(f As Note.Form1, msg As Integer, wParam As Integer, lParam As Integer)
        Dim m = Message.Create(f.RichTextBox1.Handle, msg, New IntPtr(wParam), New IntPtr(lParam))
        ' WndProc is looked up on the base RichTextBox, but Invoke calls it virtually, so an
        ' override in FastColoredTextBox, if any, receives the message.
        GetType(RichTextBox).GetMethod("WndProc", Hidden).Invoke(f.RichTextBox1, {m})
    End Sub

    ''' <summary>Selects by dragging the mouse from the character at first to the one at last.</summary>
    Private Shared Sub Drag(f As Note.Form1, first As Integer, last As Integer)
        ' GetPositionFromCharIndex gives a character's top-left corner in client pixels; the
        ' messages aim one pixel right and four down, so the point lands inside the glyph, not on
        ' its edge.
        Dim a = f.RichTextBox1.GetPositionFromCharIndex(first)
        Dim b = f.RichTextBox1.GetPositionFromCharIndex(last)
        ' WM_LBUTTONDOWN with MK_LBUTTON as wParam. Shift binds tighter than Or, so y fills the
        ' high word and x the low one: a corner at (10, 20) gives 24 << 16 Or 11 = 1572875.
        Send(f, &H201, 1, (a.Y + 4) << 16 Or (a.X + 1))
        ' WM_MOUSEMOVE with the button held extends the selection; WM_LBUTTONUP with wParam 0 ends
        ' the drag. With first equal to last the three messages make a plain click.
        Send(f, &H200, 1, (b.Y + 4) << 16 Or (b.X + 1))
        Send(f, &H202, 0, (b.Y + 4) << 16 Or (b.X + 1))
    End Sub

    ''' <summary>The colour the character at index shows in (the base box's SelectionColor).</summary>
    Private Shared Function ColorAt(f As Note.Form1, index As Integer) As Color
        Dim box As RichTextBox = f.RichTextBox1
        ' Moves the box's selection as a side effect; with one character selected, the base
        ' SelectionColor reports that character's colour.
        box.Select(index, 1)
        Return box.SelectionColor
    End Function

    Private Shared Function Part(form As String, name As String) As Control
        ' Single fails the test unless exactly one control on the named open form has that Name.
        Return Ui.All(Application.OpenForms(form)).Single(Function(x) x.Name = name)
    End Function

    <Fact>
    Public Sub StatusBarCountsLineCharSelectionAndWords()
        Ui.Run(Sub(f)
                   ' Text, selection start and length, then selection|line|char|words.
                   For Each c In {("one two" & vbLf & "three", 8, 0, "Selected 0 of 13|Line 2|Char 1|3 Words"),
                                  ("one two" & vbLf & "three", 4, 3, "Selected 3 of 13|Line 1|Char 5|1 of 3 Words Selected"),
                                  ("word", 0, 4, "Selected 4 of 4|Line 1|Char 1|1 of 1 Word Selected"),
                                  ("word", 4, 0, "Selected 0 of 4|Line 1|Char 5|1 Word")}
                       f.RichTextBox1.Text = c.Item1
                       f.RichTextBox1.Select(c.Item2, c.Item3)
                       Ui.Pump(300)
                       Assert.Equal(c.Item4, String.Join("|", f.lblSelection.Text, f.line.Text, f.col.Text, f.lblWords.Text))
                   Next
                   Drag(f, 0, 0) ' a click on the first character puts the caret before it
                   Ui.Pump(300)
                   ' The loop left the caret at Char 5 of "word", so this shows that a mouse
                   ' click, not only Select, updates line and column.
                   Assert.Equal("Line 1|Char 1", f.line.Text & "|" & f.col.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub CutCopyPasteUndoRedoFollowSelectionAndHistory()
        Ui.Run(Sub(f)
                   Dim box = f.RichTextBox1
                   Dim selectionItems As ToolStripItem() = {f.btnCut, f.btnCopy, f.CutToolStripMenuItem, f.CopyToolStripMenuItem}
                   box.Text = "one two"
                   Assert.True(f.btnUndo.Enabled AndAlso f.UndoToolStripMenuItem.Enabled)
                   Assert.False(f.btnRedo.Enabled OrElse f.RedoToolStripMenuItem.Enabled)
                   Drag(f, 4, 7)
                   Assert.Equal("two", box.SelectedText)
                   Assert.All(selectionItems, Sub(i) Assert.True(i.Enabled))
                   f.btnCopy.PerformClick()
                   Assert.Equal(("Copied", "two"), (f.lblStatus.Text, Clipboard.GetText()))
                   f.btnCut.PerformClick()
                   Assert.Equal(("Cut", "one ", "two"), (f.lblStatus.Text, box.Text, Clipboard.GetText()))
                   Assert.All(selectionItems, Sub(i) Assert.False(i.Enabled))
                   ' A click at index 2 puts the caret between "on" and "e ", so pasting "two"
                   ' gives "ontwoe ".
                   Drag(f, 2, 2)
                   f.btnPaste.PerformClick()
                   Assert.Equal("ontwoe ", box.Text)

                   ' Undo steps back through the paste, the cut and the Text assignment in turn.
                   ' After the third step nothing is left to undo, so both undo items turn off.
                   For Each expected In {"one ", "one two", ""}
                       f.btnUndo.PerformClick()
                       Assert.Equal(("Undo", expected), (f.lblStatus.Text, box.Text))
                       Assert.True(f.btnRedo.Enabled AndAlso f.RedoToolStripMenuItem.Enabled)
                   Next
                   Assert.False(f.btnUndo.Enabled OrElse f.UndoToolStripMenuItem.Enabled)
                   ' Redo reapplies the most recently undone step, the Text assignment.
                   f.btnRedo.PerformClick()
                   Assert.Equal(("Redo", "one two", True), (f.lblStatus.Text, box.Text, f.btnUndo.Enabled))
               End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingALanguageSetsItShowsTheNoticeAndHighlights()
        Ui.Run(Sub(f)
                   Dim notice = Global.Note.My.MyProject.Forms.LanguageChangeNotifier
                   f.RichTextBox1.Text = "Dim x As Integer"
                   For Each c In {("Language: HTML", Language.HTML, "None", "HTML"), ("Language: VB.NET", Language.VB, "HTML", "VB.NET")}
                       f.ComboBox1.SelectedItem = c.Item1
                       Assert.Equal(c.Item2, f.RichTextBox1.Language)
                       ' The label names the previous language and the new one; None is the
                       ' language before the first change.
                       Assert.Equal("Language Changed From:" & vbNewLine & c.Item3 & " to" & vbNewLine & c.Item4, notice.Label1.Text)
                       Assert.True(notice.Visible)
                   Next
                   ' VB.NET keywords take a colour of their own; None leaves the text plain.
                   Assert.NotEqual(ColorAt(f, 4), ColorAt(f, 0))
                   Assert.Equal(ColorAt(f, 0), ColorAt(f, 9))
                   f.ComboBox1.SelectedItem = "Language: None"
                   Assert.Equal(ColorAt(f, 4), ColorAt(f, 0))
                   ' The notice hides itself within the 3.4 seconds pumped here; nothing in the
                   ' test closes it.
                   Ui.Pump(3400)
                   Assert.False(notice.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub HtmlAutocompleteOffersTagNamesOnlyWhileHtmlIsChosen()
        Ui.Run(Sub(f)
                   For Each c In {("Language: HTML", True), ("Language: VB.NET", False), ("Language: HTML", True)}
                       f.ComboBox1.SelectedItem = c.Item1
                       f.RichTextBox1.Text = ""
                       For Each ch In "<di"
                           ' Each character arrives as typing delivers it, into a box emptied
                           ' first, so every case starts from the same text.
                           Send(f, &H102, AscW(ch), 0) ' WM_CHAR
                       Next
                       Ui.Pump(300)
                       Dim shown = Ui.All(f).OfType(Of ListBox).Where(Function(l) l.Name = "AutocompleteList" AndAlso l.Visible).
                           SelectMany(Function(l) l.Items.Cast(Of Object).Select(Function(i) i.ToString())).ToList()
                       Assert.Equal("<di", f.RichTextBox1.Text)
                       ' Both tag names begin with "di". The third case shows the list comes back
                       ' after switching away from HTML and back again.
                       Assert.Equal(c.Item2, shown.Contains("div") AndAlso shown.Contains("dialog"))
                       If Not c.Item2 Then Assert.Empty(shown)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub HoverShowsHelpForHtmlTagsAndVbKeywords()
        Ui.Run(Sub(f)
                   Dim box = f.RichTextBox1
                   ' Read through reflection so the test can see the title that the tooltip itself
                   ' shows.
                   Dim tip = CType(GetType(FastColoredTextBox).GetField("hoverTip", Hidden).GetValue(box), ToolTip)
                   Dim seen As ToolTipNeededEventArgs = Nothing
                   AddHandler box.ToolTipNeeded, Sub(s, e) seen = e
                   ' Language, text, hovered word, title (in the event and the box's tooltip), start of the help.
                   For Each c In {("Language: HTML", "<div>hi</div>", "div", "<div></div>", "The <div> tag defines a division or a section"),
                                  ("Language: VB.NET", "Dim n As Integer", "Integer", "Integer", "Represents a 32-bit signed integer."),
                                  ("Language: None", "Dim n As Integer", "Integer", "", "")}
                       f.ComboBox1.SelectedItem = c.Item1
                       box.Text = c.Item2
                       ' Clears the title so a value left from the previous case cannot satisfy
                       ' this one.
                       tip.ToolTipTitle = ""
                       ' The right half of the word's last character.
                       Dim last = c.Item2.IndexOf(c.Item3) + c.Item3.Length - 1
                       Dim p = box.GetPositionFromCharIndex(last)
                       ' Integer division puts the point three quarters of the way across the last
                       ' character. For "div" in "<div>hi</div>", last is 1 + 3 - 1 = 3; with the
                       ' v at x 30 and the next character at 38, x is 30 + 8 * 3 \ 4 = 36.
                       Dim x = p.X + (box.GetPositionFromCharIndex(last + 1).X - p.X) * 3 \ 4
                       ' Each case's hover starts from the corner, so every second move arrives
                       ' from the same place; p.Y + 3 puts the point inside the line.
                       Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
                       Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, p.Y + 3, 0))
                       Ui.Pump(800)
                       ' For None the event still reports "Integer" but gives no title or help, so
                       ' the event is raised whatever the language.
                       Assert.Equal((c.Item3, c.Item4, c.Item4), (seen.HoveredWord, If(seen.ToolTipTitle, ""), tip.ToolTipTitle))
                       Assert.StartsWith(c.Item5, If(seen.ToolTipText, ""))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewTogglesFollowTheToolbarAndKeys()
        Ui.Run(Sub(f)
                   Dim box = f.RichTextBox1
                   Dim wrap = box.WordWrap
                   For Each expected In {Not wrap, wrap}
                       f.btnWordWrap.PerformClick()
                       Assert.Equal(expected, box.WordWrap)
                   Next
                   ' The first click turns both features off, so they start on. The current line
                   ' takes the status strip's colour while on and Transparent while off.
                   For Each expected In {False, True}
                       f.btnMarkCurrentLine.PerformClick()
                       Assert.Equal(expected, f.btnMarkCurrentLine.Checked)
                       Assert.Equal(If(expected, f.StatusStrip.BackColor, Color.Transparent), box.CurrentLineColor)
                       f.btnFoldingLines.PerformClick()
                       Assert.Equal((expected, expected), (f.btnFoldingLines.Checked, box.ShowFoldingLines))
                   Next
                   Dim accent = f.StatusStrip.BackColor
                   For Each wide In {True, False}
                       Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Insert))
                       ' Insert toggles the wide caret, which starts narrow. A wide caret takes
                       ' the accent at alpha 100 of 255; a narrow one takes the accent unchanged.
                       Assert.Equal((wide, If(wide, Color.FromArgb(100, accent), accent)), (box.WideCaret, box.CaretColor))
                   Next
                   Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Add))
                   ' Ctrl with the numpad plus raises the zoom from 100 to 110 and shows the
                   ' label; Ctrl with minus returns it to 100 and hides the label.
                   Assert.Equal((110, True, "|  Zoom 110%"), (box.Zoom, f.lblZoom.Visible, f.lblZoom.Text))
                   Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Subtract))
                   Assert.Equal((100, False), (box.Zoom, f.lblZoom.Visible))
               End Sub)
    End Sub

    ''' <summary>How many pixels of the highlight colour the box paints behind the character at index.</summary>
    Private Shared Function HighlightBehind(box As FastColoredTextBox, index As Integer) As Integer
        Using shot As New Bitmap(box.Width, box.Height)
            box.DrawToBitmap(shot, New Rectangle(Point.Empty, box.Size))
            Dim at = box.GetPositionFromCharIndex(index)
            ' Scans a strip six pixels wide and one font height tall from the character's corner,
            ' counting pixels whose ARGB value equals the system highlight exactly.
            Return Enumerable.Range(at.X, 6).Sum(Function(x) Enumerable.Range(at.Y, box.Font.Height).Count(Function(y) shot.GetPixel(x, y).ToArgb() = SystemColors.Highlight.ToArgb()))
        End Using
    End Function

    <Fact>
    Public Sub SelectedTextShowsHighlightedAfterTheRestyleAndWhileFindHasTheFocus()
        Ui.Run(Sub(f)
                   Dim box = f.RichTextBox1
                   f.ComboBox1.SelectedItem = "Language: HTML"
                   box.Text = "<b>abc def</b>"
                   Ui.Pump(300)
                   ' In "<b>abc def</b>" index 1 is the tag name b and index 3 is the a of abc, so
                   ' HTML styling is in place before anything is selected.
                   Assert.NotEqual(ColorAt(f, 1), ColorAt(f, 3)) ' the tag keeps its colour
                   box.Focus()
                   ' Selects "def" (indices 7 to 9); index 8 lies inside it and index 4, the b of
                   ' abc, lies outside.
                   box.Select(7, 3)
                   Ui.Pump(300) ' the delayed restyle
                   Assert.True(HighlightBehind(box, 8) > 0, "the selection is not painted")
                   Assert.Equal(0, HighlightBehind(box, 4))
                   f.btnFind.PerformClick()
                   Ui.Pump(300)
                   Assert.False(box.Focused)
                   Assert.True(HighlightBehind(box, 8) > 0, "the selection is hidden while Find has the focus")
               End Sub)
    End Sub

    <Fact>
    Public Sub FindAndReplaceFromTheToolbar()
        Ui.Run(Sub(f)
                   Dim box = f.RichTextBox1
                   box.Text = "cat dog cat"
                   f.btnReplace.PerformClick()
                   Assert.True(Application.OpenForms("ReplaceForm").Visible)
                   Part("ReplaceForm", "tbFind").Text = "cat"
                   Part("ReplaceForm", "tbReplace").Text = "bird"
                   CType(Part("ReplaceForm", "btReplaceAll"), Button).PerformClick()
                   Assert.Equal("bird dog bird", box.Text)

                   f.btnFind.PerformClick()
                   Assert.True(Application.OpenForms("FindForm").Visible)
                   ' In "bird dog bird" dog starts at index 5. A failed search for fish keeps that
                   ' selection and shows "Not found." in lblInfo.
                   For Each c In {({"dog", ""}), ({"fish", "Not found."})}
                       Part("FindForm", "tbFind").Text = c(0)
                       CType(Part("FindForm", "btFindNext"), Button).PerformClick()
                       Assert.Equal((5, "dog", c(1)), (box.SelectionStart, box.SelectedText, Part("FindForm", "lblInfo").Text))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheTextsPages()
        Ui.Run(Sub(f)
                   f.RichTextBox1.Text = String.Join(vbLf, Enumerable.Range(1, 150).Select(Function(i) "line " & i))
                   Dim more As New List(Of Boolean) ' HasMorePages of each page drawn
                   Dim shown = Ui.Answer(Function(x) TypeOf x Is PrintPreviewDialog,
                                         Sub(x)
                                             ' Drawn again with the counter on its document, then closed.
                                             Dim preview = Ui.All(x).OfType(Of PrintPreviewControl).Single()
                                             ' Handlers run in the order they were added, so this
                                             ' one, added while the dialog is open, reads the
                                             ' HasMorePages that the document's own handler just
                                             ' set.
                                             If preview.Document IsNot Nothing Then AddHandler preview.Document.PrintPage, Sub(s, e) more.Add(e.HasMorePages)
                                             preview.InvalidatePreview()
                                             Ui.Pump(1500)
                                             x.Close()
                                         End Sub)
                   f.btnPrintPreview.PerformClick()
                   Assert.Equal("Print Preview", shown.Single().Text)
                   Assert.True(more.Count >= 2, more.Count & " pages")
                   Assert.False(more.Last())
               End Sub)
    End Sub

    ''' <summary>Print shows the preview, then the print dialog; OK sends the lines to the default printer, whose cups-pdf queue writes them to ~/PDF.</summary>
    <Fact>
    Public Sub PrintAfterThePreviewPutsTheLinesOnPaper()
        Ui.Run(Sub(f)
                   ' Set one second early, so a PDF stamped within the second the test started
                   ' still counts as new.
                   Dim started = Date.Now.AddSeconds(-1)
                   f.RichTextBox1.Text = "first line" & vbLf & "second line"
                   Dim dialog As List(Of Form) = Nothing
                   Ui.Answer(Function(x) TypeOf x Is PrintPreviewDialog, Sub(x)
                                                                           ' Registered while the modal preview is still open,
                                                                           ' because the print dialog appears only after the
                                                                           ' preview closes; Assert.Single below expects one
                                                                           ' answered dialog.
                                                                           dialog = Ui.Answer(Function(d) d.Text = "Print" AndAlso Not TypeOf d Is PrintPreviewDialog, Sub(d) Ui.Click(d, "OK"))
                                                                           x.Close()
                                                                       End Sub)
                   f.btnPrint.PerformClick()
                   Assert.Single(dialog)
                   Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
                   Dim printed = Function() If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").FirstOrDefault(Function(p) File.GetLastWriteTime(p) >= started), Nothing)
                   Dim waited = Stopwatch.StartNew()
                   ' Polls every 250 ms for up to 20 seconds, since the file may appear only after
                   ' Print has returned.
                   While printed() Is Nothing AndAlso waited.ElapsedMilliseconds < 20000
                       Ui.Pump(250)
                   End While
                   Assert.True(printed() IsNot Nothing, "no PDF landed in " & folder)
                   Ui.Pump(500) ' lets cups-pdf finish the file
                   ' Given "-" as its output, pdftotext writes the extracted text to standard
                   ' output, which is read here in full.
                   Dim text = Process.Start(New ProcessStartInfo("pdftotext", """" & printed() & """ -") With {.RedirectStandardOutput = True, .UseShellExecute = False}).StandardOutput.ReadToEnd()
                   Assert.Contains("first line", text)
                   Assert.Contains("second line", text)
               End Sub)
    End Sub

End Class
