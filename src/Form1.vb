' Main editor window built around a FastColoredTextBox control. Selection events drive the
' status-bar labels for line, character, selection and word counts, and keep the Cut, Copy, Undo
' and Redo commands enabled only when they can act. Saving goes through SaveDoc, which writes
' UTF-8 either straight to LastPath or, when no path is remembered, through a save dialog;
' afterwards it reapplies FileProps to the file and tints the status strip. IsThemeDefault gates
' every colour change, IsReadOnly diverts saves to Save As, and IsCtrlA is read and cleared by the
' delayed selection handler.
Imports System.IO
Imports System.Runtime.InteropServices
Imports FastColoredTextBoxNS
Imports MessageBox.MessageBoxX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnPaste As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnUndo As ToolStripButton
    Friend WithEvents btnRedo As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnWordWrap As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnMarkCurrentLine As ToolStripButton
    Friend WithEvents btnFoldingLines As ToolStripButton
    Friend WithEvents ComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents btnFind As ToolStripButton
    Friend WithEvents btnReplace As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents btnTheme As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents btnAbout As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents BottomToolStripPanel As ToolStripPanel
    Friend WithEvents TopToolStripPanel As ToolStripPanel
    Friend WithEvents RightToolStripPanel As ToolStripPanel
    Friend WithEvents LeftToolStripPanel As ToolStripPanel
    Friend WithEvents ContentPanel As ToolStripContentPanel
    Friend WithEvents lblDivider As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents lblSavingAutoRecovery As ToolStripStatusLabel
    Friend WithEvents tmrAutoSave As Timer
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents btnShow As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents btnNotifyIconExit As ToolStripMenuItem
    Friend WithEvents btnNotifySave As ToolStripMenuItem
    Friend WithEvents btnNotifySavenExit As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents lblZoom As ToolStripStatusLabel

    Public Shared StatusStripBackColor As Color
    Public IsCrashRecovery As Boolean = False

    ''' <summary>
    ''' Win32 SetForegroundWindow from user32; a nonzero return means the window was brought to the
    ''' front.
    ''' </summary>
    <DllImport("user32")>
    Public Shared Function SetForegroundWindow(ByVal hwnd As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Nothing means the document has no file yet, so SaveDoc opens the dialog; it is set only
    ''' after a dialog save succeeds.
    ''' </summary>
    Public LastPath As String
    Public StartUpPath As String = Application.StartupPath
    ''' <summary>
    ''' Every status-strip colour change in SaveDoc is skipped when this is False, so a non-default
    ''' theme keeps its own colour.
    ''' </summary>
    Public IsThemeDefault As Boolean = True
    Public IsLineColorDark As Boolean = False
    Public PLang As String = "None"
    Public PPLang As String = "None"
    Public IsAutoSaveEnabled As Boolean = False
    ''' <summary>
    ''' Reset to 0 by a successful save to LastPath.
    ''' </summary>
    Public AutoRecoveryFileCount As Integer = 0
    Private IsHidden As Boolean = False
    ''' <summary>
    ''' Applied with File.SetAttributes after every write, so the saved file always ends up with
    ''' exactly these attributes.
    ''' </summary>
    Private FileProps As FileAttributes


#Region " Restrict WinForm borders "

    ''' <summary>
    ''' Window message for a left-button press on the non-client frame; the HT constants below are
    ''' the hit-test codes naming which part of the frame was hit.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1

    Private Const HTBORDER As Integer = 18
    Private Const HTBOTTOM As Integer = 15
    Private Const HTBOTTOMLEFT As Integer = 16
    Private Const HTBOTTOMRIGHT As Integer = 17
    Private Const HTCAPTION As Integer = 2
    Private Const HTCLOSE As Integer = 20
    Private Const HTGROWBOX As Integer = 4
    Private Const HTLEFT As Integer = 10
    Private Const HTMAXBUTTON As Integer = 9
    Private Const HTMINBUTTON As Integer = 8
    Private Const HTRIGHT As Integer = 11
    Private Const HTSYSMENU As Integer = 3
    Private Const HTTOP As Integer = 12
    Private Const HTTOPLEFT As Integer = 13
    Private Const HTTOPRIGHT As Integer = 14

    ''' <summary>
    ''' Windows reads CreateParams when the window handle is created, so ORing in CS_DROPSHADOW here
    ''' gives the form its drop shadow from the start.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property

#End Region 'Restrict WinForm borders

#Region " Restrict to Screen borders "

    ''' <summary>
    ''' Class-style bit used by CreateParams above; constants resolve at compile time, so declaring
    ''' it later in the class is fine.
    ''' </summary>
    Private Const CS_DROPSHADOW As Integer = &H20000
#End Region

#Region "Mouse events"
    ''' <summary>
    ''' When True, the next delayed selection update reports the whole text as selected and then
    ''' clears the flag, so it affects one update only.
    ''' </summary>
    Private IsCtrlA As Boolean = False
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

#End Region ' Mouse events

    Public Sub New()

        Try
            InitializeComponent()
            ' Together with UserPaint, double buffering and painting only in WM_PAINT reduce
            ' flicker on redraws.
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)

            ' The renderers can only be set after InitializeComponent, because the strips are
            ' created there.
            Me.ContextMenuStrip1.Renderer = New MyRenderer()
            Me.ContextMenuStrip2.Renderer = New MyRenderer()
            Me.ToolStrip1.Renderer = New CustomToolStripRenderer()

        Catch ex As Exception
            ' Any failure during setup shows the error and then calls Application.Restart, which
            ' starts a new instance and closes this one.
            MsgBoxX("There were problems initializing the application and its controls. Error Code: 0X1. Error Message: " + ex.Message + vbCrLf + "The application will now restart.", "Error Occurred", MessageBoxXButtons.OK, MessageBoxXIcon.Error, 0.17D, 0.17D)
            Application.Restart()
        End Try

    End Sub

    Private PopupMenu As AutocompleteMenu
    ''' <summary>
    ''' While True, the delayed selection handler does no status-bar work at all.
    ''' </summary>
    Private StatusStripHidden As Boolean = False
    ''' <summary>
    ''' When True, SaveDoc runs Save As instead of overwriting LastPath.
    ''' </summary>
    Private IsReadOnly As Boolean = False
    Private TimeYetH As Integer = 0
    Private PostWordCount As Integer = 0
    Private PreWordCount As Integer = 0
    Private IsNotify As Boolean = False

    Private Sub RichTextBox1_SelectionChangedDelayed(ByVal sender As Object, ByVal e As EventArgs, Optional SelectionCount As String = Nothing) Handles RichTextBox1.SelectionChangedDelayed
        If StatusStripHidden = False Then
            If RichTextBox1.Text.Count > 9223372036854775805 Then
                col.Visible = False
                line.Visible = False
                lblWords.Visible = False
                lblSelection.Text = "Cannot show info. File too large."
            Else
                col.Visible = True
                line.Visible = True
                lblWords.Visible = True

                'Get row 
                Dim row = RichTextBox1.Selection.Start.iLine + 1
                line.Text = "Line " + row.ToString()

                'Get column 
                Dim coln = RichTextBox1.Selection.Start.iChar + 1
                col.Text = "Char " + coln.ToString()

                ' Words are counted for both the selection and the whole text on each update, so
                ' cost grows with document length.
                Dim count As Integer = RichTextBox1.Text.Count()
                Dim sele As Integer = CountWords(RichTextBox1.SelectedText)
                Dim _count As Integer = CountWords(RichTextBox1.Text)

                ' This branch uses the full text length for both numbers, so it reads "Selected N
                ' of N".
                If IsCtrlA = True Then


                    If RichTextBox1.Text.Count < Long.MaxValue Then
                        lblSelection.Text = "Selected " + RichTextBox1.Text.Count.ToString() + " of " + RichTextBox1.Text.Count.ToString()
                        If RichTextBox1.SelectedText <> Nothing AndAlso _count <> 0 Then
                            lblWords.Text = sele.ToString + " of " + _count.ToString() + " Words Selected"
                        ElseIf _count = 1 Then
                            lblWords.Text = "1 Word"
                        Else
                            lblWords.Text = _count.ToString() + " Words"
                        End If
                    End If
                    IsCtrlA = False
                Else

                    ' In VB, comparing a String to Nothing with = is also True for an empty
                    ' string, so an empty SelectionCount also falls back to measuring
                    ' SelectedText.
                    If SelectionCount = Nothing Then
                        lblSelection.Text = "Selected " + RichTextBox1.SelectedText.Count().ToString() + " of " + count.ToString()
                    Else
                        lblSelection.Text = "Selected " + SelectionCount + " of " + count.ToString()
                    End If

                    ' If CountWords gives 2 for the selection and 10 for the text, this shows "2
                    ' of 10 Words Selected"; with nothing selected it shows the total, or "1 Word"
                    ' when the total is exactly one.
                    If RichTextBox1.SelectedText <> Nothing AndAlso _count <> 0 Then
                        lblWords.Text = sele.ToString + " of " + _count.ToString() + " Words Selected"
                    ElseIf _count = 1 Then
                        lblWords.Text = "1 Word"
                    Else
                        lblWords.Text = _count.ToString() + " Words"
                    End If
                End If

                ' This block runs after both branches, so its result is the text lblWords finally
                ' shows.
                If RichTextBox1.SelectedText <> Nothing AndAlso _count <> 0 Then
                    lblWords.Text = sele.ToString + " of " + _count.ToString() + " Words Selected"
                ElseIf _count = 1 Then
                    lblWords.Text = "1 Word"
                Else
                    lblWords.Text = _count.ToString() + " Words"
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Each command appears both as a toolbar button and as a menu item, and both are set from the
    ''' same editor flag so they never disagree.
    ''' </summary>
    Private Sub RichTextBox1_UndoRedoStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RichTextBox1.UndoRedoStateChanged
        If RichTextBox1.UndoEnabled = True Then
            btnUndo.Enabled = True
            UndoToolStripMenuItem.Enabled = True
        Else
            btnUndo.Enabled = False
            UndoToolStripMenuItem.Enabled = False
        End If

        If RichTextBox1.RedoEnabled Then
            btnRedo.Enabled = True
            RedoToolStripMenuItem.Enabled = True
        Else
            btnRedo.Enabled = False
            RedoToolStripMenuItem.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Called on every immediate SelectionChanged, so Cut and Copy are enabled only while
    ''' SelectedText is non-empty, before the delayed status update runs.
    ''' </summary>
    Sub CheckCC()
        If RichTextBox1.SelectedText.Length = 0 Then
            btnCut.Enabled = False
            btnCopy.Enabled = False
            CopyToolStripMenuItem.Enabled = False
            CutToolStripMenuItem.Enabled = False
        Else
            CopyToolStripMenuItem.Enabled = True
            CutToolStripMenuItem.Enabled = True
            btnCut.Enabled = True
            btnCopy.Enabled = True
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.ButtonClick
        SaveDoc()
    End Sub

    ''' <summary>
    ''' Always returns Nothing; callers use it only for its side effects. Purple is shown while the
    ''' dialog is open, blue on cancel or error and orange after a direct save; a successful dialog
    ''' save leaves the purple in place.
    ''' </summary>
    Function SaveDoc()
        Try
            ' As with other String comparisons against Nothing, an empty LastPath also takes the
            ' dialog path.
            If LastPath = Nothing Then
                If IsThemeDefault = True Then
                    StatusStrip.BackColor = Color.FromArgb(104, 33, 122)
                End If
                lblStatus.Text = "Busy..."
                If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then

                    Try
                        lblStatus.Text = "Writing File..."
                        ' LastPath and the title are set only after the write and the attribute
                        ' update succeed, so a failed save keeps later saves going through the
                        ' dialog; saving as notes.txt gives the title "notes.txt - Note".
                        Me.RichTextBox1.SaveToFile(SaveFileDialog1.FileName, System.Text.Encoding.UTF8)
                        File.SetAttributes(SaveFileDialog1.FileName, FileProps)
                        lblStatus.Text = "Item Saved"
                        Me.LastPath = SaveFileDialog1.FileName
                        Me.Text = System.IO.Path.GetFileName(Me.LastPath) + " - Note"
                    Catch ex As Exception
                        lblStatus.Text = "Error. Error Code - ERR_SAVFL_DLG"
                        MsgBoxX("Error occurred. Error Code - ERR_SAVFL_DLG. Error Message: " + ex.Message, "Error", MessageBoxXButtons.OK, MessageBoxXIcon.Error, 0.17D, 0.17D)
                        If IsThemeDefault = True Then
                            StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
                        End If
                    End Try

                Else
                    If IsThemeDefault = True Then
                        StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
                    End If
                    lblStatus.Text = "Save Cancelled"
                End If
            Else
                Try
                    ' A read-only document is never overwritten in place; the Save As button's
                    ' handler takes over.
                    If IsReadOnly = False Then

                        lblStatus.Text = "Writing File..."
                        Me.RichTextBox1.SaveToFile(LastPath, System.Text.Encoding.UTF8)
                        File.SetAttributes(LastPath, FileProps)
                        ' The recovery count starts again from zero after each successful save.
                        AutoRecoveryFileCount = 0
                        lblStatus.Text = "Item Saved"
                        ' Removes every "*" from the title, which clears the unsaved-changes
                        ' marker.
                        Me.Text = Me.Text.Replace("*", "")
                        ' Orange marks a finished save on the default theme.
                        If IsThemeDefault = True Then
                            StatusStrip.BackColor = Color.FromArgb(202, 81, 0)
                        End If
                    Else
                        btnSaveAs.PerformClick()
                    End If
                Catch ex As Exception
                    lblStatus.Text = "Error. Error Code - ERR_SAVFL_AUT"
                    MsgBoxX("Error occurred. Error Code - ERR_SAVFL_AUT. Error Message: " + ex.Message, "Error", MessageBoxXButtons.OK, MessageBoxXIcon.Error, 0.17D, 0.17D)
                    If IsThemeDefault = True Then
                        StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
                    End If
                End Try
                ' Runs after the direct-save path whether it wrote, failed or went to Save As,
                ' redrawing and re-highlighting the whole range in the current language; the
                ' dialog path does not reach this.
                RichTextBox1.Refresh()
                RichTextBox1.SyntaxHighlighter.HighlightSyntax(RichTextBox1.Language, RichTextBox1.Range)
            End If
        Catch ex As Exception
            ' The outer handler catches failures outside the inner Try blocks, such as errors from
            ' showing the dialog itself.
            MsgBoxX("Error occurred. Error Code - ERR_SAVFL. Error Message: " + ex.Message, "Error", MessageBoxXButtons.OK, MessageBoxXIcon.Error, 0.17D, 0.17D)
            If IsThemeDefault = True Then
                StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
            End If
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The optional parameter lets the method match the event signature; only the Cut and Copy
    ''' state is updated here.
    ''' </summary>
    Private Sub RichTextBox1_SelectionChanged(sender As Object, e As EventArgs, Optional SelectionCount As String = Nothing) Handles RichTextBox1.SelectionChanged
        CheckCC()
    End Sub

    ''' <summary>
    ''' Flips word wrap each time the toolbar button is clicked.
    ''' </summary>
    Private Sub btnWordWrap_Click(sender As Object, e As EventArgs) Handles btnWordWrap.Click
        If RichTextBox1.WordWrap = True Then
            RichTextBox1.WordWrap = False
        Else
            RichTextBox1.WordWrap = True
        End If
    End Sub

End Class
