<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImp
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
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Text3 As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Text4 As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Text5 As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Text6 As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Text7 As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Text8 As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Text9 As System.Windows.Forms.TextBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 17)
        Me.Label1.Text = "Header lines before the data"
        Me.Controls.Add(Me.Label1)
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text1.Location = New System.Drawing.Point(208, 12)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(60, 20)
        Me.Text1.TabIndex = 0
        Me.Controls.Add(Me.Text1)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(190, 17)
        Me.Label2.Text = "Values per step (data lines)"
        Me.Controls.Add(Me.Label2)
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text2.Location = New System.Drawing.Point(208, 40)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(60, 20)
        Me.Text2.TabIndex = 1
        Me.Controls.Add(Me.Text2)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 17)
        Me.Label3.Text = "Column of step (field)"
        Me.Controls.Add(Me.Label3)
        Me.Text3 = New System.Windows.Forms.TextBox
        Me.Text3.Location = New System.Drawing.Point(208, 68)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(60, 20)
        Me.Text3.TabIndex = 2
        Me.Controls.Add(Me.Text3)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(190, 17)
        Me.Label4.Text = "Column of declination"
        Me.Controls.Add(Me.Label4)
        Me.Text4 = New System.Windows.Forms.TextBox
        Me.Text4.Location = New System.Drawing.Point(208, 96)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(60, 20)
        Me.Text4.TabIndex = 3
        Me.Controls.Add(Me.Text4)
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(190, 17)
        Me.Label5.Text = "Column of inclination"
        Me.Controls.Add(Me.Label5)
        Me.Text5 = New System.Windows.Forms.TextBox
        Me.Text5.Location = New System.Drawing.Point(208, 124)
        Me.Text5.Name = "Text5"
        Me.Text5.Size = New System.Drawing.Size(60, 20)
        Me.Text5.TabIndex = 4
        Me.Controls.Add(Me.Text5)
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label6.Location = New System.Drawing.Point(12, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(190, 17)
        Me.Label6.Text = "Column of intensity"
        Me.Controls.Add(Me.Label6)
        Me.Text6 = New System.Windows.Forms.TextBox
        Me.Text6.Location = New System.Drawing.Point(208, 152)
        Me.Text6.Name = "Text6"
        Me.Text6.Size = New System.Drawing.Size(60, 20)
        Me.Text6.TabIndex = 5
        Me.Controls.Add(Me.Text6)
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label7.Location = New System.Drawing.Point(12, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(190, 17)
        Me.Label7.Text = "Column of alfa95 (0 = none)"
        Me.Controls.Add(Me.Label7)
        Me.Text7 = New System.Windows.Forms.TextBox
        Me.Text7.Location = New System.Drawing.Point(208, 180)
        Me.Text7.Name = "Text7"
        Me.Text7.Size = New System.Drawing.Size(60, 20)
        Me.Text7.TabIndex = 6
        Me.Controls.Add(Me.Text7)
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label8.Location = New System.Drawing.Point(12, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(190, 17)
        Me.Label8.Text = "Column of core dec (0 = none)"
        Me.Controls.Add(Me.Label8)
        Me.Text8 = New System.Windows.Forms.TextBox
        Me.Text8.Location = New System.Drawing.Point(208, 208)
        Me.Text8.Name = "Text8"
        Me.Text8.Size = New System.Drawing.Size(60, 20)
        Me.Text8.TabIndex = 7
        Me.Controls.Add(Me.Text8)
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label9.Location = New System.Drawing.Point(12, 239)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(190, 17)
        Me.Label9.Text = "Column of core inc (0 = none)"
        Me.Controls.Add(Me.Label9)
        Me.Text9 = New System.Windows.Forms.TextBox
        Me.Text9.Location = New System.Drawing.Point(208, 236)
        Me.Text9.Name = "Text9"
        Me.Text9.Size = New System.Drawing.Size(60, 20)
        Me.Text9.TabIndex = 8
        Me.Controls.Add(Me.Text9)
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command1.Location = New System.Drawing.Point(112, 270)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(75, 27)
        Me.Command1.TabIndex = 9
        Me.Command1.Text = "OK"
        Me.Controls.Add(Me.Command1)
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command2.Location = New System.Drawing.Point(193, 270)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(75, 27)
        Me.Command2.TabIndex = 10
        Me.Command2.Text = "Cancel"
        Me.Controls.Add(Me.Command2)
        Me.AcceptButton = Me.Command1
        Me.CancelButton = Me.Command2
        Me.ClientSize = New System.Drawing.Size(282, 310)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Free ASCII Format"
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
