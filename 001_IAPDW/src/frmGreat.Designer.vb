<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGreat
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
	Public WithEvents mnuOp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents dummy9 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnudum2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnudum As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInter As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudraw As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGreat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents Text5 As System.Windows.Forms.TextBox
    Public WithEvents Text4 As System.Windows.Forms.TextBox
    Public WithEvents Text3 As System.Windows.Forms.TextBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Frame31 As System.Windows.Forms.GroupBox
	Public WithEvents mnuPrintItem As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGreat))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFL = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOp = New System.Windows.Forms.ToolStripMenuItem
        Me.dummy9 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WriteToWMFvectorFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudum2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudum = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGreat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudraw = New System.Windows.Forms.ToolStripMenuItem
        Me.Frame31 = New System.Windows.Forms.GroupBox
        Me.Text5 = New System.Windows.Forms.TextBox
        Me.Text4 = New System.Windows.Forms.TextBox
        Me.Text3 = New System.Windows.Forms.TextBox
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.mnuPrintItem = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.MDraw = New AxMetaDrawLib.AxMetaDraw
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.grid1 = New System.Windows.Forms.DataGridView
        Me.MainMenu1.SuspendLayout()
        Me.Frame31.SuspendLayout()
        CType(Me.mnuPrintItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFL, Me.mnuGreat})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(805, 24)
        Me.MainMenu1.TabIndex = 3
        '
        'mnuFL
        '
        Me.mnuFL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOp, Me.dummy9, Me.CopyToClipboardToolStripMenuItem, Me.WriteToWMFvectorFileToolStripMenuItem, Me.ToolStripSeparator1, Me.mnuSave, Me.mnuOpen, Me.mnudum2, Me.mnuPrint, Me.mnudum, Me.mnuClose})
        Me.mnuFL.Name = "mnuFL"
        Me.mnuFL.Size = New System.Drawing.Size(37, 20)
        Me.mnuFL.Text = "&File"
        '
        'mnuOp
        '
        Me.mnuOp.ForeColor = System.Drawing.Color.Red
        Me.mnuOp.Name = "mnuOp"
        Me.mnuOp.Size = New System.Drawing.Size(250, 22)
        Me.mnuOp.Text = "&Open"
        '
        'dummy9
        '
        Me.dummy9.Name = "dummy9"
        Me.dummy9.Size = New System.Drawing.Size(247, 6)
        '
        'CopyToClipboardToolStripMenuItem
        '
        Me.CopyToClipboardToolStripMenuItem.ForeColor = System.Drawing.Color.Red
        Me.CopyToClipboardToolStripMenuItem.Name = "CopyToClipboardToolStripMenuItem"
        Me.CopyToClipboardToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.CopyToClipboardToolStripMenuItem.Text = "Copy to Clipboard"
        '
        'WriteToWMFvectorFileToolStripMenuItem
        '
        Me.WriteToWMFvectorFileToolStripMenuItem.ForeColor = System.Drawing.Color.Red
        Me.WriteToWMFvectorFileToolStripMenuItem.Name = "WriteToWMFvectorFileToolStripMenuItem"
        Me.WriteToWMFvectorFileToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.WriteToWMFvectorFileToolStripMenuItem.Text = "&Write to WMF (vector) file"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(247, 6)
        '
        'mnuSave
        '
        Me.mnuSave.ForeColor = System.Drawing.Color.Red
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(250, 22)
        Me.mnuSave.Text = "&Save Plane to file (Append Mode)"
        '
        'mnuOpen
        '
        Me.mnuOpen.ForeColor = System.Drawing.Color.Red
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(250, 22)
        Me.mnuOpen.Text = "&Open a Plane file"
        '
        'mnudum2
        '
        Me.mnudum2.Name = "mnudum2"
        Me.mnudum2.Size = New System.Drawing.Size(247, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(250, 22)
        Me.mnuPrint.Text = "&Print"
        '
        'mnudum
        '
        Me.mnudum.Name = "mnudum"
        Me.mnudum.Size = New System.Drawing.Size(247, 6)
        '
        'mnuClose
        '
        Me.mnuClose.ForeColor = System.Drawing.Color.Red
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(250, 22)
        Me.mnuClose.Text = "&Exit"
        '
        'mnuGreat
        '
        Me.mnuGreat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalc, Me.mnuInter, Me.mnudraw})
        Me.mnuGreat.Name = "mnuGreat"
        Me.mnuGreat.Size = New System.Drawing.Size(68, 20)
        Me.mnuGreat.Text = "&Calculate"
        '
        'mnuCalc
        '
        Me.mnuCalc.ForeColor = System.Drawing.Color.Red
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalc.Size = New System.Drawing.Size(201, 22)
        Me.mnuCalc.Text = "&Great Circle"
        '
        'mnuInter
        '
        Me.mnuInter.ForeColor = System.Drawing.Color.Red
        Me.mnuInter.Name = "mnuInter"
        Me.mnuInter.Size = New System.Drawing.Size(201, 22)
        Me.mnuInter.Text = "&Intersection Point"
        '
        'mnudraw
        '
        Me.mnudraw.ForeColor = System.Drawing.Color.Red
        Me.mnudraw.Name = "mnudraw"
        Me.mnudraw.Size = New System.Drawing.Size(201, 22)
        Me.mnudraw.Text = "&Keyboard input of plane"
        '
        'Frame31
        '
        Me.Frame31.BackColor = System.Drawing.SystemColors.Control
        Me.Frame31.Controls.Add(Me.Text5)
        Me.Frame31.Controls.Add(Me.Text4)
        Me.Frame31.Controls.Add(Me.Text3)
        Me.Frame31.Controls.Add(Me.Text2)
        Me.Frame31.Controls.Add(Me.Text1)
        Me.Frame31.Controls.Add(Me.Label1)
        Me.Frame31.Controls.Add(Me.Label2)
        Me.Frame31.Controls.Add(Me.Label3)
        Me.Frame31.Controls.Add(Me.Label4)
        Me.Frame31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame31.Location = New System.Drawing.Point(0, 24)
        Me.Frame31.Name = "Frame31"
        Me.Frame31.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame31.Size = New System.Drawing.Size(713, 49)
        Me.Frame31.TabIndex = 2
        Me.Frame31.TabStop = False
        Me.Frame31.Text = "Best fitted pole"
        '
        'Text5
        '
        Me.Text5.AcceptsReturn = True
        Me.Text5.BackColor = System.Drawing.Color.Green
        Me.Text5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text5.ForeColor = System.Drawing.Color.White
        Me.Text5.Location = New System.Drawing.Point(390, 13)
        Me.Text5.MaxLength = 0
        Me.Text5.Name = "Text5"
        Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text5.Size = New System.Drawing.Size(41, 20)
        Me.Text5.TabIndex = 7
        '
        'Text4
        '
        Me.Text4.AcceptsReturn = True
        Me.Text4.BackColor = System.Drawing.Color.Green
        Me.Text4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text4.ForeColor = System.Drawing.Color.White
        Me.Text4.Location = New System.Drawing.Point(342, 13)
        Me.Text4.MaxLength = 0
        Me.Text4.Name = "Text4"
        Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text4.Size = New System.Drawing.Size(41, 20)
        Me.Text4.TabIndex = 6
        '
        'Text3
        '
        Me.Text3.AcceptsReturn = True
        Me.Text3.BackColor = System.Drawing.Color.Yellow
        Me.Text3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text3.Location = New System.Drawing.Point(202, 16)
        Me.Text3.MaxLength = 0
        Me.Text3.Name = "Text3"
        Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text3.Size = New System.Drawing.Size(41, 20)
        Me.Text3.TabIndex = 5
        Me.Text3.Text = "Text3"
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = True
        Me.Text2.BackColor = System.Drawing.Color.Yellow
        Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.Location = New System.Drawing.Point(112, 16)
        Me.Text2.MaxLength = 0
        Me.Text2.Name = "Text2"
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(49, 20)
        Me.Text2.TabIndex = 4
        Me.Text2.Text = "Text2"
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.Color.Yellow
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(32, 16)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(49, 20)
        Me.Text1.TabIndex = 3
        Me.Text1.Text = "Text1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(25, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Dec"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(88, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(25, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Inc"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(168, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(37, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "MAD"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(249, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Plane (Dec/Inc):"
        '
        'MDraw
        '
        Me.MDraw.Location = New System.Drawing.Point(0, 72)
        Me.MDraw.Name = "MDraw"
        Me.MDraw.OcxState = CType(resources.GetObject("MDraw.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MDraw.Size = New System.Drawing.Size(265, 153)
        Me.MDraw.TabIndex = 42
        '
        'grid1
        '
        Me.grid1.AllowUserToAddRows = False
        Me.grid1.AllowUserToDeleteRows = False
        Me.grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid1.Location = New System.Drawing.Point(395, 91)
        Me.grid1.Name = "grid1"
        Me.grid1.ReadOnly = True
        Me.grid1.Size = New System.Drawing.Size(283, 235)
        Me.grid1.TabIndex = 43
        '
        'frmGreat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(805, 599)
        Me.Controls.Add(Me.grid1)
        Me.Controls.Add(Me.MDraw)
        Me.Controls.Add(Me.Frame31)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(168, 147)
        Me.Name = "frmGreat"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stereoplot and Great Circle Analysis"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Frame31.ResumeLayout(False)
        Me.Frame31.PerformLayout()
        CType(Me.mnuPrintItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MDraw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents MDraw As AxMetaDrawLib.AxMetaDraw
    Friend WithEvents CopyToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WriteToWMFvectorFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents grid1 As System.Windows.Forms.DataGridView
#End Region 
End Class
