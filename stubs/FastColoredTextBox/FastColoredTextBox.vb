' Stand-in for the FastColoredTextBox library: the FastColoredTextBox editor control, here a
' RichTextBox with a line-number margin, its own undo/redo, plain-text cut/copy/paste, delayed
' events, zoom, hover tooltips, autocomplete, find/replace and printing.
'
' Values the base box can't show, which this stand-in only keeps:
' - CaretColor and WideCaret: the RichTextBox draws its own thin caret in a fixed colour.
' - SelectionColor: the highlight behind selected text; the RichTextBox paints selections in the
'   system highlight colour. (It shadows RichTextBox.SelectionColor, so it never recolours text.)
' The margin moves the text to the right through Mono's text document, which also places the
' caret for the mouse where Mono misplaces it beside the margin. On the .NET Framework there is
' no such document, and the margin covers the left edge of the text.

Namespace FastColoredTextBoxNS

    Partial Public Class FastColoredTextBox
        Inherits RichTextBox

        Private Const MaxUndoSteps As Integer = 100
        Private Const ZoomStep As Integer = 10

        Private ReadOnly undoSteps As New List(Of String)
        Private ReadOnly redoSteps As New List(Of String)
        Private ReadOnly lineMargin As LineNumberMargin
        Private ReadOnly monoDocument As MonoTextDocument
        Private ReadOnly hoverTip As New ToolTip()
        Private ReadOnly fontCache As New Dictionary(Of FontStyle, Font)

        Private WithEvents textTimer As New Timer() With {.Interval = 100}
        Private WithEvents selectionTimer As New Timer() With {.Interval = 100}
        Private WithEvents hoverTimer As New Timer() With {.Interval = 500}

        Private lastText As String = ""
        Private delayedText As String = ""
        Private cachedLineStarts As List(Of Integer)
        Private updating As Integer
        Private savedStart As Integer
        Private savedLength As Integer
        Private reportedStart As Integer
        Private reportedLength As Integer
        Private batching As Integer
        Private batchChanged As Boolean
        Private restoring As Boolean
        Private hoverPoint As Point
        Private baseFont As Font
        Private boundFile As String
        Private mZoom As Integer = 100
        Private mLineNumberColor As Color = Color.Teal
        Private mIndentBackColor As Color = Color.WhiteSmoke
        Private mServiceLinesColor As Color = Color.Silver
        Private mCurrentLineColor As Color = Color.Transparent
        Private mShowFoldingLines As Boolean = True
        Private mActiveMenu As AutocompleteMenu
        Private findDialog As FindReplaceForm
        Private replaceDialog As FindReplaceForm

        Public Event TextChangedDelayed As EventHandler(Of TextChangedEventArgs)
        Public Event SelectionChangedDelayed As EventHandler
        Public Event UndoRedoStateChanged As EventHandler
        Public Event ZoomChanged As EventHandler
        Public Event ToolTipNeeded As EventHandler(Of ToolTipNeededEventArgs)

        ''' <summary>Raised after every change of the text; ChangedRange covers the changed lines.</summary>
        Public Shadows Event TextChanged As EventHandler(Of TextChangedEventArgs)

        Public Sub New()
            monoDocument = MonoTextDocument.Find(Me)
            AcceptsTab = True
            DetectUrls = False
            HideSelection = False
            Font = New Font("Courier New", 9.75F)
            SyntaxHighlighter = New SyntaxHighlighter()
            lineMargin = New LineNumberMargin(Me)
            Controls.Add(lineMargin)
        End Sub

#Region "Text, undo and redo"

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                ' Only the part that differs is replaced, so the styles of the rest stay.
                ReplaceChangedPart(If(value, ""))
            End Set
        End Property

        ''' <summary>True after an edit. The caller sets it False after loading or saving.</summary>
        Public Property IsChanged As Boolean

        Public ReadOnly Property UndoEnabled As Boolean
            Get
                Return undoSteps.Count > 0
            End Get
        End Property

        Public ReadOnly Property RedoEnabled As Boolean
            Get
                Return redoSteps.Count > 0
            End Get
        End Property

        Public Shadows Sub Undo()
            If undoSteps.Count = 0 Then Return
            redoSteps.Add(MyBase.Text)
            RestoreText(PopLast(undoSteps))
        End Sub

        Public Shadows Sub Redo()
            If redoSteps.Count = 0 Then Return
            undoSteps.Add(MyBase.Text)
            RestoreText(PopLast(redoSteps))
        End Sub

        Public Shadows Sub ClearUndo()
            undoSteps.Clear()
            redoSteps.Clear()
            RaiseEvent UndoRedoStateChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Puts the selected text on the clipboard as plain text.</summary>
        Public Shadows Sub Copy()
            If SelectionLength > 0 Then Clipboard.SetText(SelectedText)
        End Sub

        Public Shadows Sub Cut()
            If SelectionLength = 0 Then Return
            Copy()
            ReplaceText(SelectionStart, SelectionLength, "")
        End Sub

        ''' <summary>Puts the clipboard's plain text in place of the selection, as one undoable change.</summary>
        Public Shadows Sub Paste()
            If Clipboard.ContainsText() Then ReplaceText(SelectionStart, SelectionLength, Clipboard.GetText())
        End Sub

        Private Shared Function PopLast(steps As List(Of String)) As String
            Dim last As String = steps(steps.Count - 1)
            steps.RemoveAt(steps.Count - 1)
            Return last
        End Function

        Private Sub RestoreText(value As String)
            restoring = True
            Try
                ReplaceChangedPart(value)
            Finally
                restoring = False
            End Try
            RaiseEvent UndoRedoStateChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Makes the text equal to value by replacing only the part that differs, as one change.</summary>
        Private Sub ReplaceChangedPart(value As String)
            Dim current As String = MyBase.Text
            Dim prefix, suffix As Integer
            CommonEnds(current, value, prefix, suffix)
            If prefix = current.Length AndAlso prefix = value.Length Then Return
            ReplaceText(prefix, current.Length - prefix - suffix, value.Substring(prefix, value.Length - prefix - suffix))
        End Sub

        ''' <summary>Replaces length characters at start with newText as a single undoable change.</summary>
        Friend Sub ReplaceText(start As Integer, length As Integer, newText As String)
            batching += 1
            Try
                MyBase.Select(start, length)
                SelectedText = newText
            Finally
                batching -= 1
            End Try
            MyBase.Select(start + newText.Length, 0)
            If batching = 0 AndAlso batchChanged Then
                batchChanged = False
                OnTextChanged(EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            cachedLineStarts = Nothing
            If batching > 0 Then
                batchChanged = True
                Return
            End If
            Dim newText As String = MyBase.Text
            If newText = lastText Then Return
            If Not restoring Then
                undoSteps.Add(lastText)
                If undoSteps.Count > MaxUndoSteps Then undoSteps.RemoveAt(0)
                redoSteps.Clear()
            End If
            Dim changed As Range = ChangedLines(lastText, newText)
            lastText = newText
            IsChanged = True
            MyBase.OnTextChanged(e)
            RaiseEvent TextChanged(Me, New TextChangedEventArgs(changed))
            If Not restoring Then
                RaiseEvent UndoRedoStateChanged(Me, EventArgs.Empty)
                If mActiveMenu IsNot Nothing Then mActiveMenu.TextTyped()
            End If
            textTimer.Stop()
            textTimer.Start()
            UpdateMargin()
            ' The base box does not tell of the selection an edit moves.
            If SelectionStart <> reportedStart OrElse SelectionLength <> reportedLength Then OnSelectionChanged(EventArgs.Empty)
        End Sub

        Private Sub textTimer_Tick(sender As Object, e As EventArgs) Handles textTimer.Tick
            textTimer.Stop()
            Dim changed As Range = ChangedLines(delayedText, MyBase.Text)
            delayedText = MyBase.Text
            SyntaxHighlighter.HighlightSyntax(Language, changed)
            RaiseEvent TextChangedDelayed(Me, New TextChangedEventArgs(changed))
        End Sub

        ''' <summary>Lengths of the common start and the common end of two texts.</summary>
        Private Shared Sub CommonEnds(a As String, b As String, ByRef prefix As Integer, ByRef suffix As Integer)
            Dim shorter As Integer = Math.Min(a.Length, b.Length)
            prefix = 0
            While prefix < shorter AndAlso a(prefix) = b(prefix)
                prefix += 1
            End While
            suffix = 0
            While suffix < shorter - prefix AndAlso a(a.Length - 1 - suffix) = b(b.Length - 1 - suffix)
                suffix += 1
            End While
        End Sub

        ''' <summary>The whole lines of newText that differ from oldText.</summary>
        Private Function ChangedLines(oldText As String, newText As String) As Range
            Dim prefix, suffix As Integer
            CommonEnds(oldText, newText, prefix, suffix)
            Dim starts As List(Of Integer) = LineStarts(newText)
            Dim firstLine As Integer = LineOfIndex(starts, prefix)
            Dim lastLine As Integer = LineOfIndex(starts, newText.Length - suffix)
            Return New Range(Me, New Place(0, firstLine), New Place(LineText(newText, starts, lastLine).Length, lastLine))
        End Function

#End Region

#Region "Lines and places"

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Me, New Place(0, 0), PlaceOfIndex(TextLength))
            End Get
        End Property

        Public ReadOnly Property Selection As Range
            Get
                Return New Range(Me, PlaceOfIndex(SelectionStart), PlaceOfIndex(SelectionStart + SelectionLength))
            End Get
        End Property

        Public Function GetLineText(iLine As Integer) As String
            Dim text As String = MyBase.Text
            Return LineText(text, LineStarts(text), iLine)
        End Function

        ''' <summary>Start index of every line of the box's text (cached until the text changes).</summary>
        Friend Function LineStarts() As List(Of Integer)
            If cachedLineStarts Is Nothing Then cachedLineStarts = LineStarts(MyBase.Text)
            Return cachedLineStarts
        End Function

        Private Shared Function LineStarts(text As String) As List(Of Integer)
            Dim starts As New List(Of Integer) From {0}
            For i As Integer = 0 To text.Length - 1
                If text(i) = vbLf Then starts.Add(i + 1)
            Next
            Return starts
        End Function

        Friend Shared Function LineOfIndex(starts As List(Of Integer), index As Integer) As Integer
            Dim found As Integer = starts.BinarySearch(index)
            Return If(found >= 0, found, (Not found) - 1)
        End Function

        ''' <summary>The text of a line without its line break.</summary>
        Private Shared Function LineText(text As String, starts As List(Of Integer), iLine As Integer) As String
            Dim lineEnd As Integer = If(iLine + 1 < starts.Count, starts(iLine + 1) - 1, text.Length)
            Dim line As String = text.Substring(starts(iLine), lineEnd - starts(iLine))
            Return line.TrimEnd(ChrW(13))
        End Function

        Friend Function PlaceOfIndex(index As Integer) As Place
            Dim starts As List(Of Integer) = LineStarts()
            Dim iLine As Integer = LineOfIndex(starts, index)
            Return New Place(index - starts(iLine), iLine)
        End Function

        Friend Function IndexOfPlace(p As Place) As Integer
            Dim starts As List(Of Integer) = LineStarts()
            Dim iLine As Integer = Math.Min(p.iLine, starts.Count - 1)
            Return Math.Min(starts(iLine) + p.iChar, TextLength)
        End Function

