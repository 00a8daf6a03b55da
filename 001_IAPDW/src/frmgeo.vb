Option Strict Off
Option Explicit On
''' <summary>
''' Orientation parameters IP1, IP2, IP3 of the "Free" core to geographic convention. FrmForm puts
''' the strike and dip in Text1 and Text2; Label7 shows what Rot_Conv makes of them with the IP
''' values typed. OK stores IP1..IP3 and selects "Free" in FrmForm.
''' </summary>
Partial Friend Class frmgeo
	Inherits System.Windows.Forms.Form
	
	Private Sub frmgeo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Text3.Text = CStr(IP1)
		Text4.Text = CStr(IP2)
		Text5.Text = CStr(IP3)
		show_orientation()
	End Sub
	
	Private Sub Text_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged, Text2.TextChanged, Text3.TextChanged, Text4.TextChanged, Text5.TextChanged
		If Me.Visible Then show_orientation()
	End Sub
	
	''' <summary>
	''' Dip direction, tilt and rotation (degrees) that Rot_Conv gives for the strike and dip typed.
	''' </summary>
	Sub show_orientation()
		Dim F1, F2, F3, RHO, MU As Object
		Rot_Conv(Val(Text1.Text), Val(Text2.Text), 0, 0, CShort(Val(Text3.Text)), CShort(Val(Text4.Text)), CShort(Val(Text5.Text)), IP4, F1, F2, F3, RHO, MU)
		Label7.Text = "Azimuth " & Format(F1 * deg, "0.0") & "   Tilt " & Format(F2 * deg, "0.0") & "   Rotation " & Format(F3 * deg, "0.0")
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		IP1 = CShort(Val(Text3.Text))
		IP2 = CShort(Val(Text4.Text))
		IP3 = CShort(Val(Text5.Text))
		FrmForm.Option38.Checked = True
		coreToGeo = "Free"
		Me.Close()
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
End Class
