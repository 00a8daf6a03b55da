<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Option38 As System.Windows.Forms.RadioButton
	Public WithEvents Option37 As System.Windows.Forms.RadioButton
	Public WithEvents Option36 As System.Windows.Forms.RadioButton
	Public WithEvents Option35 As System.Windows.Forms.RadioButton
	Public WithEvents Option34 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Option6 As System.Windows.Forms.RadioButton
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option3 As System.Windows.Forms.RadioButton
	Public WithEvents Option4 As System.Windows.Forms.RadioButton
	Public WithEvents Option5 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Command1 As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Command3 = New System.Windows.Forms.Button
		Me.Option38 = New System.Windows.Forms.RadioButton
		Me.Option37 = New System.Windows.Forms.RadioButton
		Me.Option36 = New System.Windows.Forms.RadioButton
		Me.Option35 = New System.Windows.Forms.RadioButton
		Me.Option34 = New System.Windows.Forms.RadioButton
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.RadioButton2 = New System.Windows.Forms.RadioButton
		Me.RadioButton1 = New System.Windows.Forms.RadioButton
		Me.Option6 = New System.Windows.Forms.RadioButton
		Me.Command2 = New System.Windows.Forms.Button
		Me.Option1 = New System.Windows.Forms.RadioButton
		Me.Option2 = New System.Windows.Forms.RadioButton
		Me.Option3 = New System.Windows.Forms.RadioButton
		Me.Option4 = New System.Windows.Forms.RadioButton
		Me.Option5 = New System.Windows.Forms.RadioButton
		Me.Command1 = New System.Windows.Forms.Button
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Command3)
		Me.Frame2.Controls.Add(Option38)
		Me.Frame2.Controls.Add(Option37)
		Me.Frame2.Controls.Add(Option36)
		Me.Frame2.Controls.Add(Option35)
		Me.Frame2.Controls.Add(Option34)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 281)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(329, 161)
		Me.Frame2.TabIndex = 8
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Orientation Conventions (Core to Geo)"
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(192, 110)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(105, 27)
		Me.Command3.TabIndex = 14
		Me.Command3.Text = "Define Format"
		Me.Command3.UseVisualStyleBackColor = False
		Me.Option38.BackColor = System.Drawing.SystemColors.Control
		Me.Option38.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option38.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option38.Location = New System.Drawing.Point(8, 120)
		Me.Option38.Name = "Option38"
		Me.Option38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option38.Size = New System.Drawing.Size(49, 17)
		Me.Option38.TabIndex = 13
		Me.Option38.TabStop = True
		Me.Option38.Text = "Free"
		Me.Option38.UseVisualStyleBackColor = False
		Me.Option37.BackColor = System.Drawing.SystemColors.Control
		Me.Option37.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option37.Location = New System.Drawing.Point(8, 96)
		Me.Option37.Name = "Option37"
		Me.Option37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option37.Size = New System.Drawing.Size(137, 17)
		Me.Option37.TabIndex = 12
		Me.Option37.TabStop = True
		Me.Option37.Text = "Oxford"
		Me.Option37.UseVisualStyleBackColor = False
		Me.Option36.BackColor = System.Drawing.SystemColors.Control
		Me.Option36.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option36.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option36.Location = New System.Drawing.Point(8, 72)
		Me.Option36.Name = "Option36"
		Me.Option36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option36.Size = New System.Drawing.Size(233, 17)
		Me.Option36.TabIndex = 11
		Me.Option36.TabStop = True
		Me.Option36.Text = "Michigan, 2G SQUID (LUND)"
		Me.Option36.UseVisualStyleBackColor = False
		Me.Option35.BackColor = System.Drawing.SystemColors.Control
		Me.Option35.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option35.Location = New System.Drawing.Point(8, 48)
		Me.Option35.Name = "Option35"
		Me.Option35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option35.Size = New System.Drawing.Size(233, 25)
		Me.Option35.TabIndex = 10
		Me.Option35.TabStop = True
		Me.Option35.Text = "CEED-NGU Handsample, Bergen Core"
		Me.Option35.UseVisualStyleBackColor = False
		Me.Option34.BackColor = System.Drawing.SystemColors.Control
		Me.Option34.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option34.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option34.Location = New System.Drawing.Point(8, 32)
		Me.Option34.Name = "Option34"
		Me.Option34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option34.Size = New System.Drawing.Size(137, 17)
		Me.Option34.TabIndex = 9
		Me.Option34.TabStop = True
		Me.Option34.Text = "CEED, NGU Core"
		Me.Option34.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(RadioButton2)
		Me.Frame1.Controls.Add(RadioButton1)
		Me.Frame1.Controls.Add(Option6)
		Me.Frame1.Controls.Add(Command2)
		Me.Frame1.Controls.Add(Option1)
		Me.Frame1.Controls.Add(Option2)
		Me.Frame1.Controls.Add(Option3)
		Me.Frame1.Controls.Add(Option4)
		Me.Frame1.Controls.Add(Option5)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 12)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(329, 263)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Sample File Data Format"
		Me.RadioButton2.AutoSize = True
		Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RadioButton2.ForeColor = System.Drawing.Color.Red
		Me.RadioButton2.Location = New System.Drawing.Point(8, 56)
		Me.RadioButton2.Name = "RadioButton2"
		Me.RadioButton2.Size = New System.Drawing.Size(163, 17)
		Me.RadioButton2.TabIndex = 17
		Me.RadioButton2.TabStop = True
		Me.RadioButton2.Text = "CEED (2G *.ASC  ASCII)"
		Me.RadioButton2.UseVisualStyleBackColor = True
		Me.RadioButton1.AutoSize = True
		Me.RadioButton1.Location = New System.Drawing.Point(8, 192)
		Me.RadioButton1.Name = "RadioButton1"
		Me.RadioButton1.Size = New System.Drawing.Size(146, 17)
		Me.RadioButton1.TabIndex = 16
		Me.RadioButton1.TabStop = True
		Me.RadioButton1.Text = "Caltech (no file extension)"
		Me.RadioButton1.UseVisualStyleBackColor = True
		Me.Option6.BackColor = System.Drawing.SystemColors.Control
		Me.Option6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Option6.ForeColor = System.Drawing.Color.Red
		Me.Option6.Location = New System.Drawing.Point(8, 25)
		Me.Option6.Name = "Option6"
		Me.Option6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option6.Size = New System.Drawing.Size(297, 25)
		Me.Option6.TabIndex = 15
		Me.Option6.TabStop = True
		Me.Option6.Text = "CEED (JR6A *.RS3  ASCII)"
		Me.Option6.UseVisualStyleBackColor = False
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(192, 229)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(113, 24)
		Me.Command2.TabIndex = 7
		Me.Command2.Text = "Define Format"
		Me.Command2.UseVisualStyleBackColor = False
		Me.Option1.BackColor = System.Drawing.SystemColors.Control
		Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.Location = New System.Drawing.Point(8, 95)
		Me.Option1.Name = "Option1"
		Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option1.Size = New System.Drawing.Size(305, 17)
		Me.Option1.TabIndex = 6
		Me.Option1.TabStop = True
		Me.Option1.Text = "NGU, Oxford and Michigan (*.DAT ASCII)"
		Me.Option1.UseVisualStyleBackColor = False
		Me.Option2.BackColor = System.Drawing.SystemColors.Control
		Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option2.Location = New System.Drawing.Point(8, 119)
		Me.Option2.Name = "Option2"
		Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option2.Size = New System.Drawing.Size(257, 17)
		Me.Option2.TabIndex = 5
		Me.Option2.TabStop = True
		Me.Option2.Text = "Bergen (*.D ASCII)"
		Me.Option2.UseVisualStyleBackColor = False
		Me.Option3.BackColor = System.Drawing.SystemColors.Control
		Me.Option3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option3.Location = New System.Drawing.Point(8, 143)
		Me.Option3.Name = "Option3"
		Me.Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option3.Size = New System.Drawing.Size(193, 17)
		Me.Option3.TabIndex = 4
		Me.Option3.TabStop = True
		Me.Option3.Text = "2G LUND (*.DAT BINARY)"
		Me.Option3.UseVisualStyleBackColor = False
		Me.Option4.BackColor = System.Drawing.SystemColors.Control
		Me.Option4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option4.Location = New System.Drawing.Point(8, 229)
		Me.Option4.Name = "Option4"
		Me.Option4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option4.Size = New System.Drawing.Size(129, 17)
		Me.Option4.TabIndex = 3
		Me.Option4.TabStop = True
		Me.Option4.Text = "Free ASCII Format"
		Me.Option4.UseVisualStyleBackColor = False
		Me.Option5.BackColor = System.Drawing.SystemColors.Control
		Me.Option5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option5.Location = New System.Drawing.Point(8, 167)
		Me.Option5.Name = "Option5"
		Me.Option5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option5.Size = New System.Drawing.Size(185, 17)
		Me.Option5.TabIndex = 2
		Me.Option5.TabStop = True
		Me.Option5.Text = "Aarhus Spinner (*.TXT ASCII)"
		Me.Option5.UseVisualStyleBackColor = False
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(272, 449)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(65, 33)
		Me.Command1.TabIndex = 0
		Me.Command1.Text = "Exit"
		Me.Command1.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(348, 511)
		Me.Controls.Add(Frame2)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(Command1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Location = New System.Drawing.Point(105, 248)
		Me.Name = "FrmForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Data Formats and Orientation Conventions"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
#End Region 
End Class
