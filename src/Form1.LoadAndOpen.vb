' Handles the editor form's start-up, opening files, clipboard and undo buttons, marking the title
' as changed, and tidying up on close. Opening from the dialog and from command-line arguments
' follows much the same path: GetFileEncoding detects the encoding, the file is bound into
' RichTextBox1, LastPath, the dialogs' FileName and FileProps are recorded, and a ComboBox1 index
' is picked from the extension, which fires ComboBox1_SelectedIndexChanged and so changelang.
' LastPath, FileProps and IsReadOnly are shared form state. The recovery file named LastPath plus
' "_$autorecovery$_" is deleted when another file is opened or the form closes, and FormClosing
' writes FileProps back onto LastPath. Form1_Load must run before InitializeOrRemovePopupMenu,
' because Load is what creates PopupMenu.
Imports System.IO
Imports System.Text.RegularExpressions
Imports MessageBox.MessageBoxX
Imports System.Text
Imports FastColoredTextBoxNS

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '====================================================================================================
    '			  VARIABLES AND DECLARATIONS	   VARIABLES AND DECLARATIONS       VARIABLES AND DECLARATIONS
    '====================================================================================================

    '====================================================================================================
    '						    PRIVATE VARIABLES           PRIVATE VARIABLES
    '====================================================================================================

    '====================================================================================================
    '						EXECUTING DECLARATIONS          EXECUTING DECLARATIONS
    '====================================================================================================

    Private Sub btnCut_Click(sender As Object, e As EventArgs) Handles btnCut.Click
        '		Cuts Selected Text                                 			Cuts Selected TexT
        RichTextBox1.Cut()
        ' Only the status text is touched here; the editor's own Cut moves the selection to the
        ' clipboard.
        lblStatus.Text = "Cut"
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        '		Copies selected Text								Copies Selected Text
        RichTextBox1.Copy()
        lblStatus.Text = "Copied"
    End Sub


    ''' <summary>
    ''' Unlike the neighbouring buttons, pasting leaves lblStatus as it was.
    ''' </summary>
    Private Sub btnPaste_Click(sender As Object, e As EventArgs) Handles btnPaste.Click
        '				Pastes Selected Text									Pastes Selected Text
        RichTextBox1.Paste()
    End Sub


    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        '		Undo the last actions taken							Undo the last actions taken
        RichTextBox1.Undo()
        lblStatus.Text = "Undo"
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        '				Redo the actions taken								Redo the actions taken
        RichTextBox1.Redo()
        lblStatus.Text = "Redo"
    End Sub

    Private Sub btnMarkCurrentLine_Click(sender As Object, e As EventArgs) Handles btnMarkCurrentLine.Click
        '		Checks and unchecks the line Mark						Checks and unchecks the line Mark
        If btnMarkCurrentLine.Checked = True Then
            ' When the button is already checked, the highlight is turned off by painting the
            ' current line transparent, and the check mark is cleared to match.
            RichTextBox1.CurrentLineColor = Color.Transparent
            btnMarkCurrentLine.Checked = False
        Else
            ' Turning the highlight on picks a colour that suits the theme: the status strip's own
            ' colour in the light theme, black when IsDark is set.
            If My.Settings.IsDark = False Then
                RichTextBox1.CurrentLineColor = StatusStrip.BackColor
            Else
                RichTextBox1.CurrentLineColor = Color.Black
            End If
            btnMarkCurrentLine.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Detects a file's encoding from its byte order mark. StreamReader only settles
    ''' CurrentEncoding after its first Read, so one character is read and thrown away before the
    ''' encoding is taken. A file with no byte order mark, or an empty file, reports the reader's
    ''' default UTF-8. A missing or locked file throws here, before any editor state has changed.
    ''' </summary>
    Function GetFileEncoding(filePath As String) As Encoding
        '	Gets File Encoding                                       Gets File Encoding
        Dim streamReader = New StreamReader(filePath, True)
        streamReader.Read()
        Dim fileEncoding As Encoding = streamReader.CurrentEncoding
        ' Closing here releases the handle before the same path is opened again for editing.
        streamReader.Close()
        Return fileEncoding
    End Function


    ''' <summary>
    ''' Replaces the current document with one picked in OpenFileDialog1. Any exception inside the
    ''' outer Try puts the earlier text back, reports ERR_OPNFL_DLG and leaves the handler.
    ''' </summary>
    Private Sub btnOpenFile_Click(sender As Object, e As EventArgs) Handles btnOpenFile.Click
        '					Opens File                                       			Opens FilE
        Dim ExistingText As String = RichTextBox1.Text 'stores the text in case an error occurs
        Try
            ' A "*" in the header marks unsaved edits. The Changes dialog, shown with IsNotExit
            ' set, gives the user a say first, and if it reports IsCancel nothing else in this
            ' handler runs.
            If lblHeader.Text.Contains("*") Then
                Dim ch As New Changes()
                ch.IsNotExit = True
                ch.ShowDialog()
                ch.Dispose()
                If ch.IsCancel Then
                    Exit Sub
                End If
            End If
            If IsThemeDefault = True Then 'temporary color to identify action is being executed
                StatusStrip.BackColor = Color.FromArgb(104, 33, 122)
            End If
            lblStatus.Text = "Busy..."
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then 'open file dialog. if file is chosen then proceed
                'Disable asave for a while
                tmrAutoSave.Enabled = False
                'delete the autorecovery file if exists
                Try
                    ' LastPath still names the previous document at this point, so this removes
                    ' that document's recovery copy; for example, "C:\notes\a.txt" gives
                    ' "C:\notes\a.txt_$autorecovery$_". Clearing the attributes first lets Delete
                    ' succeed on a read-only or hidden copy. A missing copy makes SetAttributes
                    ' throw, and the empty Catch absorbs that.
                    IO.File.SetAttributes(LastPath & "_$autorecovery$_", FileAttributes.Normal)
                    IO.File.Delete(LastPath & "_$autorecovery$_") 'delete _$autorecovery$_ file if it exists
                Catch ex As Exception
                    ' do nothing. if file doesnt exist, it will throw an error.
                End Try
                'Clear autorecovery count
                AutoRecoveryFileCount = 0
                ' Timer is off and the recovery count is zeroed before any reading starts, so the
                ' old document's recovery state does not carry over.
                lblStatus.Text = "Reading File..."
                'read from the file(mentioned in filename), read whole file
                Dim fileEncoding As Encoding = GetFileEncoding(OpenFileDialog1.FileName)
                ' With True, CheckReadOnly records in IsReadOnly whether the file was read-only
                ' and, if it was, clears the flag before the file is bound to the editor.
                CheckReadOnly(OpenFileDialog1.FileName, True)
                ' The text is decoded with the encoding detected just above rather than a fixed
                ' default.
                RichTextBox1.OpenBindingFile(OpenFileDialog1.FileName, fileEncoding)
                ' LastPath and SaveFileDialog1.FileName change only after the file has loaded, so
                ' a failed open leaves them naming the previous file.
                LastPath = OpenFileDialog1.FileName
                SaveFileDialog1.FileName = OpenFileDialog1.FileName
                ' Resets the editor's changed flag after loading, so the freshly opened document
                ' begins unmodified and the title and header carry no "*".
                RichTextBox1.IsChanged = False '<- Line of extreme importance!
                ' Clearing the undo history stops Undo from stepping back into the previous
                ' document's text.
                RichTextBox1.ClearUndo()
                ' Forces a full collection; GetTotalMemory(True) also waits for it to finish
                ' before returning, and its result is not used.
                GC.Collect()
                GC.GetTotalMemory(True)
                lblStatus.Text = "File Is Ready..."
                'edit form title
                Me.Text = IO.Path.GetFileName(OpenFileDialog1.FileName) & " - Note"
                If IsReadOnly = True Then 'if read only, file was changed AT LAST! Now make it back read-only
                    CheckReadOnly(OpenFileDialog1.FileName, False)
                End If
                ' Read after the read-only flag has been restored, so FileProps holds the
                ' attributes the file should end with; FormClosing writes them back with SetAttr.
                FileProps = IO.File.GetAttributes(OpenFileDialog1.FileName)
                'Gets file extension. If extension of filetype of your language is found, select the selected language in combobox
                Dim extension As String = System.IO.Path.GetExtension(OpenFileDialog1.FileName)
                ' Lower-casing lets ".HTML" and ".html" take the same branch.
                extension = extension.ToLower()
                ' Branches are tested top to bottom with Contains, and the first hit wins: ".html"
                ' and ".htm" both give index 1. An extension that matches nothing, such as ".md",
                ' keeps the current index. Any index change fires ComboBox1_SelectedIndexChanged.
                If extension.Contains(".htm") Then
                    ComboBox1.SelectedIndex = 1
                ElseIf extension.Contains(".php") Then
                    ComboBox1.SelectedIndex = 5
                ElseIf extension.Contains(".sql") Then
                    ComboBox1.SelectedIndex = 4
                ElseIf extension.Contains(".txt") Then
                    ComboBox1.SelectedIndex = 0
                ElseIf extension.Contains(".cs") AndAlso Not extension.Contains(".css") Then
                    ' Reached only for extensions that contain ".cs" but not ".css". A ".css" file
                    ' passes every branch without a match and keeps the current index.
                    ComboBox1.SelectedIndex = 2
                ElseIf extension.Contains(".vb") Then
                    ComboBox1.SelectedIndex = 3
                ElseIf extension.Contains(".js") Then
                    ' ".json" also contains ".js", so it lands on index 6 too.
                    ComboBox1.SelectedIndex = 6
                ElseIf extension.Contains(".lua") Then
                    ComboBox1.SelectedIndex = 8
                ElseIf extension.Contains(".xml") Then
                    ComboBox1.SelectedIndex = 7
                End If
                'Enable AutoSave
                tmrAutoSave.Enabled = False
                ' Switching Enabled off and then on restarts the timer's interval, so the first
                ' autosave comes a full interval after the file opens; Start sets Enabled again.
                tmrAutoSave.Enabled = True
                tmrAutoSave.Start()
            Else
                'operation termianted"
                lblStatus.Text = "Opening File Cancelled"
                'cancel operation -> then reset back
                If IsThemeDefault = True Then 'reset to the normal color
                    StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
                End If
            End If
            ' Runs after both the open path and the cancel path, so with the default theme the
            ' strip ends on this colour whichever branch ran.
            If IsThemeDefault = True Then
                StatusStrip.BackColor = Color.FromArgb(202, 81, 0)
            End If
            'Color coding Editor Fix
            RichTextBox1.SyntaxHighlighter.HighlightSyntax(RichTextBox1.Language, RichTextBox1.Range)
        Catch ex As Exception
            ' Puts back the text captured at the start of the handler, then reports the error and
            ' leaves.
            RichTextBox1.Text = ExistingText
            lblStatus.Text = "Error. Error Code - ERR_OPNFL_DLG"
            MsgBoxX("Error occurred. Error Code - ERR_OPNFL_DLG. Error Message: " & ex.Message, "Error", 0, 0, 0.17, 0.17)
            Exit Sub
        End Try
    End Sub

    '====================================================================================================
    '					Form Functions             Form Functions
    '====================================================================================================

    Private Sub RichTextBox1_TextChanged(sender As Object, e As TextChangedEventArgs) Handles RichTextBox1.TextChanged
        ' Any edit marks the window title with "*", which FormClosing checks for before letting
        ' the form close.
        Try
            '  Notify user that file has been changed!   Notify user that file has been changed!
            If LastPath = vbNullString Then
                ' In VB, "=" treats Nothing and an empty string as equal, so both mean no file.
                ' GetFileName then adds nothing in front, and the title reads "Untitled* - Note".
                Me.Text = IO.Path.GetFileName(LastPath) & "Untitled* - Note"
            Else
                ' For "C:\notes\a.txt" the title becomes "a.txt* - Note".
                Me.Text = IO.Path.GetFileName(LastPath) & "* - Note"
            End If
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub

    Function CountWords(ByVal value As String) As Integer
        ' Count words in the string.                                                       Count words in the string.
        Dim collection As MatchCollection = Regex.Matches(value, "\S+")
        Return collection.Count
    End Function

    ''' <summary>
    ''' Prepares the form in a fixed order: status bar, syntax styles, hiding, theme, popup menu,
    ''' library checks, activation, command-line files, and then recovery and the autosave timer.
    ''' Each nested Try reports its own error and lets the steps after it run. Only a failure
    ''' outside them ends the handler early through the outer Catch.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            '				    Loads Everything on The Screen       			       Loads Everything on The Screen
            If My.Settings.IsStatusBarHidden = True Then
                StatusStrip.Visible = False
            Else
                StatusStrip.Visible = True
            End If
            ' Each colour gets one brush. The TextStyles below wrap these brushes, and one brush
            ' can serve two styles.
            Dim GreenStyle As SolidBrush = New SolidBrush(Color.FromArgb(81, 139, 55))
            Dim GrayStyle As SolidBrush = New SolidBrush(Color.FromArgb(155, 155, 155))
            Dim MagentaStyle As SolidBrush = New SolidBrush(Color.FromArgb(255, 0, 151))
            Dim MaroonStyle As SolidBrush = New SolidBrush(Color.FromArgb(169, 83, 5))
            Dim RedStyle As SolidBrush = New SolidBrush(Color.FromArgb(231, 76, 60))
            Dim BlueStyle As SolidBrush = New SolidBrush(Color.FromArgb(75, 100, 214))
            Dim BlackStyle As SolidBrush = New SolidBrush(Color.FromArgb(29, 29, 29))
            Dim BrownStyle As SolidBrush = New SolidBrush(Color.FromArgb(185, 29, 71))
            'Assign all the custom colors you set in the syntax highlighter, this is just default settings
            RichTextBox1.SyntaxHighlighter.GrayStyle = New TextStyle(GrayStyle, Nothing, FontStyle.Regular)
            RichTextBox1.SyntaxHighlighter.GreenStyle = New TextStyle(GreenStyle, Nothing, FontStyle.Regular)
            RichTextBox1.SyntaxHighlighter.MagentaStyle = New TextStyle(MagentaStyle, Nothing, FontStyle.Regular)
            RichTextBox1.SyntaxHighlighter.MaroonStyle = New TextStyle(MaroonStyle, Nothing, FontStyle.Regular)
            RichTextBox1.SyntaxHighlighter.RedStyle = New TextStyle(RedStyle, Nothing, FontStyle.Regular)
            RichTextBox1.SyntaxHighlighter.BlackStyle = New TextStyle(BlackStyle, Nothing, FontStyle.Regular)
            ' BlueBoldStyle shares BlueStyle's brush, only in bold.
            RichTextBox1.SyntaxHighlighter.BlueBoldStyle = New TextStyle(BlueStyle, Nothing, FontStyle.Bold)
            RichTextBox1.SyntaxHighlighter.BlueStyle = New TextStyle(BlueStyle, Nothing, FontStyle.Regular)
            RichTextBox1.SyntaxHighlighter.BrownStyle = New TextStyle(BrownStyle, Nothing, FontStyle.Regular)
            ' AttributeStyle gets no brushes, only the bold font style.
            RichTextBox1.SyntaxHighlighter.AttributeStyle = New TextStyle(Nothing, Nothing, FontStyle.Bold)
            ' Highlights the whole text again with the new styles, so text already present picks
            ' them up.
            RichTextBox1.SyntaxHighlighter.HighlightSyntax(RichTextBox1.Language, RichTextBox1.Range)

            ' Both branches hide the form; IsHidden is set only when arguments were passed.
            If My.Application.CommandLineArgs.Count > 0 Then
                Me.Hide()
                IsHidden = True
            Else
                Me.Hide()
            End If
            '  Changes the theme according to user                       Changes the theme according to user
            If My.Settings.Theme = "Default" Then
                ' IsThemeDefault gates the temporary status colours in btnOpenFile_Click; every
                ' other theme skips them.
                IsThemeDefault = True
            Else
                IsThemeDefault = False
                ' Each named theme takes its strip colour from the setting of the same name. A
                ' theme name not listed here leaves the strip colour unchanged.
                Select Case My.Settings.Theme
                    Case "Red"
                        StatusStrip.BackColor = My.Settings.Red
                    Case "Purple"
                        StatusStrip.BackColor = My.Settings.Purple
                    Case "Yellow"
                        StatusStrip.BackColor = My.Settings.Yellow
                    Case "Orange"
                        StatusStrip.BackColor = My.Settings.Orange
                    Case "Custom"
                        StatusStrip.BackColor = My.Settings.Custom
                    Case "Blue"
                        StatusStrip.BackColor = My.Settings.Blue
                End Select
            End If
            ' Loads and Decides How Popup Menus behave                                 Loads and Decides How Popup Menus behave
            PopupMenu = New AutocompleteMenu(RichTextBox1)

            ' Checks If Files Were Deleted                               checks if files were deleted
            If Not System.IO.File.Exists(Application.StartupPath & "\FastColoredTextBox.dll") Then
                ' The library checks only warn, and loading carries on afterwards.
                MsgBox("'FastColoredTextBox.dll' file is missing from the startup directory. The program cannot work without it.")
            End If

            If Not System.IO.File.Exists(Application.StartupPath & "\Message Box.dll") Then
                MsgBox("'Message Box.dll' file is missing from the startup directory. The program cannot work without it.")
            End If
            '  Checks validation                                   checks validation
            Try
                '  Sets Default Language                               Sets Default Language
                ComboBox1.SelectedItem = ComboBox1.Items(0) 'set to text
                Try 'Check registry for activation and also check if it has expired!
                    ' While not activated, the whole form is disabled as the activation window
                    ' runs. Success enables the form again; failure shows a message and ends the
                    ' process with exit code 0.
                    If Not SerialVerification.IsActivated() Then
                        Me.Enabled = False
                        MsgBox("Hello! Now you will have to enter your activation information.", MsgBoxStyle.Information, "Activation Required")
                        If SerialVerification.LaunchActivationWindow() Then
                            Me.Enabled = True
                        Else
                            Me.Enabled = False
                            MsgBoxX("Please activate the software To use it.", "Software Not Activated", 0, 0, 0.17, 0.17)
                            Environment.Exit(0)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, , "Error")
                End Try
                Try
                    'Initiates the Command Line Options
                    If My.Application.CommandLineArgs.Count = 1 Then
                        ' With exactly one argument, that argument is taken as a file path and
                        ' opened into this form with the same steps as btnOpenFile_Click, without
                        ' the read-only handling and recovery cleanup done there.
                        SplashScreen1.lblStatus.Text = "Reading File..."
                        Dim fileEncoding As Encoding = GetFileEncoding(My.Application.CommandLineArgs.Item(0))
                        RichTextBox1.OpenBindingFile(My.Application.CommandLineArgs.Item(0), fileEncoding)
                        Me.Text = IO.Path.GetFileName(My.Application.CommandLineArgs.Item(0)) & " - Note"
                        LastPath = My.Application.CommandLineArgs.Item(0)
                        OpenFileDialog1.FileName = My.Application.CommandLineArgs.Item(0)
                        SaveFileDialog1.FileName = My.Application.CommandLineArgs.Item(0)
                        SplashScreen1.lblStatus.Text = "Done"
                        FileProps = IO.File.GetAttributes(My.Application.CommandLineArgs.Item(0))
                        Dim extension As String = System.IO.Path.GetExtension(My.Application.CommandLineArgs.Item(0))
                        extension = extension.ToLower()
                        ' Same extension-to-index mapping as in btnOpenFile_Click, with the same
                        ' first-match order.
                        If extension.Contains(".htm") Then
                            ComboBox1.SelectedIndex = 1
                        ElseIf extension.Contains(".php") Then
                            ComboBox1.SelectedIndex = 5
                        ElseIf extension.Contains(".sql") Then
                            ComboBox1.SelectedIndex = 4
                        ElseIf extension.Contains(".txt") Then
                            ComboBox1.SelectedIndex = 0
                        ElseIf extension.Contains(".cs") AndAlso Not extension.Contains(".css") Then
                            ComboBox1.SelectedIndex = 2
                        ElseIf extension.Contains(".vb") Then
                            ComboBox1.SelectedIndex = 3
                        ElseIf extension.Contains(".js") Then
                            ComboBox1.SelectedIndex = 6
                        ElseIf extension.Contains(".lua") Then
                            ComboBox1.SelectedIndex = 8
                        ElseIf extension.Contains(".xml") Then
                            ComboBox1.SelectedIndex = 7
                        End If
                        ' Marks autosave as on for this document; tmrAutoSave itself is enabled
                        ' near the end of this handler.
                        IsAutoSaveEnabled = True
                    ElseIf My.Application.CommandLineArgs.Count > 1 AndAlso LastPath = Nothing Then
                        'Enable opening of multiple files using CommandLine Arguments. Each element of commandline is ONE file
                        ' Each new window runs this Load too, with its LastPath already set, so it
                        ' opens nothing more and keeps its title.
                        For Each arg In My.Application.CommandLineArgs
                            ' Each argument gets its own new Form1, loaded the same way as the
                            ' single-file case. This form only hands the files out and closes
                            ' itself after the loop.
                            Dim nwFm As New Form1()
                            Dim fileEncoding As Encoding = GetFileEncoding(arg)
                            SplashScreen1.lblStatus.Text = "Reading File..."
                            nwFm.RichTextBox1.OpenBindingFile(arg, fileEncoding)
                            nwFm.Text = IO.Path.GetFileName(arg + " - Note")
                            ' LastPath must be set before Show, because Show runs the new form's
                            ' Form1_Load, which checks LastPath to decide whether to open files
                            ' itself.
                            nwFm.LastPath = arg
                            nwFm.OpenFileDialog1.FileName = arg
                            nwFm.SaveFileDialog1.FileName = arg
                            nwFm.Show()
                            nwFm.IsAutoSaveEnabled = True
                            nwFm.FileProps = IO.File.GetAttributes(arg)
                            Dim extension As String = System.IO.Path.GetExtension(arg)
                            extension = extension.ToLower()
                            If extension.Contains(".htm") Then
                                nwFm.ComboBox1.SelectedIndex = 1
                            ElseIf extension.Contains(".php") Then
                                nwFm.ComboBox1.SelectedIndex = 5
                            ElseIf extension.Contains(".sql") Then
                                nwFm.ComboBox1.SelectedIndex = 4
                            ElseIf extension.Contains(".txt") Then
                                nwFm.ComboBox1.SelectedIndex = 0
                            ElseIf extension.Contains(".cs") AndAlso Not extension.Contains(".css") Then
                                nwFm.ComboBox1.SelectedIndex = 2
                            ElseIf extension.Contains(".vb") Then
                                nwFm.ComboBox1.SelectedIndex = 3
                            ElseIf extension.Contains(".js") Then
                                nwFm.ComboBox1.SelectedIndex = 6
                            ElseIf extension.Contains(".lua") Then
                                nwFm.ComboBox1.SelectedIndex = 8
                            ElseIf extension.Contains(".xml") Then
                                nwFm.ComboBox1.SelectedIndex = 7
                            End If
                        Next
                        SplashScreen1.lblStatus.Text = "Done"
                        ' This form closes once every file has its own window.
                        Me.Close()
                    ElseIf LastPath = Nothing Then
                        ' With no arguments and no file, the form starts as an untitled document.
                        Me.Text = "Untitled - Note"
                    End If
                Catch ex As Exception
                    ' A failure while opening from the command line shows on the splash screen, in
                    ' red on white with its error image, as well as in a message box.
                    SplashScreen1.Panel1.BackColor = Color.White 'white background
                    SplashScreen1.lblStatus.BackColor = Color.White 'white background here too
                    SplashScreen1.lblStatus.ForeColor = Color.Red
                    SplashScreen1.ErrorImg.Visible = True
                    SplashScreen1.lblStatus.Text = "Error: " & ex.Message
                    MsgBoxX("Error occurred. Error Code - ERR_OPNFL_CMDLN. Error Message: " & ex.Message, "Error", 0, 0, 0.17, 0.17)
                End Try
            Catch ex As Exception
                MsgBoxX("Error Code - " & ex.Message, "Error Occurred", 0, 0, 0.17, 0.17)
            End Try
            ' The form background and the header panel copy the strip colour the theme chose
            ' above.
            BackColor = StatusStrip.BackColor
            pnlHeader.BackColor = StatusStrip.BackColor
            ' Looks for a recovery copy beside the file: LastPath "C:\notes\a.txt" looks for
            ' "C:\notes\a.txt_$autorecovery$_". With no file open, the name is just
            ' "_$autorecovery$_", taken relative to the current directory.
            If System.IO.File.Exists(LastPath & "_$autorecovery$_") Then
                IsNotify = True
                ' The balloon is asked to stay 10000 ms; the recovery itself is handed to
                ' SplashScreen1.ExecuteAutoRecoveryOptions.
                NotifyIcon1.ShowBalloonTip(10000, "Note", "An auto recovery version of this file has been found!", ToolTipIcon.Info)
                SplashScreen1.ExecuteAutoRecoveryOptions()
            End If
            ' Timer intervals are in milliseconds and must be at least 1, so a RecoveryFrequency
            ' below 1 throws here and lands in the outer Catch.
            Me.tmrAutoSave.Interval = My.Settings.RecoveryFrequency
            tmrAutoSave.Enabled = True
            SetForegroundWindow(Me.Handle)
        Catch ex As Exception
            MsgBox("Error Occurred while initializing application. Error Message: " & ex.Message, MsgBoxStyle.Critical, "Initialization Failed")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' With IsCheck True, records in IsReadOnly whether the file's attributes equal ReadOnly and,
    ''' when they do, resets them to Normal so the file can be written. With IsCheck False, makes
    ''' ReadOnly the file's only attribute. btnOpenFile_Click calls it with True before loading and
    ''' with False afterwards when IsReadOnly was set, which puts the flag back.
    ''' </summary>
    Public Sub CheckReadOnly(filename As String, IsCheck As Boolean)
        '				  	Check and set read only for file				Check and set read only for file
        If IsCheck = True Then
            Dim info As New IO.FileInfo(filename)
            Dim attr As IO.FileAttributes = info.Attributes
            If attr = IO.FileAttributes.ReadOnly Then
                IsReadOnly = True
                IO.File.SetAttributes(filename, IO.FileAttributes.Normal)
            Else
                IsReadOnly = False
            End If
        Else
            IO.File.SetAttributes(filename, IO.FileAttributes.ReadOnly)
        End If
    End Sub

    ''' <summary>
    ''' Fills PopupMenu with HTML tag names, or empties it when Remove is True. PopupMenu must
    ''' already exist, and Form1_Load creates it for RichTextBox1. The function declares no return
    ''' type and returns Nothing on both paths.
    ''' </summary>
    Public Function InitializeOrRemovePopupMenu(Optional ByVal Remove As Boolean = False)
        '		Popup Menu Handler. Uses specific keywords and commands.			 Popup Menu Handler. Uses specific keywords and commands.
        If Remove = False Then
            ' The menu may open after a single typed character and a 1 ms delay, and hovered and
            ' selected entries share one highlight colour.
            PopupMenu.MinFragmentLength = 1
            PopupMenu.HoveredColor = Color.FromArgb(213, 225, 242)
            PopupMenu.SelectedColor = Color.FromArgb(213, 225, 242)
            ' Tag names only, without angle brackets; "DOCTYPE" keeps its capitals and the rest
            ' are lower case.
            Dim words As New List(Of String)()
            words.Add("html")
            words.Add("DOCTYPE")
            words.Add("a")
            words.Add("abbr")
            words.Add("acronym")
            words.Add("address")
            words.Add("applet")
            words.Add("area")
            words.Add("article")
            words.Add("aside")
            words.Add("audio")
            words.Add("b")
            words.Add("base")
            words.Add("basefont")
            words.Add("bdi")
            words.Add("bdo")
            words.Add("big")
            words.Add("blockquote")
            words.Add("body")
            words.Add("br")
            words.Add("button")
            words.Add("canvas")
            words.Add("caption")
            words.Add("center")
            words.Add("cite")
            words.Add("code")
            words.Add("col")
            words.Add("colgroup")
            words.Add("command")
            words.Add("datalist")
            words.Add("dd")
            words.Add("del")
            words.Add("details")
            words.Add("dfn")
            words.Add("dialog")
            words.Add("dir")
            words.Add("div")
            words.Add("dl")
            words.Add("dt")
            words.Add("em")
            words.Add("embed")
            words.Add("fieldset")
            words.Add("figcaption")
            words.Add("figure")
            words.Add("font")
            words.Add("footer")
            words.Add("form")
            words.Add("frame")
            words.Add("frameset")
            words.Add("head")
            words.Add("header")
            words.Add("h1")
            words.Add("h2")
            words.Add("h3")
            words.Add("h4")
            words.Add("h5")
            words.Add("h6")
            words.Add("hr")
            words.Add("i")
            words.Add("iframe")
            words.Add("img")
            words.Add("input")
            words.Add("ins")
            words.Add("kbd")
            words.Add("keygen")
            words.Add("label")
            words.Add("legend")
            words.Add("li")
            words.Add("link")
            words.Add("map")
            words.Add("mark")
            words.Add("menu")
            words.Add("meter")
            words.Add("nav")
            words.Add("noframes")
            words.Add("noscript")
            words.Add("object")
            words.Add("ol")
            words.Add("optgroup")
            words.Add("option")
            words.Add("output")
            words.Add("p")
            words.Add("param")
            words.Add("pre")
            words.Add("progress")
            words.Add("q")
            words.Add("rp")
            words.Add("rt")
            words.Add("ruby")
            words.Add("s")
            words.Add("samp")
            words.Add("script")
            words.Add("section")
            words.Add("select")
            words.Add("small")
            words.Add("source")
            words.Add("span")
            words.Add("strike")
            words.Add("strong")
            words.Add("style")
            words.Add("sub")
            words.Add("summary")
            words.Add("sup")
            words.Add("table")
            words.Add("tbody")
            words.Add("td")
            words.Add("textarea")
            words.Add("tfoot")
            words.Add("th")
            words.Add("thead")
            words.Add("time")
            words.Add("title")
            words.Add("tr")
            words.Add("track")
            words.Add("tt")
            words.Add("u")
            words.Add("ul")
            words.Add("video")
            words.Add("wbr")
            Dim items As New List(Of AutocompleteItem)()
            For Each word As String In words
                items.Add(New AutocompleteItem(word) With {
                          .ToolTipTitle = ""
                          })
            Next word
            ' SetAutocompleteItems replaces the whole list, so calling this again does not add
            ' duplicate entries.
            PopupMenu.Items.SetAutocompleteItems(items)
            PopupMenu.AppearInterval = 1
            PopupMenu.Items.Font = New Font("Century Gothic", 10, FontStyle.Regular)
            PopupMenu.Items.BackColor = Color.White
        Else
            ' Removing empties the menu, so it offers nothing until HTML fills it again.
            PopupMenu.Items.SetAutocompleteItems(New List(Of AutocompleteItem)())
        End If
        Return Nothing
    End Function

    '====================================================================================================
    '			Close the app and Perform Functions			Close the app and Perform Functions
    '====================================================================================================

    Public Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Save Method
        If Me.Text.Contains("*") Then
            ' An unsaved title brings up the Changes dialog. If ShwDiag returns True, the close is
            ' cancelled and nothing after this block runs.
            Dim chng As New Changes()
            If chng.ShwDiag() = True Then
                e.Cancel = True
            End If
            chng.Dispose()
            If e.Cancel Then Exit Sub
        End If
        Try
            ' Same recovery-copy cleanup as when another file is opened, done only once the close
            ' is going ahead.
            IO.File.SetAttributes(LastPath & "_$autorecovery$_", FileAttributes.Normal)
            IO.File.Delete(LastPath & "_$autorecovery$_") 'delete _$autorecovery$_ file if it exists
        Catch ex As Exception
            ' do nothing. if file doesnt exist, it will throw an error.
        End Try
        Try
            ' Puts back the document's attributes as recorded at open and applied at save, read-only
            ' included. Errors, for example from an empty LastPath, are ignored.
            SetAttr(LastPath, FileProps)
        Catch ex As Exception
            'do nothing if it cant set attribute normal
        End Try
    End Sub


    Private Sub btnFoldingLines_Click(sender As Object, e As EventArgs) Handles btnFoldingLines.Click
        '		Checks and unchecks the Folding Line							Checks and unchecks the Folding Line
        If btnFoldingLines.Checked = True Then
            ' The button's check state and ShowFoldingLines are always switched together, so each
            ' mirrors the other.
            RichTextBox1.ShowFoldingLines = False
            btnFoldingLines.Checked = False
        Else
            RichTextBox1.ShowFoldingLines = True
            btnFoldingLines.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Every index change, including those set from the file extension on open and during load,
    ''' goes through changelang.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        '				Starts the Change in Language Processing							Starts the Change in Language Processing
        changelang()
    End Sub


End Class
