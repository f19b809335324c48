' Stand-in for the FastColoredTextBox library: a small bridge to the text document inside Mono's
' RichTextBox, reached by reflection. Through it the editor styles text without selecting each
' stretch (selecting is slow in Mono: seconds for a few thousand words), moves the text
' right to make room for its margin and puts the caret where the mouse points. On the .NET
' Framework there is no such document, and Find returns Nothing.

Namespace FastColoredTextBoxNS

    Friend Class MonoTextDocument

        Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

        Private ReadOnly owner As TextBoxBase
        Private ReadOnly document As Object
        Private ReadOnly documentType As Type
        Private ReadOnly getLine As MethodInfo
        Private ReadOnly formatText As MethodInfo
        Private ReadOnly specifiedType As Type
        Private lineStarts As List(Of Integer)
        Private lines As List(Of Object)
        Private firstTouched As Integer
        Private lastTouched As Integer

        Private Sub New(owner As TextBoxBase, document As Object)
            Me.owner = owner
            Me.document = document
            documentType = document.GetType()
            getLine = documentType.GetMethod("GetLine", Flags, Nothing, {GetType(Integer)}, Nothing)
            formatText = documentType.GetMethods(Flags).First(Function(m) m.Name = "FormatText" AndAlso m.GetParameters().Length = 8)
            specifiedType = formatText.GetParameters()(7).ParameterType
        End Sub

        Friend Shared Function Find(owner As TextBoxBase) As MonoTextDocument
            Dim field As FieldInfo = GetType(TextBoxBase).GetField("document", Flags)
            If field Is Nothing Then Return Nothing
            Return New MonoTextDocument(owner, field.GetValue(owner))
        End Function

        ''' <summary>Starts the text this many pixels from the left edge.</summary>
        Friend Sub SetLeftMargin(width As Integer)
            Dim field As FieldInfo = documentType.GetField("left_margin", Flags)
            If CInt(field.GetValue(document)) = width Then Return
            field.SetValue(document, width)
            Recalculate(1, CInt(documentType.GetField("lines", Flags).GetValue(document)))
        End Sub

        ''' <summary>Puts the caret at index as the mouse does: starting a selection there, or with extend moving its end there.</summary>
        Friend Sub MoveCaret(index As Integer, extend As Boolean)
            Dim place As Object() = {index, Nothing, Nothing, Nothing}
            documentType.GetMethod("CharIndexToLineTag", Flags).Invoke(document, place)
            documentType.GetMethod("PositionCaret", Flags, Nothing, {place(1).GetType(), GetType(Integer)}, Nothing).Invoke(document, {place(1), place(3)})
            documentType.GetMethod("SetSelectionToCaret", Flags).Invoke(document, {Not extend})
            documentType.GetMethod("DisplayCaret", Flags).Invoke(document, Nothing)
        End Sub

        Friend Sub BeginFormat()
            lines = New List(Of Object)
            lineStarts = New List(Of Integer)
            Dim offset As Integer = 0
            Dim count As Integer = CInt(documentType.GetField("lines", Flags).GetValue(document))
            Dim textField As FieldInfo = Nothing
            For i As Integer = 1 To count
                Dim line As Object = getLine.Invoke(document, {i})
                If textField Is Nothing Then textField = line.GetType().GetField("text", Flags)
                lines.Add(line)
                lineStarts.Add(offset)
                offset += DirectCast(textField.GetValue(line), StringBuilder).Length
            Next
            firstTouched = Integer.MaxValue
            lastTouched = 0
            documentType.GetMethod("SuspendRecalc", Flags).Invoke(document, Nothing)
        End Sub

        ''' <summary>Gives the characters the font, and the colours that are not empty.</summary>
        Friend Sub Format(start As Integer, length As Integer, font As Font, foreColor As Color, backColor As Color)
            Dim startLine As Integer = FastColoredTextBox.LineOfIndex(lineStarts, start)
            Dim endLine As Integer = FastColoredTextBox.LineOfIndex(lineStarts, start + length)
            Dim specified As String = "Font"
            If Not foreColor.IsEmpty Then specified &= ", Color"
            If Not backColor.IsEmpty Then specified &= ", BackColor"
            ' The document counts positions in a line from 1.
            formatText.Invoke(document, {lines(startLine), start - lineStarts(startLine) + 1,
                                         lines(endLine), start + length - lineStarts(endLine) + 1,
                                         font, foreColor, backColor, [Enum].Parse(specifiedType, specified)})
            firstTouched = Math.Min(firstTouched, startLine + 1)
            lastTouched = Math.Max(lastTouched, endLine + 1)
        End Sub

        Friend Sub EndFormat()
            documentType.GetMethod("ResumeRecalc", Flags).Invoke(document, {False})
            If lastTouched > 0 Then Recalculate(firstTouched, lastTouched)
            lines = Nothing
            lineStarts = Nothing
        End Sub

        ''' <summary>Measures the lines again and repaints the box.</summary>
        Private Sub Recalculate(firstLine As Integer, lastLine As Integer)
            Using g As Graphics = owner.CreateGraphics()
                documentType.GetMethod("RecalculateDocument", Flags, Nothing, {GetType(Graphics), GetType(Integer), GetType(Integer), GetType(Boolean)}, Nothing).Invoke(document, {g, firstLine, lastLine, False})
            End Using
            owner.Invalidate()
        End Sub

    End Class

End Namespace
