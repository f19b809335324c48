' Stand-in for the FastColoredTextBox library: Style and TextStyle, the colours and font style
' given to stretches of text. A background brush gives the characters a back colour of their own,
' which Mono paints over its selection highlight.

Namespace FastColoredTextBoxNS

    Public MustInherit Class Style

        Friend MustOverride Sub Apply(tb As FastColoredTextBox, start As Integer, length As Integer)

    End Class

    ''' <summary>Text colour, background and font style. A brush left Nothing keeps what the text has.</summary>
    Public Class TextStyle
        Inherits Style

        Private ReadOnly foreBrush As Brush
        Private ReadOnly backgroundBrush As Brush
        Private ReadOnly fontStyle As FontStyle

        Public Sub New(foreBrush As Brush, backgroundBrush As Brush, fontStyle As FontStyle)
            Me.foreBrush = foreBrush
            Me.backgroundBrush = backgroundBrush
            Me.fontStyle = fontStyle
        End Sub

        Friend Overrides Sub Apply(tb As FastColoredTextBox, start As Integer, length As Integer)
            tb.FormatText(start, length, ColorOf(foreBrush), ColorOf(backgroundBrush), fontStyle)
        End Sub

        Private Shared Function ColorOf(brush As Brush) As Color
            If TypeOf brush Is SolidBrush Then Return DirectCast(brush, SolidBrush).Color
            Return Color.Empty
        End Function

    End Class

End Namespace
