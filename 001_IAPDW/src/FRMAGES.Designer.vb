<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMAGES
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
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Text3 As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Text4 As System.Windows.Forms.TextBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 18)
        Me.Label1.Text = "Age and error, one a line"
        Me.Controls.Add(Me.Label1)
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text1.Location = New System.Drawing.Point(12, 32)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(216, 150)
        Me.Text1.Multiline = True
        Me.Text1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Controls.Add(Me.Text1)
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command1.Location = New System.Drawing.Point(12, 190)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(90, 26)
        Me.Command1.Text = "Calculate"
        Me.Controls.Add(Me.Command1)
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command2.Location = New System.Drawing.Point(112, 190)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(90, 26)
        Me.Command2.Text = "Close"
        Me.Controls.Add(Me.Command2)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label2.Location = New System.Drawing.Point(12, 229)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 20)
        Me.Label2.Text = "Weighted mean"
        Me.Controls.Add(Me.Label2)
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text2.Location = New System.Drawing.Point(120, 226)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(100, 20)
        Me.Text2.ReadOnly = True
        Me.Controls.Add(Me.Text2)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label3.Location = New System.Drawing.Point(12, 257)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 20)
        Me.Label3.Text = "Error"
        Me.Controls.Add(Me.Label3)
        Me.Text3 = New System.Windows.Forms.TextBox
        Me.Text3.Location = New System.Drawing.Point(120, 254)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(100, 20)
        Me.Text3.ReadOnly = True
        Me.Controls.Add(Me.Text3)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label4.Location = New System.Drawing.Point(12, 285)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 20)
        Me.Label4.Text = "MSWD"
        Me.Controls.Add(Me.Label4)
        Me.Text4 = New System.Windows.Forms.TextBox
        Me.Text4.Location = New System.Drawing.Point(120, 282)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(100, 20)
        Me.Text4.ReadOnly = True
        Me.Controls.Add(Me.Text4)
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblMsg.Location = New System.Drawing.Point(12, 312)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(216, 32)
        Me.lblMsg.Text = ""
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.Controls.Add(Me.lblMsg)
        Me.ClientSize = New System.Drawing.Size(240, 352)
        Me.Name = "FRMAGES"
        Me.Text = "Age Statistics"
    End Sub
#End Region
End Class
