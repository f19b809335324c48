' A settings form for the editor's theme, options and recovery-file interval. Each radio button
' previews its color on pnlSampleMain. Any preview or checkbox change enables Apply and Cancel.
' Apply writes the choices to My.Settings, saves them and pushes them to Form1's status strip.
' Cancel and Load rebuild the controls from the saved settings. Because restoring controls raises
' the same change events, both then disable Apply and Cancel again.
Imports System.Text.RegularExpressions

Public Class Theme
    ''' <summary>
    ''' Records which image Timer1 showed last, so each tick swaps to the other.
    ''' </summary>
    Public LightStatus As Boolean = False
    ''' <summary>
    ''' The picked color goes only to the preview and Temp; My.Settings.Custom changes only when
    ''' Apply reads the preview with Custom selected.
    ''' </summary>
    Private Sub btnChooseColor_Click(sender As Object, e As EventArgs) Handles btnChooseColor.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            pnlSampleMain.BackColor = ColorDialog1.Color
            My.Settings.Temp = ColorDialog1.Color
        End If
    End Sub
    ''' <summary>
    ''' Selecting Custom shows the stored Custom color, not the last dialog pick; leaving Custom
    ''' only disables the picker.
    ''' </summary>
    Private Sub rdbCustom_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCustom.CheckedChanged
        If rdbCustom.Checked Then
            btnChooseColor.Enabled = True
            pnlSampleMain.BackColor = My.Settings.Custom
            Label1.Visible = False
        Else
            btnChooseColor.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns the stored milliseconds into seconds for display. Str gives positive numbers a leading
    ''' space, so 30000 becomes " 30"; the Replace and the TextChanged handler both strip it, giving
    ''' "30". It also resets Form1's save timer.
    ''' </summary>
    Private Sub CaculateFrequency()
        txtrecoveryfrequency.Text = Str(My.Settings.RecoveryFrequency / 1000)
        lblrecovery.Text = "The Application Will Save A Recovery File Every " & txtrecoveryfrequency.Text.Replace(" ", "") & " Seconds"
        Form1.tmrAutoSave.Interval = My.Settings.RecoveryFrequency
    End Sub

    ''' <summary>
    ''' Temp is cleared and TempIsDefault reset each time the form opens, before the radio handlers
    ''' below set them again.
    ''' </summary>
    Private Sub Theme_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ColorDialog1.Color = My.Settings.Custom
        My.Settings.Temp = Nothing
        My.Settings.TempIsDefault = False

        ' Setting Checked raises that button's CheckedChanged handler, which also colors the
        ' preview. A theme string matching no case leaves every button unchecked.
        Select Case My.Settings.Theme
            Case "Red"
                rdbRed.Checked = True
                pnlSampleMain.BackColor = My.Settings.Red
            Case "Purple"
                rdbPurple.Checked = True
                pnlSampleMain.BackColor = My.Settings.Purple
            Case "Yellow"
                rdbYellow.Checked = True
                pnlSampleMain.BackColor = My.Settings.Yellow
            Case "Orange"
                rdbOrange.Checked = True
                pnlSampleMain.BackColor = My.Settings.Orange
            Case "Default"
                rdbDefault.Checked = True
            Case "Custom"
                rdbCustom.Checked = True
                pnlSampleMain.BackColor = My.Settings.Custom
            Case "Blue"
                rdbBlue.Checked = True
                pnlSampleMain.BackColor = My.Settings.Blue
        End Select

        ' The preview color change just enabled these; they are disabled until the user changes
        ' something.
        btnApply.Enabled = False
        btnCancel.Enabled = False
        CheckBox1.Checked = My.Settings.IsDark
        cbHideStatusStrip.Checked = My.Settings.IsStatusBarHidden
        cbMaximizeOSU.Checked = My.Settings.MaxOnStart
        ' Disabled a second time because the three checkbox assignments above can raise their
        ' shared handler, which enables both buttons.
        btnApply.Enabled = False
        btnCancel.Enabled = False
        CaculateFrequency()

        Fade.FadeIn(Me, 0.08)
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' Nothing converts to False here, so only the Default branch makes it True.
        Dim defaultMode As Boolean = Nothing

        If rdbBlue.Checked Then
            My.Settings.Theme = "Blue"
        ElseIf rdbCustom.Checked Then
            My.Settings.Theme = "Custom"
            My.Settings.Custom = pnlSampleMain.BackColor
        ElseIf rdbDefault.Checked Then
            My.Settings.Theme = "Default"
            defaultMode = True
            Form1.IsThemeDefault = True
        ElseIf rdbOrange.Checked Then
            My.Settings.Theme = "Orange"
        ElseIf rdbPurple.Checked Then
            My.Settings.Theme = "Purple"
        ElseIf rdbRed.Checked Then
            My.Settings.Theme = "Red"
        ElseIf rdbYellow.Checked Then
            My.Settings.Theme = "Yellow"
        Else
            MessageBox.MessageBoxX.MsgBoxX("None selected.", "Message", MessageBox.MessageBoxX.MessageBoxXButtons.OK, MessageBox.MessageBoxX.MessageBoxXIcon.Information, 0.17, 0.17)
        End If

        If CheckBox1.Checked Then
            My.Settings.IsDark = True
        Else
            My.Settings.IsDark = False
        End If

        If cbMaximizeOSU.Checked Then
            My.Settings.MaxOnStart = True
        Else
            My.Settings.MaxOnStart = False
        End If

        ' Default uses a fixed RGB blue (0, 122, 204) for the status strip; every other case
        ' copies the preview color.
        If defaultMode Then
            Form1.StatusStrip.BackColor = Color.FromArgb(0, 122, 204)
        Else
            Form1.IsThemeDefault = False
            Form1.StatusStrip.BackColor = pnlSampleMain.BackColor
        End If

        If cbHideStatusStrip.Checked Then
            My.Settings.IsStatusBarHidden = True
            Form1.StatusStrip.Visible = False
        Else
            My.Settings.IsStatusBarHidden = False
            Form1.StatusStrip.Visible = True
        End If
        ' Saved only after all settings and Form1's status strip are updated; Form1's two check
        ' methods run afterwards.
        My.Settings.Save()

        Form1.CheckRichTextBoxColoring()
        Form1.CheckRichTextBoxCaret()

        btnCancel.Enabled = False
        btnApply.Enabled = False
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Select Case My.Settings.Theme
            Case "Red"
                rdbRed.Checked = True
                pnlSampleMain.BackColor = My.Settings.Red
            Case "Purple"
                rdbPurple.Checked = True
                pnlSampleMain.BackColor = My.Settings.Purple
            Case "Yellow"
                rdbYellow.Checked = True
                pnlSampleMain.BackColor = My.Settings.Yellow
            Case "Orange"
                rdbOrange.Checked = True
                pnlSampleMain.BackColor = My.Settings.Orange
            ' White and Label1 are set directly, because assigning Checked to a button already
            ' checked raises no event to do it.
            Case "Default"
                rdbDefault.Checked = True
                pnlSampleMain.BackColor = Color.White
                Label1.Visible = True
            Case "Custom"
                rdbCustom.Checked = True
                pnlSampleMain.BackColor = My.Settings.Custom
            Case "Blue"
                rdbBlue.Checked = True
                pnlSampleMain.BackColor = My.Settings.Blue
        End Select
        cbHideStatusStrip.Checked = My.Settings.IsStatusBarHidden
        CheckBox1.Checked = My.Settings.IsDark
        cbMaximizeOSU.Checked = My.Settings.MaxOnStart

        ' Restoring the controls above re-enabled these through their change handlers.
        btnApply.Enabled = False
        btnCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Unlike the color buttons, this sets no Temp value; it marks TempIsDefault and shows white.
    ''' </summary>
    Private Sub rdbDefault_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDefault.CheckedChanged
        If rdbDefault.Checked Then
            My.Settings.TempIsDefault = True
            Label1.Visible = True
            pnlSampleMain.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Fires on every preview change, including those made by Load and Cancel, which is why both
    ''' disable the buttons afterwards.
    ''' </summary>
    Private Sub pnlSampleMain_BackColorChanged(sender As Object, e As EventArgs) Handles pnlSampleMain.BackColorChanged
        btnApply.Enabled = True
        btnCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Each color button follows the same pattern: clear TempIsDefault, store the color in Temp,
    ''' preview it and hide Label1.
    ''' </summary>
    Private Sub rdbOrange_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOrange.CheckedChanged
        If rdbOrange.Checked Then
            My.Settings.TempIsDefault = False
            My.Settings.Temp = My.Settings.Orange
            pnlSampleMain.BackColor = My.Settings.Orange
            Label1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Orange, using the Blue setting.
    ''' </summary>
    Private Sub rdbBlue_CheckedChanged(sender As Object, e As EventArgs) Handles rdbBlue.CheckedChanged
        If rdbBlue.Checked Then
            My.Settings.TempIsDefault = False
            My.Settings.Temp = My.Settings.Blue
            pnlSampleMain.BackColor = My.Settings.Blue
            Label1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Orange, using the Red setting.
    ''' </summary>
    Private Sub rdbRed_CheckedChanged(sender As Object, e As EventArgs) Handles rdbRed.CheckedChanged
        If rdbRed.Checked Then
            My.Settings.TempIsDefault = False
            My.Settings.Temp = My.Settings.Red
            pnlSampleMain.BackColor = My.Settings.Red
            Label1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Orange, using the Purple setting.
    ''' </summary>
    Private Sub rdbPurple_CheckedChanged(sender As Object, e As EventArgs) Handles rdbPurple.CheckedChanged
        If rdbPurple.Checked Then
            My.Settings.TempIsDefault = False
            My.Settings.Temp = My.Settings.Purple
            pnlSampleMain.BackColor = My.Settings.Purple
            Label1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Orange, using the Yellow setting.
    ''' </summary>
    Private Sub rdbYellow_CheckedChanged(sender As Object, e As EventArgs) Handles rdbYellow.CheckedChanged
        If rdbYellow.Checked Then
            My.Settings.TempIsDefault = False
            My.Settings.Temp = My.Settings.Yellow
            pnlSampleMain.BackColor = My.Settings.Yellow
            Label1.Visible = False
        End If
    End Sub

    Private Sub Theme_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Fade.FadeOut(Me, 0.08)
    End Sub

    ''' <summary>
    ''' One handler serves all three checkboxes; any toggle counts as a pending change.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged, cbMaximizeOSU.CheckedChanged, cbHideStatusStrip.CheckedChanged
        btnApply.Enabled = True
        btnCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Alternates Label2 between the on and off images on each tick, giving a blinking light.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Not LightStatus Then
            Label2.Image = My.Resources.light_on
            LightStatus = True
        Else
            Label2.Image = My.Resources.light_off
            LightStatus = False
        End If
    End Sub

    ''' <summary>
    ''' The blinking starts only once the form is first shown, not at Load.
    ''' </summary>
    Private Sub Theme_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Timer1.Start()
    End Sub

    Private Sub txtrecoveryfrequency_KeyDown(sender As Object, e As KeyEventArgs) Handles txtrecoveryfrequency.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only Enter commits. Text that is empty or holds anything but digits and spaces is
            ' ignored, and the setting keeps its value. So is zero, which no timer takes, and a
            ' number of seconds whose milliseconds do not fit an Integer.
            If Regex.IsMatch(txtrecoveryfrequency.Text, "^[0-9 ]+$") AndAlso Val(txtrecoveryfrequency.Text) >= 1 AndAlso Val(txtrecoveryfrequency.Text) <= Integer.MaxValue \ 1000 Then
                ' TextChanged has already removed spaces, so the text is plain digits; 45 becomes
                ' 45000 ms. CaculateFrequency then rewrites the box, the label and Form1's timer
                ' interval.
                My.Settings.RecoveryFrequency = Convert.ToInt32(txtrecoveryfrequency.Text) * 1000
                CaculateFrequency()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assigning Text here raises TextChanged once more, but the second pass finds no spaces and
    ''' changes nothing.
    ''' </summary>
    Private Sub txtrecoveryfrequency_TextChanged(sender As Object, e As EventArgs) Handles txtrecoveryfrequency.TextChanged
        txtrecoveryfrequency.Text = txtrecoveryfrequency.Text.Replace(" ", "")
    End Sub

End Class
