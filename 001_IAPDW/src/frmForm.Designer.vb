<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmForm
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
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmForm))
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Frame2 = New System.Windows.Forms.GroupBox
    Me.Command3 = New System.Windows.Forms.Button
    Me.Option38 = New System.Windows.Forms.RadioButton
    Me.Option37 = New System.Windows.Forms.RadioButton
    Me.Option36 = New System.Windows.Forms.RadioButton
    Me.Option35 = New System.Windows.Forms.RadioButton
    Me.Option34 = New System.Windows.Forms.RadioButton
    Me.Frame1 = New System.Windows.Forms.GroupBox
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
    '
    'ToolTip1
    '
    Me.ToolTip1.Active = True
    '
    'Frame2
    '
    Me.Frame2.Controls.Add(Me.Command3)
    Me.Frame2.Controls.Add(Me.Option38)
    Me.Frame2.Controls.Add(Me.Option37)
    Me.Frame2.Controls.Add(Me.Option36)
    Me.Frame2.Controls.Add(Me.Option35)
    Me.Frame2.Controls.Add(Me.Option34)
    Me.Frame2.Text = "Orientation Conventions (Core to Geo)"
    Me.Frame2.Size = New System.Drawing.Size(329, 161)
    Me.Frame2.Location = New System.Drawing.Point(8, 216)
    Me.Frame2.TabIndex = 8
    Me.Frame2.BackColor = System.Drawing.SystemColors.Control
    Me.Frame2.Enabled = True
    Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame2.Visible = True
    Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
    Me.Frame2.Name = "Frame2"
    '
    'Command3
    '
    Me.Command3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.Command3.Text = "Define Format"
    Me.Command3.Size = New System.Drawing.Size(105, 17)
    Me.Command3.Location = New System.Drawing.Point(192, 120)
    Me.Command3.TabIndex = 14
    Me.Command3.BackColor = System.Drawing.SystemColors.Control
    Me.Command3.CausesValidation = True
    Me.Command3.Enabled = True
    Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command3.TabStop = True
    Me.Command3.Name = "Command3"
    '
    'Option38
    '
    Me.Option38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option38.Text = "Free"
    Me.Option38.Size = New System.Drawing.Size(49, 17)
    Me.Option38.Location = New System.Drawing.Point(8, 120)
    Me.Option38.TabIndex = 13
    Me.Option38.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option38.BackColor = System.Drawing.SystemColors.Control
    Me.Option38.CausesValidation = True
    Me.Option38.Enabled = True
    Me.Option38.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option38.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option38.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option38.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option38.TabStop = True
    Me.Option38.Checked = False
    Me.Option38.Visible = True
    Me.Option38.Name = "Option38"
    '
    'Option37
    '
    Me.Option37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option37.Text = "Oxford"
    Me.Option37.Size = New System.Drawing.Size(137, 17)
    Me.Option37.Location = New System.Drawing.Point(8, 96)
    Me.Option37.TabIndex = 12
    Me.Option37.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option37.BackColor = System.Drawing.SystemColors.Control
    Me.Option37.CausesValidation = True
    Me.Option37.Enabled = True
    Me.Option37.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option37.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option37.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option37.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option37.TabStop = True
    Me.Option37.Checked = False
    Me.Option37.Visible = True
    Me.Option37.Name = "Option37"
    '
    'Option36
    '
    Me.Option36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option36.Text = "Michigan, 2G SQUID (LUND)"
    Me.Option36.Size = New System.Drawing.Size(233, 17)
    Me.Option36.Location = New System.Drawing.Point(8, 72)
    Me.Option36.TabIndex = 11
    Me.Option36.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option36.BackColor = System.Drawing.SystemColors.Control
    Me.Option36.CausesValidation = True
    Me.Option36.Enabled = True
    Me.Option36.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option36.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option36.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option36.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option36.TabStop = True
    Me.Option36.Checked = False
    Me.Option36.Visible = True
    Me.Option36.Name = "Option36"
    '
    'Option35
    '
    Me.Option35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option35.Text = "LANNOBEX-ELSAZO Handsample, Bergen Core"
    Me.Option35.Size = New System.Drawing.Size(233, 25)
    Me.Option35.Location = New System.Drawing.Point(8, 48)
    Me.Option35.TabIndex = 10
    Me.Option35.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option35.BackColor = System.Drawing.SystemColors.Control
    Me.Option35.CausesValidation = True
    Me.Option35.Enabled = True
    Me.Option35.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option35.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option35.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option35.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option35.TabStop = True
    Me.Option35.Checked = False
    Me.Option35.Visible = True
    Me.Option35.Name = "Option35"
    '
    'Option34
    '
    Me.Option34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option34.Text = "LANNOBEX, ELSAZO Core"
    Me.Option34.Size = New System.Drawing.Size(137, 17)
    Me.Option34.Location = New System.Drawing.Point(8, 32)
    Me.Option34.TabIndex = 9
    Me.Option34.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option34.BackColor = System.Drawing.SystemColors.Control
    Me.Option34.CausesValidation = True
    Me.Option34.Enabled = True
    Me.Option34.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option34.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option34.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option34.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option34.TabStop = True
    Me.Option34.Checked = False
    Me.Option34.Visible = True
    Me.Option34.Name = "Option34"
    '
    'Frame1
    '
    Me.Frame1.Controls.Add(Me.Option6)
    Me.Frame1.Controls.Add(Me.Command2)
    Me.Frame1.Controls.Add(Me.Option1)
    Me.Frame1.Controls.Add(Me.Option2)
    Me.Frame1.Controls.Add(Me.Option3)
    Me.Frame1.Controls.Add(Me.Option4)
    Me.Frame1.Controls.Add(Me.Option5)
    Me.Frame1.Text = "Sample File Data Format"
    Me.Frame1.Size = New System.Drawing.Size(329, 193)
    Me.Frame1.Location = New System.Drawing.Point(8, 8)
    Me.Frame1.TabIndex = 1
    Me.Frame1.BackColor = System.Drawing.SystemColors.Control
    Me.Frame1.Enabled = True
    Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame1.Visible = True
    Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
    Me.Frame1.Name = "Frame1"
    '
    'Option6
    '
    Me.Option6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option6.Text = "LANNOBEX (JR6A *.RS3  ASCII)"
    Me.Option6.Size = New System.Drawing.Size(297, 25)
    Me.Option6.Location = New System.Drawing.Point(8, 32)
    Me.Option6.TabIndex = 15
    Me.Option6.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option6.BackColor = System.Drawing.SystemColors.Control
    Me.Option6.CausesValidation = True
    Me.Option6.Enabled = True
    Me.Option6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option6.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option6.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option6.TabStop = True
    Me.Option6.Checked = False
    Me.Option6.Visible = True
    Me.Option6.Name = "Option6"
    '
    'Command2
    '
    Me.Command2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.Command2.Text = "Define Format"
    Me.Command2.Size = New System.Drawing.Size(113, 17)
    Me.Command2.Location = New System.Drawing.Point(192, 160)
    Me.Command2.TabIndex = 7
    Me.Command2.BackColor = System.Drawing.SystemColors.Control
    Me.Command2.CausesValidation = True
    Me.Command2.Enabled = True
    Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command2.TabStop = True
    Me.Command2.Name = "Command2"
    '
    'Option1
    '
    Me.Option1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option1.Text = "ELSAZO, Oxford and Michigan (*.DAT ASCII)"
    Me.Option1.Size = New System.Drawing.Size(305, 17)
    Me.Option1.Location = New System.Drawing.Point(8, 64)
    Me.Option1.TabIndex = 6
    Me.Option1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option1.BackColor = System.Drawing.SystemColors.Control
    Me.Option1.CausesValidation = True
    Me.Option1.Enabled = True
    Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option1.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option1.TabStop = True
    Me.Option1.Checked = False
    Me.Option1.Visible = True
    Me.Option1.Name = "Option1"
    '
    'Option2
    '
    Me.Option2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option2.Text = "Bergen (*.D ASCII)"
    Me.Option2.Size = New System.Drawing.Size(257, 17)
    Me.Option2.Location = New System.Drawing.Point(8, 88)
    Me.Option2.TabIndex = 5
    Me.Option2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option2.BackColor = System.Drawing.SystemColors.Control
    Me.Option2.CausesValidation = True
    Me.Option2.Enabled = True
    Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option2.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option2.TabStop = True
    Me.Option2.Checked = False
    Me.Option2.Visible = True
    Me.Option2.Name = "Option2"
    '
    'Option3
    '
    Me.Option3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option3.Text = "2G LUND (*.DAT BINARY)"
    Me.Option3.Size = New System.Drawing.Size(193, 17)
    Me.Option3.Location = New System.Drawing.Point(8, 112)
    Me.Option3.TabIndex = 4
    Me.Option3.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option3.BackColor = System.Drawing.SystemColors.Control
    Me.Option3.CausesValidation = True
    Me.Option3.Enabled = True
    Me.Option3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option3.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option3.TabStop = True
    Me.Option3.Checked = False
    Me.Option3.Visible = True
    Me.Option3.Name = "Option3"
    '
    'Option4
    '
    Me.Option4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option4.Text = "Free ASCII Format"
    Me.Option4.Size = New System.Drawing.Size(129, 17)
    Me.Option4.Location = New System.Drawing.Point(8, 160)
    Me.Option4.TabIndex = 3
    Me.Option4.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option4.BackColor = System.Drawing.SystemColors.Control
    Me.Option4.CausesValidation = True
    Me.Option4.Enabled = True
    Me.Option4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option4.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option4.TabStop = True
    Me.Option4.Checked = False
    Me.Option4.Visible = True
    Me.Option4.Name = "Option4"
    '
    'Option5
    '
    Me.Option5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option5.Text = "Aarhus Spinner (*.TXT ASCII)"
    Me.Option5.Size = New System.Drawing.Size(185, 17)
    Me.Option5.Location = New System.Drawing.Point(8, 136)
    Me.Option5.TabIndex = 2
    Me.Option5.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Option5.BackColor = System.Drawing.SystemColors.Control
    Me.Option5.CausesValidation = True
    Me.Option5.Enabled = True
    Me.Option5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Option5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Option5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Option5.Appearance = System.Windows.Forms.Appearance.Normal
    Me.Option5.TabStop = True
    Me.Option5.Checked = False
    Me.Option5.Visible = True
    Me.Option5.Name = "Option5"
    '
    'Command1
    '
    Me.Command1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.Command1.Text = "Exit"
    Me.Command1.Size = New System.Drawing.Size(65, 33)
    Me.Command1.Location = New System.Drawing.Point(272, 384)
    Me.Command1.TabIndex = 0
    Me.Command1.BackColor = System.Drawing.SystemColors.Control
    Me.Command1.CausesValidation = True
    Me.Command1.Enabled = True
    Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command1.TabStop = True
    Me.Command1.Name = "Command1"
    '
    'FrmForm
    '
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(347, 429)
    Me.Location = New System.Drawing.Point(105, 248)
    Me.Text = "Data Formats and Orientation Conventions"
    Me.ForeColor = System.Drawing.SystemColors.WindowText
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
    Me.ControlBox = True
    Me.Enabled = True
    Me.KeyPreview = False
    Me.MaximizeBox = True
    Me.MinimizeBox = True
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = True
    Me.HelpButton = False
    Me.WindowState = System.Windows.Forms.FormWindowState.Normal
    Me.Name = "FrmForm"
    Me.Controls.Add(Me.Frame2)
    Me.Controls.Add(Me.Frame1)
    Me.Controls.Add(Me.Command1)
    Me.Frame2.ResumeLayout(False)
    Me.Frame1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region 
End Class
