<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSpool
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
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Command4 As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents MDraw As AxMetaDrawLib.AxMetaDraw
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command3 = New System.Windows.Forms.Button
        Me.Command4 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.MDraw = New AxMetaDrawLib.AxMetaDraw
        CType(Me.MDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(4, 4)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(90, 24)
        Me.Command1.TabIndex = 0
        Me.Command1.Text = "&Open Files"
        '
        'Command2
        '
        Me.Command2.Location = New System.Drawing.Point(100, 4)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(90, 24)
        Me.Command2.TabIndex = 1
        Me.Command2.Text = "&Previous"
        '
        'Command3
        '
        Me.Command3.Location = New System.Drawing.Point(196, 4)
        Me.Command3.Name = "Command3"
        Me.Command3.Size = New System.Drawing.Size(90, 24)
        Me.Command3.TabIndex = 2
        Me.Command3.Text = "&Next"
        '
        'Command4
        '
        Me.Command4.Location = New System.Drawing.Point(292, 4)
        Me.Command4.Name = "Command4"
        Me.Command4.Size = New System.Drawing.Size(90, 24)
        Me.Command4.TabIndex = 3
        Me.Command4.Text = "&Close"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(392, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(500, 20)
        '
        'MDraw
        '
        Me.MDraw.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MDraw.Location = New System.Drawing.Point(4, 32)
        Me.MDraw.Name = "MDraw"
        Me.MDraw.Size = New System.Drawing.Size(892, 892)
        Me.MDraw.TabIndex = 4
        '
        'FrmSpool
        '
        Me.ClientSize = New System.Drawing.Size(900, 928)
        Me.Controls.Add(Me.MDraw)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Command4)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command1)
        Me.Name = "FrmSpool"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rapid Display"
        CType(Me.MDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