#End Region

#Region "Styles"

        Public Property Language As Language = Language.Custom

        Public ReadOnly Property SyntaxHighlighter As SyntaxHighlighter

        ''' <summary>Starts a run of styling: events are held back and the caret is kept.</summary>
        Friend Sub BeginUpdate()
            If updating = 0 Then
                savedStart = SelectionStart
                savedLength = SelectionLength
                If monoDocument IsNot Nothing Then monoDocument.BeginFormat()
            End If
            updating += 1
        End Sub

        Friend Sub EndUpdate()
            updating -= 1
            If updating > 0 Then Return
            If monoDocument IsNot Nothing Then
                monoDocument.EndFormat()
            Else
                MyBase.Select(savedStart, savedLength)
            End If
            lineMargin.Invalidate()
        End Sub

        ''' <summary>Formats characters between BeginUpdate and EndUpdate; an empty colour keeps the one they have.</summary>
        Friend Sub FormatText(start As Integer, length As Integer, foreColor As Color, backColor As Color, style As FontStyle)
            If Not fontCache.ContainsKey(style) Then fontCache(style) = New Font(Font, style)
            If monoDocument IsNot Nothing Then
                monoDocument.Format(start, length, fontCache(style), foreColor, backColor)
                Return
            End If
            MyBase.Select(start, length)
            If Not foreColor.IsEmpty Then MyBase.SelectionColor = foreColor
            If Not backColor.IsEmpty Then SelectionBackColor = backColor
            SelectionFont = fontCache(style)
        End Sub

        ''' <summary>Styles the whole text again, after the font or colours reset it.</summary>
        Private Sub Rehighlight()
            If SyntaxHighlighter IsNot Nothing AndAlso TextLength > 0 Then SyntaxHighlighter.HighlightSyntax(Language, Range)
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            Rehighlight()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            Rehighlight()
        End Sub

#End Region

#Region "Selection"

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            If updating > 0 Then Return
            reportedStart = SelectionStart
            reportedLength = SelectionLength
            MyBase.OnSelectionChanged(e)
            selectionTimer.Stop()
            selectionTimer.Start()
            If lineMargin IsNot Nothing Then lineMargin.Invalidate()
        End Sub

        Private Sub selectionTimer_Tick(sender As Object, e As EventArgs) Handles selectionTimer.Tick
            selectionTimer.Stop()
            RaiseEvent SelectionChangedDelayed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The word characters just before the caret.</summary>
        Friend Function FragmentBeforeCaret() As String
            If SelectionLength > 0 Then Return ""
            Dim text As String = MyBase.Text
            Dim start As Integer = SelectionStart
            While start > 0 AndAlso IsWordChar(text(start - 1))
                start -= 1
            End While
            Return text.Substring(start, SelectionStart - start)
        End Function

        Private Shared Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

#End Region

#Region "View"

        ''' <summary>Kept only: the RichTextBox paints selections in the system highlight colour.</summary>
        Public Shadows Property SelectionColor As Color = Color.Blue

        ''' <summary>Kept only: the RichTextBox draws its own caret.</summary>
        Public Property CaretColor As Color = Color.Black

        ''' <summary>Kept only: the RichTextBox draws its own caret.</summary>
        Public Property WideCaret As Boolean

        Public Property LineNumberColor As Color
            Get
                Return mLineNumberColor
            End Get
            Set(value As Color)
                mLineNumberColor = value
                lineMargin.Invalidate()
            End Set
        End Property

        Public Property IndentBackColor As Color
            Get
                Return mIndentBackColor
            End Get
            Set(value As Color)
                mIndentBackColor = value
                lineMargin.Invalidate()
            End Set
        End Property

        Public Property ServiceLinesColor As Color
            Get
                Return mServiceLinesColor
            End Get
            Set(value As Color)
                mServiceLinesColor = value
                lineMargin.Invalidate()
            End Set
        End Property

        ''' <summary>Marks the caret's line in the margin; Transparent marks none.</summary>
        Public Property CurrentLineColor As Color
            Get
                Return mCurrentLineColor
            End Get
            Set(value As Color)
                mCurrentLineColor = value
                lineMargin.Invalidate()
            End Set
        End Property

        Public Property ShowFoldingLines As Boolean
            Get
                Return mShowFoldingLines
            End Get
            Set(value As Boolean)
                mShowFoldingLines = value
                lineMargin.Invalidate()
            End Set
        End Property

        Public Property ShowScrollBars As Boolean
            Get
                Return ScrollBars <> RichTextBoxScrollBars.None
            End Get
            Set(value As Boolean)
                ScrollBars = If(value, RichTextBoxScrollBars.Both, RichTextBoxScrollBars.None)
            End Set
        End Property

        ''' <summary>Zoom in percent of the font size.</summary>
        Public Property Zoom As Integer
            Get
                Return mZoom
            End Get
            Set(value As Integer)
                value = Math.Max(20, Math.Min(500, value))
                If value = mZoom Then Return
                mZoom = value
                ApplyZoom()
                RaiseEvent ZoomChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Setting it gives the font at 100% zoom; the box shows it scaled by Zoom.</summary>
        Public Overrides Property Font As Font
            Get
                Return MyBase.Font
            End Get
            Set(value As Font)
                baseFont = value
                ApplyZoom()
            End Set
        End Property

        ''' <summary>Shows the font at the zoom, then styles the text again (a new font resets it).</summary>
        Private Sub ApplyZoom()
            MyBase.Font = If(mZoom = 100, baseFont, New Font(baseFont.FontFamily, baseFont.Size * mZoom / 100.0F, baseFont.Style))
            fontCache.Clear()
            UpdateMargin()
            Rehighlight()
        End Sub

        ''' <summary>Sizes the margin for the line count and moves the text beside it.</summary>
        Private Sub UpdateMargin()
            If lineMargin Is Nothing Then Return
            Dim digits As Integer = Math.Max(2, LineStarts().Count.ToString().Length)
            Dim width As Integer = TextRenderer.MeasureText(New String("0"c, digits), Font).Width + LineNumberMargin.FoldingWidth
            lineMargin.Width = width
            If monoDocument IsNot Nothing AndAlso IsHandleCreated Then monoDocument.SetLeftMargin(width + 2)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            UpdateMargin()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateMargin()
            If lineMargin IsNot Nothing Then lineMargin.Invalidate()
        End Sub

        Protected Overrides Sub OnVScroll(e As EventArgs)
            MyBase.OnVScroll(e)
            lineMargin.Invalidate()
        End Sub

