<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTable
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
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudum As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents grid1 As System.Windows.Forms.DataGridView
    Public WithEvents MDraw As AxMetaDrawLib.AxMetaDraw
    Public WithEvents Chart1 As dotnetCHARTING.WinForms.Chart
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudum = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.grid1 = New System.Windows.Forms.DataGridView
        Me.MDraw = New AxMetaDrawLib.AxMetaDraw
        Me.Chart1 = New dotnetCHARTING.WinForms.Chart
        Me.MainMenu1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(1000, 24)
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.mnuSave, Me.mnudum, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = "&Open"
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Text = "&Save"
        Me.mnudum.Name = "mnudum"
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Text = "&Close"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.RadioButton1)
        Me.Frame1.Controls.Add(Me.RadioButton2)
        Me.Frame1.Controls.Add(Me.RadioButton3)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Text1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Text2)
        Me.Frame1.Location = New System.Drawing.Point(4, 28)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(992, 44)
        Me.Frame1.Text = "Coordinates"
        Me.RadioButton1.Location = New System.Drawing.Point(10, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(70, 22)
        Me.RadioButton1.Text = "Core"
        Me.RadioButton2.Location = New System.Drawing.Point(85, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(100, 22)
        Me.RadioButton2.Text = "Geographic"
        Me.RadioButton3.Location = New System.Drawing.Point(190, 16)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(120, 22)
        Me.RadioButton3.Text = "Tilt corrected"
        Me.Label1.Location = New System.Drawing.Point(330, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 18)
        Me.Label1.Text = "Bedding strike"
        Me.Text1.Location = New System.Drawing.Point(420, 16)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Location = New System.Drawing.Point(500, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.Label2.Text = "Bedding dip"
        Me.Text2.Location = New System.Drawing.Point(580, 16)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(60, 20)
        '
        'grid1
        '
        Me.grid1.AllowUserToAddRows = False
        Me.grid1.AllowUserToDeleteRows = False
        Me.grid1.ColumnCount = 6
        Me.grid1.Columns(0).HeaderText = "Step"
        Me.grid1.Columns(1).HeaderText = "Intensity"
        Me.grid1.Columns(2).HeaderText = "Dec"
        Me.grid1.Columns(3).HeaderText = "Inc"
        Me.grid1.Columns(4).HeaderText = "Alfa95"
        Me.grid1.Columns(5).HeaderText = "Comment"
        Me.grid1.Columns(0).Width = 60
        Me.grid1.Columns(1).Width = 90
        Me.grid1.Columns(2).Width = 70
        Me.grid1.Columns(3).Width = 70
        Me.grid1.Columns(4).Width = 70
        Me.grid1.Columns(5).Width = 120
        Me.grid1.Location = New System.Drawing.Point(4, 78)
        Me.grid1.Name = "grid1"
        Me.grid1.RowHeadersWidth = 30
        Me.grid1.Size = New System.Drawing.Size(520, 600)
        Me.grid1.TabIndex = 1
        '
        'MDraw
        '
        Me.MDraw.Location = New System.Drawing.Point(530, 78)
        Me.MDraw.Name = "MDraw"
        Me.MDraw.Size = New System.Drawing.Size(400, 400)
        Me.MDraw.TabIndex = 2
        '
        'Chart1
        '
        Me.Chart1.Location = New System.Drawing.Point(530, 482)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(466, 196)
        Me.Chart1.TabIndex = 3
        '
        'frmTable
        '
        Me.ClientSize = New System.Drawing.Size(1000, 682)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.MDraw)
        Me.Controls.Add(Me.grid1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.MainMenu1)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Table"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
