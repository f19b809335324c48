''' <summary>
''' The application framework's splash screen, shown while Form1 loads. Form1_Load writes its
''' progress and errors to lblStatus and shows ErrorImg on an error.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If My.Application.Info.Title <> "" Then
            lblTitle.Text = My.Application.Info.Title
        Else
            lblTitle.Text = My.Application.Info.ProductName
        End If
    End Sub

    ''' <summary>
    ''' Called by Form1_Load when a recovery copy of the document was left by a session that did
    ''' not close normally. Yes loads the copy into the editor, No deletes it.
    ''' </summary>
    Public Sub ExecuteAutoRecoveryOptions()
        Dim RecoveryPath As String = Form1.LastPath & "_$autorecovery$_"
        If MsgBox("An auto recovery version of this file has been found. It was saved before the program last closed unexpectedly." & vbNewLine & vbNewLine & "Do you want to restore it?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Auto Recovery") = MsgBoxResult.Yes Then
            Form1.RichTextBox1.Text = IO.File.ReadAllText(RecoveryPath)
            Form1.IsCrashRecovery = True
        Else
            ' The copy is saved read-only and hidden, and Delete fails on a read-only file.
            IO.File.SetAttributes(RecoveryPath, IO.FileAttributes.Normal)
            IO.File.Delete(RecoveryPath)
        End If
    End Sub

End Class