#End Region

#Region "Keys and mouse"

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            hoverTip.Hide(Me)
            If mActiveMenu IsNot Nothing AndAlso mActiveMenu.ProcessKey(e.KeyCode) Then
                e.Handled = True
                e.SuppressKeyPress = True
                Return
            End If
            ' Zoom first, so the KeyDown handlers already see the new value.
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.Add, Keys.Oemplus
                        Zoom += ZoomStep
                    Case Keys.Subtract, Keys.OemMinus
                        Zoom -= ZoomStep
                End Select
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Control Or Keys.Z
                    Undo()
                    Return True
                Case Keys.Control Or Keys.Y, Keys.Control Or Keys.Shift Or Keys.Z
                    Redo()
                    Return True
                Case Keys.Control Or Keys.X, Keys.Shift Or Keys.Delete
                    Cut()
                    Return True
                Case Keys.Control Or Keys.C, Keys.Control Or Keys.Insert
                    Copy()
                    Return True
                Case Keys.Control Or Keys.V, Keys.Shift Or Keys.Insert
                    Paste()
                    Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If mActiveMenu IsNot Nothing Then mActiveMenu.Close()
            MyBase.OnMouseDown(e)
            ' A plain click: a shift-click or a double click selects.
            If e.Button = MouseButtons.Left AndAlso SelectionLength = 0 Then MendMouseCaret(e.Location, False)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If e.Button = MouseButtons.Left AndAlso Capture Then MendMouseCaret(e.Location, True)
            If e.Location = hoverPoint Then Return
            hoverPoint = e.Location
            hoverTip.Hide(Me)
            hoverTimer.Stop()
            hoverTimer.Start()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hoverTimer.Stop()
            hoverTip.Hide(Me)
        End Sub

        ''' <summary>
        ''' The caret position nearest to pt. With the margin, Mono's box puts the left half of a
        ''' line's first character after the character; the position before it is nearer there.
        ''' </summary>
        Public Overrides Function GetCharIndexFromPosition(pt As Point) As Integer
            Dim index As Integer = MyBase.GetCharIndexFromPosition(pt)
            If index = 0 Then Return 0
            Dim before As Point = GetPositionFromCharIndex(index - 1)
            Dim after As Point = GetPositionFromCharIndex(index)
            Return If(before.Y = after.Y AndAlso pt.X * 2 < before.X + after.X, index - 1, index)
        End Function

        ''' <summary>Mono's mouse puts the caret where the base box's GetCharIndexFromPosition points; moves it where this box's points.</summary>
        Private Sub MendMouseCaret(point As Point, extend As Boolean)
            Dim index As Integer = GetCharIndexFromPosition(point)
            If monoDocument IsNot Nothing AndAlso index <> MyBase.GetCharIndexFromPosition(point) Then monoDocument.MoveCaret(index, extend)
        End Sub

        Private Sub hoverTimer_Tick(sender As Object, e As EventArgs) Handles hoverTimer.Tick
            hoverTimer.Stop()
            ShowHoverToolTip(hoverPoint)
        End Sub

        ''' <summary>Raises ToolTipNeeded for the word under point and shows what the handlers fill in.</summary>
        Private Sub ShowHoverToolTip(point As Point)
            Dim text As String = MyBase.Text
            If text.Length = 0 Then Return
            ' The character under the point: under Mono GetCharIndexFromPosition gives the nearest caret position, which may follow it.
            Dim index As Integer = GetCharIndexFromPosition(point)
            If index > 0 AndAlso point.X < GetPositionFromCharIndex(index).X Then index -= 1
            ' That character may lie beside the mouse, past the end of a line.
            Dim charPosition As Point = GetPositionFromCharIndex(index)
            If index >= text.Length OrElse Not IsWordChar(text(index)) OrElse
               point.X < charPosition.X OrElse point.X > charPosition.X + Font.Height OrElse
               point.Y < charPosition.Y OrElse point.Y > charPosition.Y + Font.Height Then Return
            Dim wordStart As Integer = index
            Dim wordEnd As Integer = index
            While wordStart > 0 AndAlso IsWordChar(text(wordStart - 1))
                wordStart -= 1
            End While
            While wordEnd < text.Length AndAlso IsWordChar(text(wordEnd))
                wordEnd += 1
            End While
            Dim args As New ToolTipNeededEventArgs(PlaceOfIndex(index), text.Substring(wordStart, wordEnd - wordStart))
            RaiseEvent ToolTipNeeded(Me, args)
            If String.IsNullOrEmpty(args.ToolTipText) AndAlso String.IsNullOrEmpty(args.ToolTipTitle) Then Return
            hoverTip.ToolTipTitle = If(args.ToolTipTitle, "")
            hoverTip.ToolTipIcon = args.ToolTipIcon
            hoverTip.Show(If(String.IsNullOrEmpty(args.ToolTipText), " ", args.ToolTipText), Me, point.X + 12, point.Y + 16)
        End Sub

