''' <summary>
''' Writes a recovery copy of Form1's RichTextBox1 text, in UTF-8, to a hidden file named
''' Form1.LastPath plus "_$autorecovery$_", then closes itself, so the form serves as a one-shot
''' trigger. All state it reads and changes lives on Form1: the path, the enable flag, the auto-save
''' timer, the status labels and the save counter. The timer is paused around the write so that no
''' second save starts while this one runs.
''' </summary>
Public Class Autorecoversave
    Private Sub Autorecoversave_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' In VB, comparing a String with Nothing treats Nothing as "", so an empty path also
            ' skips the save.
            If Form1.LastPath <> Nothing Then
                Form1.lblSavingAutoRecovery.Visible = True
                With Form1
                    If .IsAutoSaveEnabled = True Then
                        .tmrAutoSave.Enabled = False
                        .lblSavingAutoRecovery.Visible = True
                        .lblStatus.Text = "Saving Auto Recovery File"
                        Try
                            .lblSavingAutoRecovery.Visible = True
                            If IO.File.Exists(.LastPath & "_$autorecovery$_") Then

                                ' The previous copy was left read-only, and File.Delete fails on
                                ' read-only files, so that flag is cleared first.
                                IO.File.SetAttributes(.LastPath & "_$autorecovery$_", IO.FileAttributes.Normal Or IO.FileAttributes.Hidden)

                                IO.File.Delete(.LastPath & "_$autorecovery$_")

                            End If

                            My.Computer.FileSystem.WriteAllText(.LastPath & "_$autorecovery$_", .RichTextBox1.Text, False, System.Text.Encoding.UTF8)

                            ' Read-only and hidden are set only after the write, since both would
                            ' block the overwrite.
                            IO.File.SetAttributes(.LastPath & "_$autorecovery$_", IO.FileAttributes.ReadOnly Or IO.FileAttributes.NotContentIndexed Or IO.FileAttributes.Temporary Or IO.FileAttributes.Hidden)
                            Form1.AutoRecoveryFileCount += 1
                            .lblStatus.Text = "Auto Recovery File Saved (" & Form1.AutoRecoveryFileCount.ToString & "x)"
                        Catch ex As Exception
                            Form1.lblStatus.Text = ex.Message
                            Form1.lblSavingAutoRecovery.Visible = False
                            MsgBox("Couldn't save auto recovery file (EN1). Details: " & ex.Message, MsgBoxStyle.Critical, "Auto Recovery File Not Saved")
                        End Try
                        ' This also runs after the inner Catch, so the timer resumes even if the
                        ' write failed; only a write counts.
                        .lblSavingAutoRecovery.Visible = False
                        .tmrAutoSave.Enabled = True
                    End If
                End With

                Form1.lblSavingAutoRecovery.Visible = False
                Me.Close()
            Else
                Me.Close()
            End If
        Catch ex As Exception
            Form1.lblStatus.Text = ex.Message
            ' EN2, unlike EN1, marks a failure outside the write itself.
            MsgBox("Couldn't save auto recovery file (EN2). Details: " & ex.Message, MsgBoxStyle.Critical, "Auto Recovery File Not Saved")
        End Try


    End Sub
End Class
