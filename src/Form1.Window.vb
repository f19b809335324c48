' Gives a borderless editor window its own title bar, sizing, theming, printing, tray menu and
' autosave. Dragging the header label uses the shared drag, mousex and mousey fields: MouseDown
' sets them, MouseMove reads them and MouseUp clears them. Edge resizing and body moving work by
' handing WM_NCLBUTTONDOWN with a hit-test code to DefWndProc, so Windows runs its own sizing or
' moving loop. The status strip's back colour is the theme accent; when it changes, the form,
' header, combo box, splash screen, editor and tooltips are recoloured to match.
Imports System.IO
Imports FastColoredTextBoxNS
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    'Required by the Windows Form Designer

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The editor's bound file is closed and settings are saved before the fade, so both happen
        ' even though the window is still visible.
        RichTextBox1.CloseBindingFile()
        My.Settings.Save()
        ' The tray icon is hidden before it is disposed, so no stale icon is left in the
        ' notification area after exit.
        NotifyIcon1.Visible = False
        NotifyIcon1.Dispose()
        FadeOut(Me, 0.6)
    End Sub

    Private Sub Form1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' The header label acts as the caption, so it has to follow every change to the form's
        ' Text.
        Me.lblHeader.Text = Me.Text
    End Sub

    Private Sub lblHeader_MouseDown(sender As Object, e As MouseEventArgs) Handles lblHeader.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left in screen coordinates. For example,
        ' a cursor at (500, 300) over a form at (400, 250) gives mousex 100 and mousey 50.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblHeader_MouseMove(sender As Object, e As MouseEventArgs) Handles lblHeader.MouseMove
        If drag Then
            ' Dragging a maximized window first restores it. btnMaximize_Click sets it back to
            ' Normal and recentres it, and the next lines then pull it under the cursor.
            If Me.WindowState = FormWindowState.Maximized Then
                btnMaximize.PerformClick()
            End If
            ' Subtracting the stored offset keeps the grabbed point under the cursor. With mousey
            ' 50 and the cursor at Y 320, Top becomes 270.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
            ' Reaching the topmost screen row maximizes the window. drag is cleared so that later
            ' moves don't immediately restore it again.
            If Windows.Forms.Cursor.Position.Y = 0 Then
                btnMaximize.PerformClick()
                drag = False
            End If
        End If
        ' Resize cursors set on the form carry over to its child controls, so the header resets to
        ' the arrow on every move.
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub lblHeader_MouseUp(sender As Object, e As MouseEventArgs) Handles lblHeader.MouseUp
        drag = False    'when you let go of the mouse you are not trying to drag
    End Sub

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Not WindowState = FormWindowState.Maximized Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Mouse capture is released so the system can take over the drag started by the
                ' message sent below.
                Me.Capture = False
                ' Every accepted edge point overwrites this value. A point outside both side bands
                ' passed the outer test, so it must lie in the top or bottom band.
                Dim wParam As New System.IntPtr(Me.Bottom)
                Dim lParam As System.IntPtr = System.IntPtr.Zero
                Dim resizeDir = Cursors.Arrow
                ' The resize border is four pixels wide on each side. With Width 800, X values 0–3
                ' and 796–799 count as edges, and so do the matching Y bands against Height.
                If e.X = 0 Or _
                    e.X = 1 Or _
                    e.X = 2 Or _
                    e.X = 3 Or _
                    e.X = Me.Width - 1 Or _
                    e.X = Me.Width - 2 Or _
                    e.X = Me.Width - 3 Or _
                    e.X = Me.Width - 4 Or _
                    e.Y = 0 Or _
                    e.Y = 1 Or _
                    e.Y = 2 Or _
                    e.Y = 3 Or _
                    e.Y = Me.Height - 1 Or _
                    e.Y = Me.Height - 2 Or _
                    e.Y = Me.Height - 3 Or _
                    e.Y = Me.Height - 4 Then
                    ' Sides are tested first and the top band before the bottom band. A point such
                    ' as (797, 2) therefore becomes the top-right corner, not just the right edge.
                    Select Case e.X
                        Case 0 To 3 'left-edge
                            Select Case e.Y
                                Case 0 To 3 'top-corner
                                    wParam = HTTOPLEFT ' so lParam will be top-left corner
                                    resizeDir = Cursors.PanSE
                                Case Me.Height - 4 To Me.Height - 1 'bottom-corner
                                    wParam = HTBOTTOMLEFT 'so lParam will be bottom-left corner
                                    resizeDir = Cursors.PanNE
                                Case Else
                                    wParam = HTLEFT ' so lParam won't be a corner (it's just the left edge)
                                    resizeDir = Cursors.PanEast
                            End Select
                        Case Me.Width - 4 To Me.Width - 1 'right-edge
                            Select Case e.Y
                                Case 0 To 3 'top-corner
                                    wParam = HTTOPRIGHT 'so lParam will be top-right corner
                                    resizeDir = Cursors.PanSW
                                Case Me.Height - 4 To Me.Height - 1 'bottom-corner
                                    wParam = HTBOTTOMRIGHT ' so LParam will be bottom-right corner
                                    resizeDir = Cursors.PanNW
                                Case Else
                                    wParam = HTRIGHT ' so lParam won't be a corner (it's just the right edge)
                                    resizeDir = Cursors.PanWest
                            End Select
                        Case Else
                            Select Case e.Y
                                Case 0 To 3 'top-edge / dont care about lParam
                                    wParam = HTTOP
                                    resizeDir = Cursors.PanSouth
                                Case Me.Height - 4 To Me.Height - 1 'bottom-edge / dont care abput lParam
                                    wParam = HTBOTTOM
                                    resizeDir = Cursors.PanNorth
                            End Select
                    End Select

                    Me.Cursor = resizeDir
                    ' Sending the hit-test code as if the user had pressed on the real frame lets
                    ' Windows perform the native resize toward that edge or corner.
                    Dim msg As Message = Message.Create(Me.Handle, WM_NCLBUTTONDOWN, wParam, lParam)
                    Me.DefWndProc(msg)
                Else
                    ' A press away from the border moves the whole window. The move cursor is set
                    ' and DoEvents lets it show before the modal move loop starts.
                    Me.Cursor = Cursors.SizeAll
                    Application.DoEvents()
                    ' HTCAPTION makes Windows treat the press as a title-bar press, so dragging
                    ' anywhere on the form's own surface moves it.
                    Dim captionMsg As Message = Message.Create(Me.Handle, WM_NCLBUTTONDOWN, New System.IntPtr(HTCAPTION), System.IntPtr.Zero)
                    Me.DefWndProc(captionMsg)
                End If
            End If
        End If
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Both MouseUp and ResizeEnd restore the arrow, because the size-all cursor from MouseDown
        ' is otherwise kept.
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If Not WindowState = FormWindowState.Maximized Then
            ' Uses the same four-pixel bands and the same case order as Form1_MouseDown, so the
            ' hover cursor matches the resize that a press would start.
            If e.X = 0 Or _
                 e.X = 1 Or _
                 e.X = 2 Or _
                 e.X = 3 Or _
                 e.X = Me.Width - 1 Or _
                 e.X = Me.Width - 2 Or _
                 e.X = Me.Width - 3 Or _
                 e.X = Me.Width - 4 Or _
                 e.Y = 0 Or _
                 e.Y = 1 Or _
                 e.Y = 2 Or _
                 e.Y = 3 Or _
                 e.Y = Me.Height - 1 Or _
                 e.Y = Me.Height - 2 Or _
                 e.Y = Me.Height - 3 Or _
                 e.Y = Me.Height - 4 Then
                Dim resizeDir = Cursors.Arrow
                Select Case e.X
                    Case 0 To 3 'left-edge
                        Select Case e.Y
                            Case 0 To 3 'top-corner
                                resizeDir = Cursors.PanSE
                            Case Me.Height - 4 To Me.Height - 1 'bottom-corner
                                resizeDir = Cursors.PanNE
                            Case Else
                                resizeDir = Cursors.PanEast
                        End Select
                    Case Me.Width - 4 To Me.Width - 1 'right-edge
                        Select Case e.Y
                            Case 0 To 3 'top-corner
                                resizeDir = Cursors.PanSW
                            Case Me.Height - 4 To Me.Height - 1 'bottom-corner
                                resizeDir = Cursors.PanNW
                            Case Else
                                resizeDir = Cursors.PanWest
                        End Select
                    Case Else
                        Select Case e.Y
                            Case 0 To 3 'top-edge / dont care about lParam
                                resizeDir = Cursors.PanSouth
                            Case Me.Height - 4 To Me.Height - 1 'bottom-edge / dont care abput lParam
                                resizeDir = Cursors.PanNorth
                        End Select
                End Select

                Me.Cursor = resizeDir
            Else
                ' Away from the border the arrow is restored, but the size-all cursor is left in
                ' place so that it lasts for a move in progress.
                If Not Me.Cursor Is Cursors.SizeAll Then
                    Me.Cursor = Cursors.Arrow
                End If
            End If
        End If
    End Sub

    Private Sub ControlBoxX1_MouseMove(sender As Object, e As MouseEventArgs)
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Child controls inherit the form's cursor. Moving over the tool strip, status strip or their
    ''' labels resets it so that resize arrows don't linger there.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove, StatusStrip.MouseMove, lblSelection.MouseMove, line.MouseMove, lblStatus.MouseMove, col.MouseMove, lblWords.MouseMove
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub StatusStrip_MouseMove(sender As Object, e As MouseEventArgs)
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub StatusStrip_BackColorChanged(sender As Object, e As EventArgs) Handles StatusStrip.BackColorChanged
        ' Stores the accent and pushes it to the form, header, combo box and splash screen. It
        ' then recomputes the editor colours and caret, which read StatusStrip.BackColor again.
        StatusStripBackColor = StatusStrip.BackColor
        Me.BackColor = StatusStrip.BackColor
        Me.pnlHeader.BackColor = StatusStrip.BackColor
        Me.lblHeader.BackColor = StatusStrip.BackColor
        CheckRichTextBoxColoring()
        ComboBox1.BackColor = StatusStrip.BackColor
        SplashScreen1.BackColor = StatusStrip.BackColor
        CheckRichTextBoxCaret()
    End Sub

    ''' <summary>
    ''' Alpha 100 out of 255 makes a wide block caret partly see-through, so the character under it
    ''' stays readable. A thin caret is drawn fully opaque: white in dark mode, the accent in light
    ''' mode.
    ''' </summary>
    Public Sub CheckRichTextBoxCaret()
        If My.Settings.IsDark = True Then
            If RichTextBox1.WideCaret Then
                RichTextBox1.CaretColor = Color.FromArgb(100, Color.White)
            Else
                RichTextBox1.CaretColor = Color.White
            End If
        Else
            If RichTextBox1.WideCaret Then
                RichTextBox1.CaretColor = Color.FromArgb(100, StatusStrip.BackColor)
            Else
                RichTextBox1.CaretColor = StatusStrip.BackColor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Light mode uses the accent for the selection, service lines, line numbers and current line
    ''' on a white page. Dark mode uses fixed colours: a 30,30,30 page, a 51,51,51 indent area and
    ''' white text.
    ''' </summary>
    Public Sub CheckRichTextBoxColoring()
        If My.Settings.IsDark = False Then
            RichTextBox1.SelectionColor = StatusStrip.BackColor
            RichTextBox1.ServiceLinesColor = StatusStrip.BackColor
            RichTextBox1.LineNumberColor = StatusStrip.BackColor
            RichTextBox1.CurrentLineColor = StatusStrip.BackColor
            RichTextBox1.IndentBackColor = Color.White
            RichTextBox1.ForeColor = Color.Black
            RichTextBox1.BackColor = Color.White
        Else
            RichTextBox1.SelectionColor = Color.White
            RichTextBox1.ServiceLinesColor = Color.White
            RichTextBox1.LineNumberColor = Color.White
            RichTextBox1.CurrentLineColor = Color.Black
            RichTextBox1.BackColor = Color.FromArgb(30, 30, 30)
            RichTextBox1.IndentBackColor = Color.FromArgb(51, 51, 51)
            RichTextBox1.ForeColor = Color.White
        End If
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Print turns on both the print dialog and the preview. The preview button below turns the
        ' dialog off and keeps only the preview.
        Dim PrintDialogSettings = New PrintDialogSettings() With {
       .ShowPrintDialog = True,
       .ShowPrintPreviewDialog = True,
       .Title = "Print"
     }
        RichTextBox1.Print(PrintDialogSettings)
    End Sub

    Private Sub btnPrintPreview_Click(sender As Object, e As EventArgs) Handles btnPrintPreview.Click
        Dim PrintDialogSettings = New PrintDialogSettings() With {
              .ShowPrintDialog = False,
              .ShowPrintPreviewDialog = True,
              .Title = "Print Preview"
            }
        RichTextBox1.Print(PrintDialogSettings)
    End Sub

    Private Sub btnClose_MouseMove(sender As Object, e As MouseEventArgs) Handles btnClose.MouseMove
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnMaximize_MouseMove(sender As Object, e As MouseEventArgs) Handles btnMaximize.MouseMove
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnMinimize_MouseMove(sender As Object, e As MouseEventArgs) Handles btnMinimize.MouseMove
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' With a parent, centres on the parent's client area in screen coordinates. Otherwise it
    ''' centres on the working area of the screen that holds the form's location. For a 1920×1040
    ''' area and an 800×600 form, x = 560 and y = 220. The \ operator truncates odd halves, and a
    ''' form larger than the area gets a negative offset.
    ''' </summary>
    Public Shared Sub CenterForm(ByVal frm As Form, Optional ByVal parent As Form = Nothing)
        Dim screenRect As Rectangle
        If (Not (parent Is Nothing)) Then
            screenRect = parent.RectangleToScreen(parent.ClientRectangle)
        Else
            screenRect = Screen.FromPoint(frm.Location).WorkingArea
        End If
        Dim x As Integer = screenRect.Left + (screenRect.Width - frm.Width) \ 2
        Dim y As Integer = screenRect.Top + (screenRect.Height - frm.Height) \ 2
        frm.Location = New System.Drawing.Point(x, y)
    End Sub

    Private Sub btnMinimize_Click(sender As Object, e As EventArgs) Handles btnMinimize.Click
        ' Opacity is set back to full after minimizing, so the window is opaque when restored
        ' whatever value the fade left.
        FadeOut(Me, 0.17)
        Me.WindowState = FormWindowState.Minimized
        Me.Opacity = 1.0
    End Sub

    Private Sub btnMaximize_Click(sender As Object, e As EventArgs) Handles btnMaximize.Click
        ' Only Normal switches to Maximized. Any other state restores to Normal and recentres the
        ' form with CenterForm.
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized
            btnMaximize.Image = My.Resources.windows2
        Else
            Me.WindowState = FormWindowState.Normal
            CenterForm(Me)
            btnMaximize.Image = My.Resources.window
        End If
    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the button icon correct when the state changes without the button, such as
        ' MaxOnStart in Form1_Shown or a system maximize.
        If Me.WindowState = FormWindowState.Normal Then
            btnMaximize.Image = My.Resources.window
        Else
            btnMaximize.Image = My.Resources.windows2
        End If
    End Sub

    Private Sub btnTheme_Click(sender As Object, e As EventArgs) Handles btnTheme.Click
        ' A form shown with ShowDialog is not disposed when it closes, so the dialog is disposed
        ' here after it returns. The same applies to Help below.
        Dim theme As New Theme
        theme.ShowDialog()
        theme.Dispose()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Dim help As New Help
        help.ShowDialog()
        help.Dispose()
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' Timer3 runs once: it hides the editor's scroll bars and then disables itself until it is
        ' enabled again.
        RichTextBox1.ShowScrollBars = False
        Timer3.Enabled = False
    End Sub

    Private Sub ToolTip1_Draw(sender As Object, e As DrawToolTipEventArgs) Handles ToolTip1.Draw
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias 'setup font smoothing for tooltip
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        ' The rectangle starts at the origin, so the fill and border are drawn in the tooltip's
        ' own coordinates.
        Dim rect As Rectangle = New Rectangle(Point.Empty, e.Bounds.Size)
        Dim backColor As Color = StatusStrip.BackColor
        Dim backBrush As SolidBrush = New SolidBrush(backColor)
        e.Graphics.FillRectangle(backBrush, rect)
        backBrush.Dispose()
        ' DrawRectangle covers one pixel beyond Width and Height. Shrinking the rectangle by one
        ' keeps the border inside the tooltip: 120×24 bounds give a 119×23 outline that reaches
        ' pixels 119 and 23.
        rect.Size -= New Size(1, 1)
        Using fgBrush As SolidBrush = New SolidBrush(Color.WhiteSmoke)
            Using objectPen As Pen = New Pen(fgBrush)
                e.Graphics.DrawRectangle(objectPen, rect)
            End Using
        End Using
        Dim sf As StringFormat = New StringFormat()
        sf.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center
        e.Graphics.DrawString(e.ToolTipText, e.Font, Brushes.White, e.Bounds, sf) 'end of setting up tooltip
        sf.Dispose()
    End Sub

    Private Sub lblHeader_DoubleClick(sender As Object, e As EventArgs)
        btnMaximize.PerformClick()
    End Sub

    Private Sub lblWords_TextChanged(sender As Object, e As EventArgs) Handles lblWords.TextChanged
        ' Corrects the plural for a single selected word. The replacement no longer matches, so
        ' setting Text again inside TextChanged doesn't repeat.
        If lblWords.Text = "1 of 1 Words Selected" Then
            lblWords.Text = "1 of 1 Word Selected"
        End If
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown   'fade/unfade
        FadeIn(Me, 0.6)
        If Me.StatusStrip.Visible = False Then
            ' Places the language notifier at the bottom right, just above the status strip when
            ' it is visible. With Height 600, a 30-pixel notifier and a 22-pixel strip, Y = 600 −
            ' 30 − 22 − 2 = 546.
            LanguageChangeNotifier.Location = New Point(StatusStrip.Size.Width - LanguageChangeNotifier.Width + 2, Me.Height - LanguageChangeNotifier.Height - 2)
        Else
            LanguageChangeNotifier.Location = New Point(StatusStrip.Size.Width - LanguageChangeNotifier.Width + 2, Me.Height - (LanguageChangeNotifier.Height) - StatusStrip.Height - 2)
        End If

        ' The saved maximize-on-start preference is applied only once the form has been shown.
        If My.Settings.MaxOnStart = True Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Keeps the tooltip's own background on the current accent, in addition to the fill that
        ' ToolTip1_Draw paints.
        ToolTip1.BackColor = StatusStrip.BackColor
    End Sub

    ''' <summary>
    ''' TextChangedDelayed fires after edits pause, so word counting doesn't run on every keystroke.
    ''' </summary>
    Private Sub RichTextBox1_TextChangedDelayed(sender As Object, e As TextChangedEventArgs) Handles RichTextBox1.TextChangedDelayed
        If RichTextBox1.Text.Count <= 9223372036854775806 Then

            col.Visible = True
            line.Visible = True
            lblWords.Visible = True

            Dim num As Integer = CountWords(RichTextBox1.Text)
            ' A count of 1 gives "1 Word". Any other count, including 0, gives the plural form,
            ' for example "0 Words".
            If num = 1 Then
                lblWords.Text = "1 Word"
            Else
                lblWords.Text = num.ToString & " Words"
            End If
        Else
            col.Visible = False
            line.Visible = False
            lblWords.Visible = False

            lblSelection.Text = "Cannot show info. File too large."
        End If

        ' Only the changed range is restyled. Text matching an http, https or ftp address with a
        ' dotted host and optional path gets the highlighter's link style.
        e.ChangedRange.SetStyle(RichTextBox1.SyntaxHighlighter.LinkStyle, "(http|ftp|https):\/\/[\w\-_]+(\.[\w\-_]+)+([\w\-\.,@?^=%&amp;:/~\+#]*[\w\-\@?^=%&amp;/~\+#])?")

    End Sub

    Private Sub StatusStrip_VisibleChanged(sender As Object, e As EventArgs) Handles StatusStrip.VisibleChanged
        If StatusStrip.Visible = False Then
            ' The StatusStripHidden flag is kept in step with the strip's visibility on every
            ' change.
            StatusStripHidden = True
        Else
            StatusStripHidden = False
        End If
    End Sub

    Private Sub btnSaveInfo_Click(sender As Object, e As EventArgs) Handles btnSaveInfo.Click
        ' In VB, comparing a String with Nothing treats Nothing as the empty string, so this runs
        ' only when LastPath is not empty. SaveInfo is the form's default instance, so after
        ' Dispose the next use creates a new one.
        If LastPath <> Nothing Then
            SaveInfo.ShowDialog()
            SaveInfo.Dispose()
        End If
    End Sub

    Private Sub btnSave_DropDownOpening(sender As Object, e As EventArgs) Handles btnSave.DropDownOpening
        ' Rechecked every time the Save drop-down opens, so the info item reflects the current
        ' LastPath.
        If LastPath <> Nothing Then
            btnSaveInfo.Enabled = True
        Else
            btnSaveInfo.Enabled = False
        End If
    End Sub

    Private Sub lblStatus_TextChanged(sender As Object, e As EventArgs) Handles lblStatus.TextChanged

    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.StatusStrip.Visible = False Then
            LanguageChangeNotifier.Location = New Point(StatusStrip.Size.Width - LanguageChangeNotifier.Width + 2, Me.Height - LanguageChangeNotifier.Height - 2)
        Else
            LanguageChangeNotifier.Location = New Point(StatusStrip.Size.Width - LanguageChangeNotifier.Width + 2, Me.Height - (LanguageChangeNotifier.Height) - StatusStrip.Height - 2)
        End If
    End Sub

#Region "Auto Save"

    Private Sub tmrAutoSave_Tick(sender As Object, e As EventArgs) Handles tmrAutoSave.Tick
        ' Show is non-modal and raises the new form's Load before it returns, so the autosave
        ' form's work runs inside Show and the form is disposed right after. A new instance is
        ' made on every tick.
        Dim saving As New Autorecoversave
        saving.Show()
        ' Mono ignores the Close in its Load while a modal dialog runs, and keeps it in OpenForms.
        saving.Dispose()
    End Sub

#End Region

#Region "Tray Stuff"

    Private Sub btnNotifyIconExit_Click(sender As Object, e As EventArgs) Handles btnNotifyIconExit.Click
        ' Application.Exit closes the open forms instead of killing the process, so the closing
        ' cleanup in Form1_FormClosed still runs.
        Application.Exit()
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        ' Restoring from the tray reports any failure in a balloon with a 10000 ms timeout instead
        ' of throwing.
        Try
            Me.Show()
            Me.BringToFront()
            Me.Focus()
        Catch ex As Exception
            NotifyIcon1.ShowBalloonTip(10000, "Note", "Error: " & ex.Message, ToolTipIcon.Error)
        End Try
    End Sub

    Private Sub btnNotifySave_Click(sender As Object, e As EventArgs) Handles btnNotifySave.Click
        SaveDoc()
    End Sub

    Private Sub btnNotifySavenExit_Click(sender As Object, e As EventArgs) Handles btnNotifySavenExit.Click
        ' The save runs before Close, so the document is written before the closing cleanup
        ' starts.
        SaveDoc()
        Me.Close()
    End Sub

    Private Sub NotifyIcon1_DoubleClick(sender As Object, e As EventArgs) Handles NotifyIcon1.DoubleClick
        ' Double-clicking the tray icon reuses the Show menu item's logic, including its error
        ' balloon.
        btnShow.PerformClick()
    End Sub

#End Region

    Private Sub RichTextBox1_ZoomChanged(sender As Object, e As EventArgs) Handles RichTextBox1.ZoomChanged
        ' The zoom label appears only when zoom is not 100%. For example, 150 shows "|  Zoom
        ' 150%".
        If RichTextBox1.Zoom <> 100 Then
            lblZoom.Visible = True
            lblZoom.Text = "|  Zoom " & RichTextBox1.Zoom.ToString & "%"
        Else
            lblZoom.Visible = False
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
