<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmlf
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
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Option37 As System.Windows.Forms.RadioButton
	Public WithEvents Option36 As System.Windows.Forms.RadioButton
	Public WithEvents Option34 As System.Windows.Forms.RadioButton
	Public WithEvents Option35 As System.Windows.Forms.RadioButton
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame6 As System.Windows.Forms.GroupBox
	Public WithEvents Check31 As System.Windows.Forms.CheckBox
	Public WithEvents Check33 As System.Windows.Forms.CheckBox
	Public WithEvents Check32 As System.Windows.Forms.CheckBox
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Option3 As System.Windows.Forms.RadioButton
	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Check34 As System.Windows.Forms.CheckBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.Text4 = New System.Windows.Forms.TextBox
		Me.Option37 = New System.Windows.Forms.RadioButton
		Me.Option36 = New System.Windows.Forms.RadioButton
		Me.Option34 = New System.Windows.Forms.RadioButton
		Me.Option35 = New System.Windows.Forms.RadioButton
		Me.Label1 = New System.Windows.Forms.Label
		Me.Frame5 = New System.Windows.Forms.GroupBox
		Me.Check31 = New System.Windows.Forms.CheckBox
		Me.Check33 = New System.Windows.Forms.CheckBox
		Me.Check32 = New System.Windows.Forms.CheckBox
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Option3 = New System.Windows.Forms.RadioButton
		Me.Option2 = New System.Windows.Forms.RadioButton
		Me.Option1 = New System.Windows.Forms.RadioButton
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Check34 = New System.Windows.Forms.CheckBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Frame6.SuspendLayout()
		Me.Frame5.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(304, 56)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(89, 33)
		Me.Command2.TabIndex = 29
		Me.Command2.Text = "Cancel"
		Me.Command2.UseVisualStyleBackColor = False
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(304, 16)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(89, 33)
		Me.Command1.TabIndex = 28
		Me.Command1.Text = "Ok"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'Frame6
		'
		Me.Frame6.BackColor = System.Drawing.SystemColors.Control
		Me.Frame6.Controls.Add(Me.Text4)
		Me.Frame6.Controls.Add(Me.Option37)
		Me.Frame6.Controls.Add(Me.Option36)
		Me.Frame6.Controls.Add(Me.Option34)
		Me.Frame6.Controls.Add(Me.Option35)
		Me.Frame6.Controls.Add(Me.Label1)
		Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame6.Location = New System.Drawing.Point(16, 196)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame6.Size = New System.Drawing.Size(377, 104)
		Me.Frame6.TabIndex = 21
		Me.Frame6.TabStop = False
		'
		'Text4
		'
		Me.Text4.AcceptsReturn = True
		Me.Text4.BackColor = System.Drawing.SystemColors.Window
		Me.Text4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text4.Location = New System.Drawing.Point(315, 55)
		Me.Text4.MaxLength = 0
		Me.Text4.Name = "Text4"
		Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text4.Size = New System.Drawing.Size(41, 20)
		Me.Text4.TabIndex = 26
		Me.Text4.Text = "Text4"
		Me.Text4.Visible = False
		'
		'Option37
		'
		Me.Option37.BackColor = System.Drawing.SystemColors.Control
		Me.Option37.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option37.Location = New System.Drawing.Point(11, 33)
		Me.Option37.Name = "Option37"
		Me.Option37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option37.Size = New System.Drawing.Size(305, 25)
		Me.Option37.TabIndex = 25
		Me.Option37.TabStop = True
		Me.Option37.Text = "Take ASD=1 for all demagnetization steps"
		Me.Option37.UseVisualStyleBackColor = False
		'
		'Option36
		'
		Me.Option36.BackColor = System.Drawing.SystemColors.Control
		Me.Option36.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option36.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option36.Location = New System.Drawing.Point(11, 55)
		Me.Option36.Name = "Option36"
		Me.Option36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option36.Size = New System.Drawing.Size(345, 25)
		Me.Option36.TabIndex = 24
		Me.Option36.TabStop = True
		Me.Option36.Text = "Variance of each replicate going into a data point (S2*NT)"
		Me.Option36.UseVisualStyleBackColor = False
		Me.Option36.Visible = False
		'
		'Option34
		'
		Me.Option34.BackColor = System.Drawing.SystemColors.Control
		Me.Option34.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option34.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option34.Location = New System.Drawing.Point(11, 16)
		Me.Option34.Name = "Option34"
		Me.Option34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option34.Size = New System.Drawing.Size(241, 17)
		Me.Option34.TabIndex = 23
		Me.Option34.TabStop = True
		Me.Option34.Text = "Use ASD parameter itself"
		Me.Option34.UseVisualStyleBackColor = False
		'
		'Option35
		'
		Me.Option35.BackColor = System.Drawing.SystemColors.Control
		Me.Option35.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option35.Location = New System.Drawing.Point(11, 77)
		Me.Option35.Name = "Option35"
		Me.Option35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option35.Size = New System.Drawing.Size(289, 25)
		Me.Option35.TabIndex = 22
		Me.Option35.TabStop = True
		Me.Option35.Text = "Variance of each data point (S2)"
		Me.Option35.UseVisualStyleBackColor = False
		Me.Option35.Visible = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.Blue
		Me.Label1.Location = New System.Drawing.Point(323, 39)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(25, 17)
		Me.Label1.TabIndex = 27
		Me.Label1.Text = "NT"
		Me.Label1.Visible = False
		'
		'Frame5
		'
		Me.Frame5.BackColor = System.Drawing.SystemColors.Control
		Me.Frame5.Controls.Add(Me.Check31)
		Me.Frame5.Controls.Add(Me.Check33)
		Me.Frame5.Controls.Add(Me.Check32)
		Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame5.Location = New System.Drawing.Point(160, 95)
		Me.Frame5.Name = "Frame5"
		Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame5.Size = New System.Drawing.Size(233, 98)
		Me.Frame5.TabIndex = 17
		Me.Frame5.TabStop = False
		'
		'Check31
		'
		Me.Check31.BackColor = System.Drawing.SystemColors.Control
		Me.Check31.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check31.Location = New System.Drawing.Point(8, 18)
		Me.Check31.Name = "Check31"
		Me.Check31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check31.Size = New System.Drawing.Size(222, 17)
		Me.Check31.TabIndex = 20
		Me.Check31.Text = "End segments required to be strongest"
		Me.Check31.UseVisualStyleBackColor = False
		'
		'Check33
		'
		Me.Check33.BackColor = System.Drawing.SystemColors.Control
		Me.Check33.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check33.Location = New System.Drawing.Point(8, 70)
		Me.Check33.Name = "Check33"
		Me.Check33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check33.Size = New System.Drawing.Size(185, 25)
		Me.Check33.TabIndex = 19
		Me.Check33.Text = "Force LINE through ORIGIN"
		Me.Check33.UseVisualStyleBackColor = False
		'
		'Check32
		'
		Me.Check32.BackColor = System.Drawing.SystemColors.Control
		Me.Check32.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check32.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check32.Location = New System.Drawing.Point(8, 40)
		Me.Check32.Name = "Check32"
		Me.Check32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check32.Size = New System.Drawing.Size(209, 25)
		Me.Check32.TabIndex = 18
		Me.Check32.Text = "Include ORIGIN as data point"
		Me.Check32.UseVisualStyleBackColor = False
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.Text1)
		Me.Frame4.Controls.Add(Me.Text5)
		Me.Frame4.Controls.Add(Me.Label2)
		Me.Frame4.Controls.Add(Me.Label5)
		Me.Frame4.Controls.Add(Me.Label6)
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(16, 394)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(377, 75)
		Me.Frame4.TabIndex = 11
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "Tests for curvature"
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(56, 24)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(41, 20)
		Me.Text1.TabIndex = 13
		Me.Text1.Text = "Text1"
		'
		'Text5
		'
		Me.Text5.AcceptsReturn = True
		Me.Text5.BackColor = System.Drawing.SystemColors.Window
		Me.Text5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text5.Location = New System.Drawing.Point(56, 48)
		Me.Text5.MaxLength = 0
		Me.Text5.Name = "Text5"
		Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text5.Size = New System.Drawing.Size(41, 20)
		Me.Text5.TabIndex = 12
		Me.Text5.Text = "Text5"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.Color.Blue
		Me.Label2.Location = New System.Drawing.Point(8, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(49, 17)
		Me.Label2.TabIndex = 16
		Me.Label2.Text = "Lines"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.Color.Blue
		Me.Label5.Location = New System.Drawing.Point(8, 48)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(49, 17)
		Me.Label5.TabIndex = 15
		Me.Label5.Text = "Planes"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(104, 24)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(249, 41)
		Me.Label6.TabIndex = 14
		Me.Label6.Text = "High value (>2) will supress curvature test"
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.Text3)
		Me.Frame3.Controls.Add(Me.Label4)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(16, 347)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(377, 41)
		Me.Frame3.TabIndex = 8
		Me.Frame3.TabStop = False
		'
		'Text3
		'
		Me.Text3.AcceptsReturn = True
		Me.Text3.BackColor = System.Drawing.SystemColors.Window
		Me.Text3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text3.Location = New System.Drawing.Point(80, 16)
		Me.Text3.MaxLength = 0
		Me.Text3.Name = "Text3"
		Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text3.Size = New System.Drawing.Size(49, 20)
		Me.Text3.TabIndex = 9
		Me.Text3.Text = "Text3"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.Color.Blue
		Me.Label4.Location = New System.Drawing.Point(8, 16)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(89, 17)
		Me.Label4.TabIndex = 10
		Me.Label4.Text = "Backtracking"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Option3)
		Me.Frame2.Controls.Add(Me.Option2)
		Me.Frame2.Controls.Add(Me.Option1)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(16, 96)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(138, 97)
		Me.Frame2.TabIndex = 4
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Weights"
		'
		'Option3
		'
		Me.Option3.BackColor = System.Drawing.SystemColors.Control
		Me.Option3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option3.Location = New System.Drawing.Point(8, 48)
		Me.Option3.Name = "Option3"
		Me.Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option3.Size = New System.Drawing.Size(121, 17)
		Me.Option3.TabIndex = 7
		Me.Option3.TabStop = True
		Me.Option3.Text = "Measured (ASD)"
		Me.Option3.UseVisualStyleBackColor = False
		'
		'Option2
		'
		Me.Option2.BackColor = System.Drawing.SystemColors.Control
		Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option2.Location = New System.Drawing.Point(8, 17)
		Me.Option2.Name = "Option2"
		Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option2.Size = New System.Drawing.Size(113, 25)
		Me.Option2.TabIndex = 6
		Me.Option2.TabStop = True
		Me.Option2.Text = "Fitted (SIGMA2)"
		Me.Option2.UseVisualStyleBackColor = False
		'
		'Option1
		'
		Me.Option1.BackColor = System.Drawing.SystemColors.Control
		Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.Location = New System.Drawing.Point(8, 72)
		Me.Option1.Name = "Option1"
		Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option1.Size = New System.Drawing.Size(89, 17)
		Me.Option1.TabIndex = 5
		Me.Option1.TabStop = True
		Me.Option1.Text = "Equal"
		Me.Option1.UseVisualStyleBackColor = False
		Me.Option1.Visible = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Check34)
		Me.Frame1.Controls.Add(Me.Text2)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(16, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(281, 69)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Output Control"
		'
		'Check34
		'
		Me.Check34.BackColor = System.Drawing.SystemColors.Control
		Me.Check34.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check34.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check34.Location = New System.Drawing.Point(11, 44)
		Me.Check34.Name = "Check34"
		Me.Check34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check34.Size = New System.Drawing.Size(161, 17)
		Me.Check34.TabIndex = 3
		Me.Check34.Text = "Supress 2-point lines"
		Me.Check34.UseVisualStyleBackColor = False
		Me.Check34.Visible = False
		'
		'Text2
		'
		Me.Text2.AcceptsReturn = True
		Me.Text2.BackColor = System.Drawing.SystemColors.Window
		Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text2.Location = New System.Drawing.Point(200, 24)
		Me.Text2.MaxLength = 0
		Me.Text2.Name = "Text2"
		Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text2.Size = New System.Drawing.Size(57, 20)
		Me.Text2.TabIndex = 1
		Me.Text2.Text = "Text2"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.Color.Blue
		Me.Label3.Location = New System.Drawing.Point(8, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(217, 17)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "Suppress Lines with alfa95 greater than"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.Color.Red
		Me.Label7.Location = New System.Drawing.Point(13, 331)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(105, 16)
		Me.Label7.TabIndex = 30
		Me.Label7.Text = "Special Settings"
		'
		'Frmlf
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(402, 472)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Command2)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.Frame4)
		Me.Controls.Add(Me.Frame6)
		Me.Controls.Add(Me.Frame5)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Location = New System.Drawing.Point(153, 147)
		Me.Name = "Frmlf"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Change LINEFIND Parameters"
		Me.Frame6.ResumeLayout(False)
		Me.Frame6.PerformLayout()
		Me.Frame5.ResumeLayout(False)
		Me.Frame4.ResumeLayout(False)
		Me.Frame4.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Label7 As System.Windows.Forms.Label
#End Region 
End Class