#End Region

#Region "Autocomplete"

        ''' <summary>The menu that pops up while typing: the one last created or given items.</summary>
        Friend Property ActiveMenu As AutocompleteMenu
            Get
                Return mActiveMenu
            End Get
            Set(value As AutocompleteMenu)
                If mActiveMenu IsNot Nothing AndAlso mActiveMenu IsNot value Then mActiveMenu.Close()
                mActiveMenu = value
            End Set
        End Property

        ''' <summary>Puts newText in place of the count characters before the caret.</summary>
        Friend Sub ReplaceBeforeCaret(count As Integer, newText As String)
            ReplaceText(SelectionStart - count, count, newText)
        End Sub

#End Region

#Region "Files"

        ''' <summary>Shows the file's text, read in the given encoding, as an unchanged document.</summary>
        Public Sub OpenBindingFile(fileName As String, encoding As Encoding)
            Text = File.ReadAllText(fileName, encoding)
            boundFile = fileName
            MyBase.Select(0, 0)
            ClearUndo()
            IsChanged = False
        End Sub

        ''' <summary>Lets go of the file opened with OpenBindingFile and empties the box.</summary>
        Public Sub CloseBindingFile()
            If boundFile Is Nothing Then Return
            boundFile = Nothing
            Text = ""
            ClearUndo()
            IsChanged = False
        End Sub

        Public Sub SaveToFile(fileName As String, encoding As Encoding)
            File.WriteAllText(fileName, MyBase.Text, encoding)
            IsChanged = False
        End Sub

