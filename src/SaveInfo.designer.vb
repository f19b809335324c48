<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaveInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SaveInfo))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFileLoc = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNSize = New System.Windows.Forms.Label()
        Me.lblISize = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Location:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Type:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Current Size:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 212)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Attributes:"
        '
        'txtFileLoc
        '
        Me.txtFileLoc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFileLoc.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!)
        Me.txtFileLoc.Location = New System.Drawing.Point(76, 22)
        Me.txtFileLoc.Name = "txtFileLoc"
        Me.txtFileLoc.Size = New System.Drawing.Size(198, 18)
        Me.txtFileLoc.TabIndex = 4
        Me.txtFileLoc.Text = "C:\"
        '
        'lblType
        '
        Me.lblType.AutoEllipsis = True
        Me.lblType.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!)
        Me.lblType.Location = New System.Drawing.Point(55, 61)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(219, 17)
        Me.lblType.TabIndex = 5
        Me.lblType.Text = ".txt"
        '
        'lblSize
        '
        Me.lblSize.AutoEllipsis = True
        Me.lblSize.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!)
        Me.lblSize.Location = New System.Drawing.Point(97, 102)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(177, 17)
        Me.lblSize.TabIndex = 6
        Me.lblSize.Text = "x bytes"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!)
        Me.RichTextBox1.Location = New System.Drawing.Point(83, 212)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(192, 88)
        Me.RichTextBox1.TabIndex = 7
        Me.RichTextBox1.Text = "Hidden" & Global.Microsoft.VisualBasic.ChrW(10) & "Read Only"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(108, 306)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 30)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "New Size:"
        '
        'lblNSize
        '
        Me.lblNSize.AutoEllipsis = True
        Me.lblNSize.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!)
        Me.lblNSize.Location = New System.Drawing.Point(81, 140)
        Me.lblNSize.Name = "lblNSize"
        Me.lblNSize.Size = New System.Drawing.Size(193, 17)
        Me.lblNSize.TabIndex = 10
        Me.lblNSize.Text = "x bytes"
        '
        'lblISize
        '
        Me.lblISize.Font = New System.Drawing.Font("Segoe UI Semilight", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lblISize.Location = New System.Drawing.Point(76, 167)
        Me.lblISize.Name = "lblISize"
        Me.lblISize.Size = New System.Drawing.Size(199, 42)
        Me.lblISize.TabIndex = 11
        Me.lblISize.Text = "File size increased by x bytes"
        '
        'SaveInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(287, 341)
        Me.Controls.Add(Me.lblISize)
        Me.Controls.Add(Me.lblNSize)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtFileLoc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SaveInfo"
        Me.Text = "File Save Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtFileLoc As TextBox
    Friend WithEvents lblType As Label
    Friend WithEvents lblSize As Label
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents lblNSize As Label
    Friend WithEvents lblISize As Label
End Class
