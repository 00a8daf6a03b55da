<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVGP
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
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Text6 As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Text7 As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Text8 As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Text9 As System.Windows.Forms.TextBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 20)
        Me.Label1.Text = "Declination"
        Me.Controls.Add(Me.Label1)
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text1.Location = New System.Drawing.Point(120, 12)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(100, 20)
        Me.Controls.Add(Me.Text1)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 20)
        Me.Label2.Text = "Inclination"
        Me.Controls.Add(Me.Label2)
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text2.Location = New System.Drawing.Point(120, 40)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(100, 20)
        Me.Controls.Add(Me.Text2)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 20)
        Me.Label3.Text = "Alfa95"
        Me.Controls.Add(Me.Label3)
        Me.Text3 = New System.Windows.Forms.TextBox
        Me.Text3.Location = New System.Drawing.Point(120, 68)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(100, 20)
        Me.Controls.Add(Me.Text3)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 20)
        Me.Label4.Text = "Site latitude"
        Me.Controls.Add(Me.Label4)
        Me.Text4 = New System.Windows.Forms.TextBox
        Me.Text4.Location = New System.Drawing.Point(120, 96)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(100, 20)
        Me.Controls.Add(Me.Text4)
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 20)
        Me.Label5.Text = "Site longitude"
        Me.Controls.Add(Me.Label5)
        Me.Text5 = New System.Windows.Forms.TextBox
        Me.Text5.Location = New System.Drawing.Point(120, 124)
        Me.Text5.Name = "Text5"
        Me.Text5.Size = New System.Drawing.Size(100, 20)
        Me.Controls.Add(Me.Text5)
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command1.Location = New System.Drawing.Point(12, 156)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(90, 26)
        Me.Command1.Text = "Calculate"
        Me.Controls.Add(Me.Command1)
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command2.Location = New System.Drawing.Point(112, 156)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(90, 26)
        Me.Command2.Text = "Close"
        Me.Controls.Add(Me.Command2)
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label6.Location = New System.Drawing.Point(12, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 20)
        Me.Label6.Text = "Pole latitude"
        Me.Controls.Add(Me.Label6)
        Me.Text6 = New System.Windows.Forms.TextBox
        Me.Text6.Location = New System.Drawing.Point(120, 192)
        Me.Text6.Name = "Text6"
        Me.Text6.Size = New System.Drawing.Size(100, 20)
        Me.Text6.ReadOnly = True
        Me.Controls.Add(Me.Text6)
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label7.Location = New System.Drawing.Point(12, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 20)
        Me.Label7.Text = "Pole longitude"
        Me.Controls.Add(Me.Label7)
        Me.Text7 = New System.Windows.Forms.TextBox
        Me.Text7.Location = New System.Drawing.Point(120, 220)
        Me.Text7.Name = "Text7"
        Me.Text7.Size = New System.Drawing.Size(100, 20)
        Me.Text7.ReadOnly = True
        Me.Controls.Add(Me.Text7)
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label8.Location = New System.Drawing.Point(12, 251)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 20)
        Me.Label8.Text = "dp"
        Me.Controls.Add(Me.Label8)
        Me.Text8 = New System.Windows.Forms.TextBox
        Me.Text8.Location = New System.Drawing.Point(120, 248)
        Me.Text8.Name = "Text8"
        Me.Text8.Size = New System.Drawing.Size(100, 20)
        Me.Text8.ReadOnly = True
        Me.Controls.Add(Me.Text8)
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label9.Location = New System.Drawing.Point(12, 279)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 20)
        Me.Label9.Text = "dm"
        Me.Controls.Add(Me.Label9)
        Me.Text9 = New System.Windows.Forms.TextBox
        Me.Text9.Location = New System.Drawing.Point(120, 276)
        Me.Text9.Name = "Text9"
        Me.Text9.Size = New System.Drawing.Size(100, 20)
        Me.Text9.ReadOnly = True
        Me.Controls.Add(Me.Text9)
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblMsg.Location = New System.Drawing.Point(12, 306)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(216, 32)
        Me.lblMsg.Text = ""
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.Controls.Add(Me.lblMsg)
        Me.ClientSize = New System.Drawing.Size(240, 346)
        Me.Name = "frmVGP"
        Me.Text = "Calculate VGP"
    End Sub
#End Region
End Class
