' Stand-in for the FastColoredTextBox library: the arguments of the editor's TextChanged,
' TextChangedDelayed and ToolTipNeeded events.

Namespace FastColoredTextBoxNS

    Public Class TextChangedEventArgs
        Inherits EventArgs

        Friend Sub New(changedRange As Range)
            Me.ChangedRange = changedRange
        End Sub

        ''' <summary>The whole lines that changed.</summary>
        Public ReadOnly Property ChangedRange As Range

    End Class

    ''' <summary>Asks for the tooltip of the hovered word; what the handler fills in is shown.</summary>
    Public Class ToolTipNeededEventArgs
        Inherits EventArgs

        Friend Sub New(place As Place, hoveredWord As String)
            Me.Place = place
            Me.HoveredWord = hoveredWord
        End Sub

        Public ReadOnly Property Place As Place
        Public ReadOnly Property HoveredWord As String
        Public Property ToolTipTitle As String
        Public Property ToolTipText As String
        Public Property ToolTipIcon As ToolTipIcon

    End Class

End Namespace
