''' <summary>
''' Steps a form's opacity up from 0 by Rate (FadeIn) or down from 1.1 toward 0.1 (FadeOut),
''' refreshing and sleeping 20 ms per step on the calling thread; any exception quietly ends the
''' fade.
''' </summary>
Module Fade
    Public Sub FadeIn(ByVal Form As Form, Optional ByVal Rate As Decimal = 0.1)
        Try
            For i As Decimal = 0 To 1.1D Step Rate
                Form.Opacity = i
                Form.Refresh()
                System.Threading.Thread.Sleep(20)
            Next
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Public Sub FadeOut(ByVal Form As Form, Optional ByVal Rate As Decimal = 0.1)
        Try
            For i2 As Double = 1.1 To 0.1 Step -Rate
                Form.Opacity = i2
                Form.Refresh()
                System.Threading.Thread.Sleep(20)
            Next
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
End Module