#End Region

#Region "Find and replace"

        Public Sub ShowFindDialog()
            If findDialog Is Nothing OrElse findDialog.IsDisposed Then findDialog = New FindReplaceForm(Me, False)
            ShowDialogForm(findDialog)
        End Sub

        Public Sub ShowReplaceDialog()
            If replaceDialog Is Nothing OrElse replaceDialog.IsDisposed Then replaceDialog = New FindReplaceForm(Me, True)
            ShowDialogForm(replaceDialog)
        End Sub

        Private Sub ShowDialogForm(dialog As FindReplaceForm)
            If SelectionLength > 0 AndAlso Not SelectedText.Contains(vbLf) Then dialog.tbFind.Text = SelectedText
            If dialog.Owner Is Nothing Then dialog.Owner = FindForm()
            dialog.Show()
            dialog.Activate()
            dialog.tbFind.Focus()
        End Sub

        ''' <summary>Selects the next match after the selection, going round to the start; case is ignored.</summary>
        Friend Function FindNext(pattern As String) As Boolean
            If String.IsNullOrEmpty(pattern) Then Return False
            Dim text As String = MyBase.Text
            Dim found As Integer = text.IndexOf(pattern, Math.Min(SelectionStart + SelectionLength, text.Length), StringComparison.OrdinalIgnoreCase)
            If found < 0 Then found = text.IndexOf(pattern, StringComparison.OrdinalIgnoreCase)
            If found < 0 Then Return False
            MyBase.Select(found, pattern.Length)
            ScrollToCaret()
            Return True
        End Function

        ''' <summary>Replaces the selected match, then selects the next one.</summary>
        Friend Function ReplaceNext(pattern As String, replacement As String) As Boolean
            If SelectionLength > 0 AndAlso String.Equals(SelectedText, pattern, StringComparison.OrdinalIgnoreCase) Then
                ReplaceText(SelectionStart, SelectionLength, replacement)
            End If
            Return FindNext(pattern)
        End Function

        ''' <summary>Replaces every match as one undoable change and returns how many there were.</summary>
        Friend Function ReplaceAll(pattern As String, replacement As String) As Integer
            If String.IsNullOrEmpty(pattern) Then Return 0
            Dim text As String = MyBase.Text
            Dim result As New StringBuilder()
            Dim count As Integer = 0
            Dim position As Integer = 0
            Dim found As Integer = text.IndexOf(pattern, StringComparison.OrdinalIgnoreCase)
            While found >= 0
                result.Append(text, position, found - position).Append(replacement)
                position = found + pattern.Length
                count += 1
                found = text.IndexOf(pattern, position, StringComparison.OrdinalIgnoreCase)
            End While
            If count = 0 Then Return 0
            result.Append(text, position, text.Length - position)
            Me.Text = result.ToString()
            Return count
        End Function

#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                textTimer.Dispose()
                selectionTimer.Dispose()
                hoverTimer.Dispose()
                hoverTip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
