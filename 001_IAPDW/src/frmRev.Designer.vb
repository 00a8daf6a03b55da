<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRev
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
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Text3 As System.Windows.Forms.TextBox
    Public WithEvents Text4 As System.Windows.Forms.TextBox
    Public WithEvents Text5 As System.Windows.Forms.TextBox
    Public WithEvents Text6 As System.Windows.Forms.TextBox
    Public WithEvents Text7 As System.Windows.Forms.TextBox
    Public WithEvents Text8 As System.Windows.Forms.TextBox
    Public WithEvents Text9 As System.Windows.Forms.TextBox
    Public WithEvents Text10 As System.Windows.Forms.TextBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Text11 As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Text12 As System.Windows.Forms.TextBox
    Public WithEvents Text13 As System.Windows.Forms.TextBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label1.Location = New System.Drawing.Point(80, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 18)
        Me.Label1.Text = "Dec"
        Me.Controls.Add(Me.Label1)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label2.Location = New System.Drawing.Point(140, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 18)
        Me.Label2.Text = "Inc"
        Me.Controls.Add(Me.Label2)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label3.Location = New System.Drawing.Point(200, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 18)
        Me.Label3.Text = "N"
        Me.Controls.Add(Me.Label3)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label4.Location = New System.Drawing.Point(260, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 18)
        Me.Label4.Text = "R"
        Me.Controls.Add(Me.Label4)
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label5.Location = New System.Drawing.Point(320, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 18)
        Me.Label5.Text = "k"
        Me.Controls.Add(Me.Label5)
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label6.Location = New System.Drawing.Point(12, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 18)
        Me.Label6.Text = "Group 1"
        Me.Controls.Add(Me.Label6)
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label7.Location = New System.Drawing.Point(12, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 18)
        Me.Label7.Text = "Group 2"
        Me.Controls.Add(Me.Label7)
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text1.Location = New System.Drawing.Point(80, 32)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text1)
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text2.Location = New System.Drawing.Point(140, 32)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text2)
        Me.Text3 = New System.Windows.Forms.TextBox
        Me.Text3.Location = New System.Drawing.Point(200, 32)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text3)
        Me.Text4 = New System.Windows.Forms.TextBox
        Me.Text4.Location = New System.Drawing.Point(260, 32)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text4)
        Me.Text5 = New System.Windows.Forms.TextBox
        Me.Text5.Location = New System.Drawing.Point(320, 32)
        Me.Text5.Name = "Text5"
        Me.Text5.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text5)
        Me.Text6 = New System.Windows.Forms.TextBox
        Me.Text6.Location = New System.Drawing.Point(80, 60)
        Me.Text6.Name = "Text6"
        Me.Text6.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text6)
        Me.Text7 = New System.Windows.Forms.TextBox
        Me.Text7.Location = New System.Drawing.Point(140, 60)
        Me.Text7.Name = "Text7"
        Me.Text7.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text7)
        Me.Text8 = New System.Windows.Forms.TextBox
        Me.Text8.Location = New System.Drawing.Point(200, 60)
        Me.Text8.Name = "Text8"
        Me.Text8.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text8)
        Me.Text9 = New System.Windows.Forms.TextBox
        Me.Text9.Location = New System.Drawing.Point(260, 60)
        Me.Text9.Name = "Text9"
        Me.Text9.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text9)
        Me.Text10 = New System.Windows.Forms.TextBox
        Me.Text10.Location = New System.Drawing.Point(320, 60)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(55, 20)
        Me.Controls.Add(Me.Text10)
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command1.Location = New System.Drawing.Point(12, 92)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(90, 26)
        Me.Command1.Text = "Calculate"
        Me.Controls.Add(Me.Command1)
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command2.Location = New System.Drawing.Point(112, 92)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(90, 26)
        Me.Command2.Text = "Close"
        Me.Controls.Add(Me.Command2)
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label8.Location = New System.Drawing.Point(12, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 18)
        Me.Label8.Text = "Angle between means"
        Me.Controls.Add(Me.Label8)
        Me.Text11 = New System.Windows.Forms.TextBox
        Me.Text11.Location = New System.Drawing.Point(170, 128)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(80, 20)
        Me.Text11.ReadOnly = True
        Me.Controls.Add(Me.Text11)
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label9.Location = New System.Drawing.Point(12, 159)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 18)
        Me.Label9.Text = "Critical angle"
        Me.Controls.Add(Me.Label9)
        Me.Text12 = New System.Windows.Forms.TextBox
        Me.Text12.Location = New System.Drawing.Point(170, 156)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(80, 20)
        Me.Text12.ReadOnly = True
        Me.Controls.Add(Me.Text12)
        Me.Text13 = New System.Windows.Forms.TextBox
        Me.Text13.Location = New System.Drawing.Point(12, 184)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(356, 20)
        Me.Text13.ReadOnly = True
        Me.Controls.Add(Me.Text13)
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblMsg.Location = New System.Drawing.Point(12, 236)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(356, 20)
        Me.lblMsg.Text = ""
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.Controls.Add(Me.lblMsg)
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label10.Location = New System.Drawing.Point(12, 212)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(356, 20)
        Me.Label10.Text = "Group 2 is inverted before it is compared"
        Me.Controls.Add(Me.Label10)
        Me.ClientSize = New System.Drawing.Size(380, 266)
        Me.Name = "frmRev"
        Me.Text = "Reversal Test"
    End Sub
#End Region
End Class
