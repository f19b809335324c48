<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Theme
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Theme))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnChooseColor = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.rdbCustom = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlSampleMain = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rdbYellow = New System.Windows.Forms.RadioButton()
        Me.rdbRed = New System.Windows.Forms.RadioButton()
        Me.rdbPurple = New System.Windows.Forms.RadioButton()
        Me.rdbBlue = New System.Windows.Forms.RadioButton()
        Me.rdbOrange = New System.Windows.Forms.RadioButton()
        Me.rdbDefault = New System.Windows.Forms.RadioButton()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblrecovery = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtrecoveryfrequency = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbMaximizeOSU = New System.Windows.Forms.CheckBox()
        Me.cbHideStatusStrip = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlSampleMain.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnChooseColor)
        Me.GroupBox1.Controls.Add(Me.btnApply)
        Me.GroupBox1.Controls.Add(Me.rdbCustom)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.rdbYellow)
        Me.GroupBox1.Controls.Add(Me.rdbRed)
        Me.GroupBox1.Controls.Add(Me.rdbPurple)
        Me.GroupBox1.Controls.Add(Me.rdbBlue)
        Me.GroupBox1.Controls.Add(Me.rdbOrange)
        Me.GroupBox1.Controls.Add(Me.rdbDefault)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(483, 343)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Theme"
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.btnCancel.Location = New System.Drawing.Point(216, 293)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 34)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnChooseColor
        '
        Me.btnChooseColor.Enabled = False
        Me.btnChooseColor.Font = New System.Drawing.Font("Segoe UI Light", 9.5!)
        Me.btnChooseColor.Location = New System.Drawing.Point(36, 200)
        Me.btnChooseColor.Name = "btnChooseColor"
        Me.btnChooseColor.Size = New System.Drawing.Size(64, 24)
        Me.btnChooseColor.TabIndex = 8
        Me.btnChooseColor.Text = "Choose"
        Me.btnChooseColor.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.btnApply.Location = New System.Drawing.Point(6, 293)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 34)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'rdbCustom
        '
        Me.rdbCustom.AutoSize = True
        Me.rdbCustom.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.rdbCustom.Location = New System.Drawing.Point(19, 171)
        Me.rdbCustom.Name = "rdbCustom"
        Me.rdbCustom.Size = New System.Drawing.Size(75, 23)
        Me.rdbCustom.TabIndex = 7
        Me.rdbCustom.TabStop = True
        Me.rdbCustom.Text = "Custom:"
        Me.rdbCustom.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlSampleMain)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.GroupBox2.Location = New System.Drawing.Point(309, 171)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 156)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sample"
        '
        'pnlSampleMain
        '
        Me.pnlSampleMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSampleMain.Controls.Add(Me.Label1)
        Me.pnlSampleMain.Location = New System.Drawing.Point(6, 24)
        Me.pnlSampleMain.Name = "pnlSampleMain"
        Me.pnlSampleMain.Size = New System.Drawing.Size(156, 126)
        Me.pnlSampleMain.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(50, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 19)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Default"
        Me.Label1.Visible = False
        '
        'rdbYellow
        '
        Me.rdbYellow.AutoSize = True
        Me.rdbYellow.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.rdbYellow.Location = New System.Drawing.Point(309, 122)
        Me.rdbYellow.Name = "rdbYellow"
        Me.rdbYellow.Size = New System.Drawing.Size(63, 23)
        Me.rdbYellow.TabIndex = 5
        Me.rdbYellow.TabStop = True
        Me.rdbYellow.Text = "Yellow"
        Me.rdbYellow.UseVisualStyleBackColor = True
        '
        'rdbRed
        '
        Me.rdbRed.AutoSize = True
        Me.rdbRed.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.rdbRed.Location = New System.Drawing.Point(19, 122)
        Me.rdbRed.Name = "rdbRed"
        Me.rdbRed.Size = New System.Drawing.Size(50, 23)
        Me.rdbRed.TabIndex = 4
        Me.rdbRed.TabStop = True
        Me.rdbRed.Text = "Red"
        Me.rdbRed.UseVisualStyleBackColor = True
        '
        'rdbPurple
        '
        Me.rdbPurple.AutoSize = True
        Me.rdbPurple.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.rdbPurple.Location = New System.Drawing.Point(309, 74)
        Me.rdbPurple.Name = "rdbPurple"
        Me.rdbPurple.Size = New System.Drawing.Size(65, 23)
        Me.rdbPurple.TabIndex = 3
        Me.rdbPurple.TabStop = True
        Me.rdbPurple.Text = "Purple"
        Me.rdbPurple.UseVisualStyleBackColor = True
        '
        'rdbBlue
        '
        Me.rdbBlue.AutoSize = True
        Me.rdbBlue.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.rdbBlue.Location = New System.Drawing.Point(19, 74)
        Me.rdbBlue.Name = "rdbBlue"
        Me.rdbBlue.Size = New System.Drawing.Size(52, 23)
        Me.rdbBlue.TabIndex = 2
        Me.rdbBlue.TabStop = True
        Me.rdbBlue.Text = "Blue"
        Me.rdbBlue.UseVisualStyleBackColor = True
        '
        'rdbOrange
        '
        Me.rdbOrange.AutoSize = True
        Me.rdbOrange.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.rdbOrange.Location = New System.Drawing.Point(309, 28)
        Me.rdbOrange.Name = "rdbOrange"
        Me.rdbOrange.Size = New System.Drawing.Size(72, 23)
        Me.rdbOrange.TabIndex = 1
        Me.rdbOrange.TabStop = True
        Me.rdbOrange.Text = "Orange"
        Me.rdbOrange.UseVisualStyleBackColor = True
        '
        'rdbDefault
        '
        Me.rdbDefault.AutoSize = True
        Me.rdbDefault.Font = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.rdbDefault.Location = New System.Drawing.Point(19, 28)
        Me.rdbDefault.Name = "rdbDefault"
        Me.rdbDefault.Size = New System.Drawing.Size(232, 23)
        Me.rdbDefault.TabIndex = 0
        Me.rdbDefault.TabStop = True
        Me.rdbDefault.Text = "Default (color changes with actions)"
        Me.rdbDefault.UseVisualStyleBackColor = True
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.ColorDialog1.FullOpen = True
        Me.ColorDialog1.Tag = "Green"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblrecovery)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtrecoveryfrequency)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cbMaximizeOSU)
        Me.GroupBox3.Controls.Add(Me.cbHideStatusStrip)
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI Semilight", 9.0!)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 390)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(483, 154)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Extras"
        '
        'lblrecovery
        '
        Me.lblrecovery.AutoSize = True
        Me.lblrecovery.Location = New System.Drawing.Point(19, 126)
        Me.lblrecovery.Name = "lblrecovery"
        Me.lblrecovery.Size = New System.Drawing.Size(319, 15)
        Me.lblrecovery.TabIndex = 21
        Me.lblrecovery.Text = "The Application Will Save A Recovery File Every /s Second(s)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(199, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Seconds"
        '
        'txtrecoveryfrequency
        '
        Me.txtrecoveryfrequency.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtrecoveryfrequency.Location = New System.Drawing.Point(126, 105)
        Me.txtrecoveryfrequency.Name = "txtrecoveryfrequency"
        Me.txtrecoveryfrequency.Size = New System.Drawing.Size(70, 16)
        Me.txtrecoveryfrequency.TabIndex = 19
        Me.txtrecoveryfrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 15)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Autosave Frequency:"
        '
        'cbMaximizeOSU
        '
        Me.cbMaximizeOSU.AutoSize = True
        Me.cbMaximizeOSU.Location = New System.Drawing.Point(12, 47)
        Me.cbMaximizeOSU.Name = "cbMaximizeOSU"
        Me.cbMaximizeOSU.Size = New System.Drawing.Size(401, 19)
        Me.cbMaximizeOSU.TabIndex = 17
        Me.cbMaximizeOSU.Text = "Maximize On Start Up (The program starts in a maximized window state.)"
        Me.cbMaximizeOSU.UseVisualStyleBackColor = True
        '
        'cbHideStatusStrip
        '
        Me.cbHideStatusStrip.AutoSize = True
        Me.cbHideStatusStrip.Location = New System.Drawing.Point(12, 72)
        Me.cbHideStatusStrip.Name = "cbHideStatusStrip"
        Me.cbHideStatusStrip.Size = New System.Drawing.Size(470, 19)
        Me.cbHideStatusStrip.TabIndex = 16
        Me.cbHideStatusStrip.Text = "Hide Status Strip (Hides the status bar present at the bottom of the program wind" &
    "ow.)"
        Me.cbHideStatusStrip.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(12, 22)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(400, 19)
        Me.CheckBox1.TabIndex = 13
        Me.CheckBox1.Text = "Dark Theme (Text editor's background becomes black. Better for nights.)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Light", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Image = My.Resources.Resources.light_off
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(158, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(191, 28)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Tip: Don't use White color"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'Theme
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(507, 556)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Theme"
        Me.Text = "Theme & Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlSampleMain.ResumeLayout(False)
        Me.pnlSampleMain.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rdbRed As RadioButton
    Friend WithEvents rdbPurple As RadioButton
    Friend WithEvents rdbBlue As RadioButton
    Friend WithEvents rdbOrange As RadioButton
    Friend WithEvents rdbDefault As RadioButton
    Friend WithEvents rdbYellow As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents pnlSampleMain As Panel
    Friend WithEvents rdbCustom As RadioButton
    Friend WithEvents btnChooseColor As Button
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnApply As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents cbHideStatusStrip As CheckBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents cbMaximizeOSU As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtrecoveryfrequency As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblrecovery As Label
End Class
