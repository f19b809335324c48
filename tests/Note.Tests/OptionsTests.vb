Imports System.Reflection

''' <summary>Theme and options, auto-recovery, closing, the tray menu, the other windows and the window buttons.</summary>
Public Class OptionsTests

    ''' <summary>
    ''' Gives the tests the same settings object the program's forms read and write, so stored
    ''' values set here are the ones the forms see.
    ''' </summary>
    Private Shared ReadOnly Property Settings As Global.Note.My.MySettings
        Get
            Return Global.Note.My.Settings
        End Get
    End Property

    ''' <summary>Runs the body and puts back the settings that the Theme window saves.</summary>
    Private Shared Sub KeepingSettings(body As Action)
        ' Snapshots the five values the Theme window can change. The Finally puts them back and
        ' saves them even when the body throws, so one test's choices are not picked up by the
        ' next.
        Dim saved = {Settings.Theme, Settings.IsDark, Settings.IsStatusBarHidden, Settings.MaxOnStart, Settings.RecoveryFrequency}
        Try
            body()
        Finally
            Settings.Theme = saved(0)
            Settings.IsDark = saved(1)
            Settings.IsStatusBarHidden = saved(2)
            Settings.MaxOnStart = saved(3)
            Settings.RecoveryFrequency = saved(4)
            ' Save persists the restored values, since tests that call Reload read back what is
            ' stored, not what is in memory.
            Settings.Save()
        End Try
    End Sub

    Private Shared Sub PressEnter(box As TextBox)
        ' OnKeyDown is Protected on Control, so reflection calls it to raise the box's KeyDown
        ' event as if Enter had been pressed. This runs the box's handlers without the window
        ' needing focus.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>
    ''' Applies the red theme, dark mode, a hidden status strip and maximize-on-start, then enters a
    ''' recovery frequency of 45. The assertions show the value is taken as seconds and stored as 45
    ''' × 1000 = 45000 ms, which is also set on the auto-save timer.
    ''' </summary>
    <Fact>
    Public Sub ThemeApplyStoresAndAppliesTheOptionsAndTheRecoveryFrequency()
        KeepingSettings(Sub()
                            Ui.Run(Sub(f)
                                       Ui.Answer(Function(x) TypeOf x Is Note.Theme, Sub(x)
                                                                                        Dim t = CType(x, Note.Theme)
                                                                                        ' Apply starts disabled until an option is changed.
                                                                                        Assert.False(t.btnApply.Enabled)
                                                                                        t.rdbRed.Checked = True
                                                                                        t.CheckBox1.Checked = True
                                                                                        t.cbHideStatusStrip.Checked = True
                                                                                        t.cbMaximizeOSU.Checked = True
                                                                                        t.btnApply.PerformClick()
                                                                                        ' The frequency is entered after Apply and takes
                                                                                        ' effect through Enter alone.
                                                                                        t.txtrecoveryfrequency.Text = "45"
                                                                                        PressEnter(t.txtrecoveryfrequency)
                                                                                        t.Close()
                                                                                    End Sub)
                                       ' The watcher was set first because the Theme window blocks
                                       ' this click until t.Close runs inside the callback.
                                       f.btnTheme.PerformClick()
                                       Assert.Equal("Red", Settings.Theme)
                                       Assert.True(Settings.IsDark AndAlso Settings.IsStatusBarHidden AndAlso Settings.MaxOnStart)
                                       Assert.False(f.IsThemeDefault)
                                       Assert.Equal(Settings.Red, f.StatusStrip.BackColor)
                                       Assert.False(f.StatusStrip.Visible)
                                       ' Dark mode gives the editor a background of 30, 30, 30 and
                                       ' a white caret.
                                       Assert.Equal(Color.FromArgb(30, 30, 30), f.RichTextBox1.BackColor)
                                       Assert.Equal(Color.White, f.RichTextBox1.CaretColor)
                                       Assert.Equal(45000, Settings.RecoveryFrequency)
                                       Assert.Equal(45000, f.tmrAutoSave.Interval)
                                       ' Reload rereads the stored settings, so the theme must
                                       ' have been saved, not only set in memory. Red must still
                                       ' be Color.Red afterwards.
                                       Settings.Reload()
                                       Assert.Equal("Red", Settings.Theme)
                                       Assert.Equal(Color.Red, Settings.Red)
                                   End Sub)
                        End Sub)
    End Sub

    ''' <summary>
    ''' Starting from a stored Purple, the window opens with that radio checked. Default then uses
    ''' the fixed blue 0, 122, 204 rather than a settings color.
    ''' </summary>
    <Fact>
    Public Sub ThemeDefaultUsesTheFixedBlueAndAFrequencyThatIsNotANumberIsIgnored()
        KeepingSettings(Sub()
                            Settings.Theme = "Purple"
                            Settings.IsDark = False
                            Ui.Run(Sub(f)
                                       Dim label As String = Nothing
                                       Ui.Answer(Function(x) TypeOf x Is Note.Theme, Sub(x)
                                                                                        Dim t = CType(x, Note.Theme)
                                                                                        Assert.True(t.rdbPurple.Checked)
                                                                                        t.rdbDefault.Checked = True
                                                                                        t.btnApply.PerformClick()
                                                                                        ' Letters, an empty box and zero are each entered
                                                                                        ' and confirmed with Enter. None of them may change
                                                                                        ' RecoveryFrequency, and the label must still give
                                                                                        ' before \ 1000 seconds; for example, 60000 ms reads
                                                                                        ' "Every 60 Seconds".
                                                                                        For Each typed In {"4x", "", "0"}
                                                                                            t.txtrecoveryfrequency.Text = typed
                                                                                            PressEnter(t.txtrecoveryfrequency)
                                                                                        Next
                                                                                        label = t.lblrecovery.Text
                                                                                        t.Close()
                                                                                    End Sub)
                                       ' Read before the click, because the Theme window and its
                                       ' entries all run inside that click.
                                       Dim before = Settings.RecoveryFrequency
                                       f.btnTheme.PerformClick()
                                       Assert.Equal("Default", Settings.Theme)
                                       Assert.True(f.IsThemeDefault)
                                       Assert.Equal(Color.FromArgb(0, 122, 204), f.StatusStrip.BackColor)
                                       Assert.Equal(Color.White, f.RichTextBox1.BackColor)
                                       Assert.Equal(before, Settings.RecoveryFrequency)
                                       Assert.Equal("The Application Will Save A Recovery File Every " & (before \ 1000).ToString() & " Seconds", label)
                                   End Sub)
                        End Sub)
    End Sub

    <Fact>
    Public Sub TheAccentFollowsTheStatusStripAsBuiltAndAfterApply()
        KeepingSettings(Sub()
                            Settings.Theme = "Default"
                            Settings.IsDark = False
                            Ui.Run(Sub(f)
                                       Assert.True(f.btnMarkCurrentLine.Checked)
                                       ' The current-line highlight is on as built and uses the
                                       ' status strip's color. After Purple is applied, the status
                                       ' strip, header panel and line numbers all take
                                       ' Settings.Purple.
                                       Assert.Equal(f.StatusStrip.BackColor, f.RichTextBox1.CurrentLineColor)
                                       Ui.Answer(Function(x) TypeOf x Is Note.Theme, Sub(x)
                                                                                        Dim t = CType(x, Note.Theme)
                                                                                        t.rdbPurple.Checked = True
                                                                                        t.btnApply.PerformClick()
                                                                                        t.Close()
                                                                                    End Sub)
                                       f.btnTheme.PerformClick()
                                       Assert.Equal(Settings.Purple, f.StatusStrip.BackColor)
                                       Assert.Equal(Settings.Purple, f.pnlHeader.BackColor)
                                       Assert.Equal(Settings.Purple, f.RichTextBox1.LineNumberColor)
                                   End Sub)
                        End Sub)
    End Sub

    ''' <summary>
    ''' Auto-recovery writes a read-only copy next to the document, named by its path plus
    ''' _$autorecovery$_, and leaves the document itself unchanged. The splash screen then offers
    ''' the copy back, and closing without saving removes it.
    ''' </summary>
    <Fact>
    Public Sub AutoRecoveryWritesTheCopyOffersItBackAndClosingRemovesIt()
        Ui.Run(Sub(f)
                   Dim p = Ui.TempFile(".txt", Text.Encoding.UTF8.GetBytes("saved"))
                   Dim copy = p & "_$autorecovery$_"
                   f.IsAutoSaveEnabled = True
                   f.RichTextBox1.Text = "unsaved work"
                   ' With a 200 ms interval, each 500 ms pump below leaves room for a couple of
                   ' ticks.
                   f.tmrAutoSave.Interval = 200
                   For Each document In {"", p} ' no file yet, then a file: no tick leaves its window open
                       f.LastPath = document
                       f.tmrAutoSave.Enabled = True
                       Ui.Pump(500)
                       f.tmrAutoSave.Enabled = False
                       Assert.Empty(Application.OpenForms.OfType(Of Note.Autorecoversave)())
                   Next
                   Assert.True(File.Exists(copy))
                   Assert.True(File.GetAttributes(copy).HasFlag(FileAttributes.ReadOnly))
                   Assert.Equal("unsaved work", File.ReadAllText(copy))
                   Assert.Equal("saved", File.ReadAllText(p))
                   ' The status text must quote the same count the form holds, and only a range of
                   ' 1 to 2 is required for that count.
                   Assert.Equal("Auto Recovery File Saved (" & f.AutoRecoveryFileCount.ToString() & "x)", f.lblStatus.Text)
                   Assert.InRange(f.AutoRecoveryFileCount, 1, 2)

                   ' The editor is cleared so that the recovered text can only come from the copy.
                   f.RichTextBox1.Text = ""
                   Dim asked = Ui.Press("Auto Recovery", "Yes")
                   ' Called on the splash screen's default instance. Answered Yes, it must load
                   ' the copy beside LastPath into the main form and set IsCrashRecovery.
                   Global.Note.My.MyProject.Forms.SplashScreen1.ExecuteAutoRecoveryOptions()
                   Assert.Single(asked)
                   Assert.Equal("unsaved work", f.RichTextBox1.Text)
                   Assert.True(f.IsCrashRecovery)

                   ' A watcher answers Don't Save if the unsaved-changes prompt appears. The close
                   ' must delete the copy and leave the document file as it was.
                   Ui.Press("Unsaved Changes", "Don't Save")
                   f.Close()
                   Assert.False(File.Exists(copy))
                   Assert.Equal("saved", File.ReadAllText(p))
               End Sub)
    End Sub

    ''' <summary>
    ''' A copy that is both read-only and hidden is still deleted when the offer is declined, and
    ''' nothing is loaded or flagged as a recovery.
    ''' </summary>
    <Fact>
    Public Sub DecliningTheRecoveryCopyDeletesIt()
        Ui.Run(Sub(f)
                   Dim p = Ui.TempFile(".txt", {})
                   f.LastPath = p
                   Dim copy = Ui.TempFile("", Text.Encoding.UTF8.GetBytes("old"))
                   ' The copy is written under a temp name, then moved onto the name the program
                   ' looks for: the document's path plus _$autorecovery$_.
                   File.Move(copy, p & "_$autorecovery$_")
                   File.SetAttributes(p & "_$autorecovery$_", FileAttributes.ReadOnly Or FileAttributes.Hidden)
                   Ui.Press("Auto Recovery", "No")
                   Global.Note.My.MyProject.Forms.SplashScreen1.ExecuteAutoRecoveryOptions()
                   Assert.False(File.Exists(p & "_$autorecovery$_"))
                   Assert.Equal("", f.RichTextBox1.Text)
                   Assert.False(f.IsCrashRecovery)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingWithUnsavedChangesAsksAndCancelKeepsTheWindow()
        ' Cancel in the close prompt keeps the form undisposed and visible. A second close
        ' answered with Don't Save disposes it. The question names the document as Untitled.
        Ui.Run(Sub(f)
                   f.RichTextBox1.Text = "draft"
                   Dim question As String = Nothing
                   Ui.Answer(Function(x) x.Text = "Unsaved Changes", Sub(x)
                                                                       question = Ui.All(x).OfType(Of Label).First().Text
                                                                       Ui.Click(x, "Cancel")
                                                                   End Sub)
                   f.Close()
                   Assert.Contains("Untitled before closing", question)
                   Assert.False(f.IsDisposed)
                   Assert.True(f.Visible)

                   Dim asked = Ui.Press("Unsaved Changes", "Don't Save")
                   f.Close()
                   Assert.Single(asked)
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub TrayMenuSavesTheDocumentAndShowsTheWindow()
        Ui.Run(Sub(f)
                   Dim p = Ui.TempFile(".txt", Text.Encoding.UTF8.GetBytes("old"))
                   f.LastPath = p
                   f.RichTextBox1.Text = "from the tray"
                   ' The tray's save item writes straight to LastPath without any dialog and
                   ' reports Item Saved.
                   f.btnNotifySave.PerformClick()
                   Assert.Equal("from the tray", File.ReadAllText(p))
                   Assert.Equal("Item Saved", f.lblStatus.Text)

                   f.Hide()
                   ' The tray's show item must make a hidden window visible again.
                   f.btnShow.PerformClick()
                   Assert.True(f.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutHelpAndConfigOpen()
        ' The About box must show the product name. The Config watcher is registered inside the
        ' Help callback, while Help is already open, because Config is opened from Help's
        ' btnConfig and not from the main form.
        Ui.Run(Sub(f)
                   Dim product As String = Nothing
                   Ui.Answer(Function(x) TypeOf x Is Note.AboutBox, Sub(x)
                                                                       product = CType(x, Note.AboutBox).LabelProductName.Text
                                                                       Ui.Click(x, "OK")
                                                                   End Sub)
                   f.btnAbout.PerformClick()
                   Assert.Equal("Note", product)

                   Dim config As List(Of Form) = Nothing
                   Dim help = Ui.Answer(Function(x) TypeOf x Is Note.Help, Sub(x)
                                                                              config = Ui.Answer(Function(c) TypeOf c Is Note.Config, Sub(c) c.Close())
                                                                              Ui.Click(x, "btnConfig")
                                                                              Ui.Click(x, "OK")
                                                                          End Sub)
                   f.btnHelp.PerformClick()
                   Assert.Single(help)
                   ' The help text must list the Ctrl+S shortcut.
                   Assert.Contains("Ctrl+S", CType(help(0), Note.Help).txtHelp.Text)
                   Assert.Single(config)
               End Sub)
    End Sub

    ''' <summary>
    ''' The window manager in the test command's display maximizes and minimizes the window. Mono
    ''' never reads a window back as maximized, so the restore branch can't be reached here.
    ''' </summary>
    <Fact>
    Public Sub MaximizeSwapsTheButtonImageAndFillsTheScreenAndMinimizeMinimizes()
        Ui.Run(Sub(f)
                   ' Images are compared by their PNG bytes, so equal pictures compare equal
                   ' whatever object holds them.
                   Dim png = Function(i As Image)
                                 Using m As New MemoryStream()
                                     i.Save(m, Imaging.ImageFormat.Png)
                                     Return m.ToArray()
                                 End Using
                             End Function
                   Assert.Equal(png(Global.Note.My.Resources.window), png(f.btnMaximize.Image))
                   ' Points two pixels in from the right, left, top and bottom edges.
                   For Each edge In {New Point(f.ClientSize.Width - 2, 300), New Point(2, 300), New Point(400, 2), New Point(400, f.ClientSize.Height - 2)}
                       Assert.Null(f.GetChildAtPoint(edge)) ' the resize band is the form's own
                   Next
                   f.btnMaximize.PerformClick()
                   Assert.Equal(png(Global.Note.My.Resources.windows2), png(f.btnMaximize.Image))
                   Ui.Pump(500)
                   ' After the pump lets the window manager act, the form's width must equal the
                   ' primary screen's full width.
                   Assert.Equal(Screen.PrimaryScreen.Bounds.Width, f.Width)
                   f.btnMinimize.PerformClick()
                   Ui.Pump(500)
                   Assert.Equal(FormWindowState.Minimized, f.WindowState)
                   ' Minimizing must leave the form fully opaque.
                   Assert.Equal(1.0, f.Opacity)
               End Sub)
    End Sub

End Class
