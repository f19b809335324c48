''' <summary>
''' Form1's status strip, whose colour the window's accent follows. Mono's StatusStrip keeps its
''' own BackColor and never raises BackColorChanged; this one raises it whenever the colour changes,
''' as Windows does, so Form1's StatusStrip_BackColorChanged runs. (On Windows the base raises it
''' too, so the handler runs twice there and applies the same colour again.)
''' </summary>
Public Class AccentStatusStrip
    Inherits StatusStrip

    Public Shadows Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            If value = MyBase.BackColor Then Return
            MyBase.BackColor = value
            OnBackColorChanged(EventArgs.Empty)
        End Set
    End Property

End Class
