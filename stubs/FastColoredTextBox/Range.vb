' Stand-in for the FastColoredTextBox library: Place, a position in the text, and Range, a
' stretch of the text that can be styled.

Namespace FastColoredTextBoxNS

    ''' <summary>A position in the text: zero-based line and character.</summary>
    Public Structure Place
        Public iChar As Integer
        Public iLine As Integer

        Public Sub New(iChar As Integer, iLine As Integer)
            Me.iChar = iChar
            Me.iLine = iLine
        End Sub
    End Structure

    Public Class Range
        Friend Sub New(tb As FastColoredTextBox, start As Place, [end] As Place)
            Me.tb = tb
            Me.Start = start
            Me.[End] = [end]
        End Sub

        Public ReadOnly Property Start As Place

        ''' <summary>The box the range belongs to.</summary>
        Friend ReadOnly Property tb As FastColoredTextBox

        Friend ReadOnly Property [End] As Place

        Friend ReadOnly Property StartIndex As Integer
            Get
                Return tb.IndexOfPlace(Start)
            End Get
        End Property

        Friend ReadOnly Property Text As String
            Get
                Dim first As Integer = StartIndex
                Return tb.Text.Substring(first, Math.Max(0, tb.IndexOfPlace([End]) - first))
            End Get
        End Property

        ''' <summary>
        ''' Styles the matches of regexPattern inside the range. When the pattern has a group named
        ''' "range", only that group is styled.
        ''' </summary>
        Public Sub SetStyle(style As Style, regexPattern As String)
            SetStyle(style, regexPattern, RegexOptions.None)
        End Sub

        Friend Sub SetStyle(style As Style, regexPattern As String, options As RegexOptions)
            Dim offset As Integer = StartIndex
            tb.BeginUpdate()
            Try
                For Each m As Match In Regex.Matches(Text, regexPattern, options)
                    Dim part As Group = StyledPart(m)
                    If part.Length > 0 Then style.Apply(tb, offset + part.Index, part.Length)
                Next
            Finally
                tb.EndUpdate()
            End Try
        End Sub

        Friend Shared Function StyledPart(m As Match) As Group
            Return If(m.Groups("range").Success, m.Groups("range"), m)
        End Function

        ''' <summary>Gives the range the box's text colour and font. It sets no back colour: Mono paints one over the selection highlight.</summary>
        Friend Sub ClearStyle()
            Dim first As Integer = StartIndex
            Dim length As Integer = Text.Length
            If length = 0 Then Return
            tb.BeginUpdate()
            Try
                tb.FormatText(first, length, tb.ForeColor, Color.Empty, FontStyle.Regular)
            Finally
                tb.EndUpdate()
            End Try
        End Sub

    End Class

End Namespace
