' Stand-in for the FastColoredTextBox library: the editor's left margin, with line numbers, the
' mark of the caret's line and the folding lines that join the start and end of each block.

Namespace FastColoredTextBoxNS

    ''' <summary>
    ''' Paints right-aligned line numbers, a frame round the caret's line and, only when
    ''' ShowFoldingLines is set, a bracket in the right-hand strip for each block that spans lines.
    ''' Unlike FastColoredTextBox, these brackets cannot be clicked to collapse a block. The blocks
    ''' are found by rescanning the whole text for braces, and for HTML and XML tags, on every
    ''' paint, rather than coming from folding markers set by the highlighter, so braces inside
    ''' strings or comments also count.
    ''' </summary>
    Friend Class LineNumberMargin
        Inherits Control

        ''' <summary>Room to the right of the numbers for the folding lines.</summary>
        Friend Const FoldingWidth As Integer = 14

        Private ReadOnly tb As FastColoredTextBox

        Friend Sub New(tb As FastColoredTextBox)
            Me.tb = tb
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.Selectable, False)
            Dock = DockStyle.Left
            Cursor = Cursors.Arrow
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(tb.IndentBackColor)
            Dim starts As List(Of Integer) = tb.LineStarts()
            Dim lineHeight As Integer = tb.Font.Height
            Dim numberWidth As Integer = Width - FoldingWidth
            Dim caretLine As Integer = FastColoredTextBox.LineOfIndex(starts, tb.SelectionStart)
            Dim firstLine As Integer = FastColoredTextBox.LineOfIndex(starts, tb.GetCharIndexFromPosition(New Point(Width + 4, 0)))
            Dim lastLine As Integer = firstLine
            For iLine As Integer = firstLine To starts.Count - 1
                Dim y As Integer = LineTop(starts, iLine)
                If y > Height Then Exit For
                lastLine = iLine
                If iLine = caretLine AndAlso tb.CurrentLineColor.A > 0 Then
                    Using pen As New Pen(tb.CurrentLineColor)
                        g.DrawRectangle(pen, 0, y, Width - 2, lineHeight - 1)
                    End Using
                End If
                TextRenderer.DrawText(g, (iLine + 1).ToString(), tb.Font, New Rectangle(0, y, numberWidth, lineHeight),
                                      tb.LineNumberColor, TextFormatFlags.Right Or TextFormatFlags.NoPadding)
            Next
            If tb.ShowFoldingLines Then
                Using pen As New Pen(tb.ServiceLinesColor)
                    Dim x As Integer = Width - FoldingWidth \ 2
                    For Each block As Point In Blocks(starts)
                        If block.Y < firstLine OrElse block.X > lastLine Then Continue For
                        Dim top As Integer = LineTop(starts, block.X) + lineHeight \ 2
                        Dim bottom As Integer = LineTop(starts, block.Y) + lineHeight \ 2
                        g.DrawLine(pen, x, top, x, bottom)
                        g.DrawLine(pen, x, top, x + 4, top)
                        g.DrawLine(pen, x, bottom, x + 4, bottom)
                    Next
                End Using
            End If
            Using pen As New Pen(tb.ServiceLinesColor)
                g.DrawLine(pen, Width - 1, 0, Width - 1, Height)
            End Using
        End Sub

        Private Function LineTop(starts As List(Of Integer), iLine As Integer) As Integer
            Return tb.GetPositionFromCharIndex(starts(iLine)).Y
        End Function

        ''' <summary>
        ''' Each block as (opening line, closing line): "{" to its "}", and in HTML and XML an
        ''' opening tag to its closing tag. Blocks that open and close on one line are left out.
        ''' </summary>
        Private Function Blocks(starts As List(Of Integer)) As List(Of Point)
            Dim text As String = tb.Text
            Dim result As New List(Of Point)
            Dim braces As New Stack(Of Integer)
            For i As Integer = 0 To text.Length - 1
                If text(i) = "{"c Then
                    braces.Push(i)
                ElseIf text(i) = "}"c AndAlso braces.Count > 0 Then
                    AddBlock(result, starts, braces.Pop(), i)
                End If
            Next
            If tb.Language = Language.HTML OrElse tb.Language = Language.XML Then
                Dim tags As New Stack(Of Match)
                For Each tag As Match In Regex.Matches(text, "<(?<close>/?)(?<name>[A-Za-z_][\w:.-]*)[^<>]*?(?<empty>/?)>")
                    If tag.Groups("empty").Length > 0 Then Continue For
                    If tag.Groups("close").Length = 0 Then
                        tags.Push(tag)
                        Continue For
                    End If
                    ' A closing tag ends the nearest open tag of its name; tags left open inside are dropped.
                    Dim name As String = tag.Groups("name").Value
                    If Not tags.Any(Function(t) String.Equals(t.Groups("name").Value, name, StringComparison.OrdinalIgnoreCase)) Then Continue For
                    Dim opening As Match
                    Do
                        opening = tags.Pop()
                    Loop Until String.Equals(opening.Groups("name").Value, name, StringComparison.OrdinalIgnoreCase)
                    AddBlock(result, starts, opening.Index, tag.Index)
                Next
            End If
            Return result
        End Function

        Private Shared Sub AddBlock(blocks As List(Of Point), starts As List(Of Integer), openIndex As Integer, closeIndex As Integer)
            Dim openLine As Integer = FastColoredTextBox.LineOfIndex(starts, openIndex)
            Dim closeLine As Integer = FastColoredTextBox.LineOfIndex(starts, closeIndex)
            If closeLine > openLine Then blocks.Add(New Point(openLine, closeLine))
        End Sub

    End Class

End Namespace
