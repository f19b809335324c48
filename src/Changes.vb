''' <summary>
''' Asks whether to save the document's unsaved changes before another file is opened
''' (IsNotExit True) or before the program closes (IsNotExit False). IsCancel tells that the user
''' chose Cancel.
''' </summary>
Public Class Changes
    Public IsNotExit As Boolean = False
    Public IsCancel As Boolean = False
    ' True once one of the three buttons was chosen.
    Private IsAnswered As Boolean = False

    ''' <summary>
    ''' Shows the dialog modally. Returns True when the close must be cancelled, that is when the
    ''' user chose Cancel.
    ''' </summary>
    Public Function ShwDiag() As Boolean
        Me.ShowDialog()
        Return IsCancel
    End Function

    Private Sub Changes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set here rather than in the constructor, so it follows IsNotExit set before ShowDialog.
        Dim DocName As String = "Untitled"
        If Not String.IsNullOrEmpty(Form1.LastPath) Then
            DocName = IO.Path.GetFileName(Form1.LastPath)
        End If
        If IsNotExit Then
            Label1.Text = "Do you want to save changes to " & DocName & " before opening another file?"
        Else
            Label1.Text = "Do you want to save changes to " & DocName & " before closing?"
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        IsAnswered = True
        Form1.SaveDoc()
        Me.Close()
    End Sub

    Private Sub btnDontSave_Click(sender As Object, e As EventArgs) Handles btnDontSave.Click
        IsAnswered = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        IsAnswered = True
        IsCancel = True
        Me.Close()
    End Sub

    Private Sub Changes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window without choosing a button keeps the document, as Cancel does.
        If Not IsAnswered AndAlso e.CloseReason = CloseReason.UserClosing Then
            IsCancel = True
        End If
    End Sub
End Class
