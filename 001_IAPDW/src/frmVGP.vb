Option Strict Off
Option Explicit On
Partial Friend Class frmVGP
	Inherits System.Windows.Forms.Form
	
	Public Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim dc, ic, alfa, site_lat, site_long, pole_lat, pole_long, dp, dm As Object
		' The result boxes are cleared before the check, so rejected input shows no old pole.
		Text6.Text = "" : Text7.Text = "" : Text8.Text = "" : Text9.Text = ""
		lblMsg.Text = ""
		' All five boxes are tested together. Any non-numeric one stops the click before vgp is
		' called.
		If Not (IsNumeric(Text1.Text) And IsNumeric(Text2.Text) And IsNumeric(Text3.Text) And IsNumeric(Text4.Text) And IsNumeric(Text5.Text)) Then
			lblMsg.Text = "Input Error: a number is needed in each box"
			Exit Sub
		End If
		dc = Val(Text1.Text)
		ic = Val(Text2.Text)
		alfa = Val(Text3.Text)
		' vgp turns its site latitude into radians in place, so it gets a copy of the box.
		site_lat = Val(Text4.Text)
		site_long = Val(Text5.Text)
		' vgp hands back the pole and its dp and dm through the last four arguments, which the
		' boxes below show to one decimal.
		vgp(dc, ic, alfa, site_lat, site_long, pole_lat, pole_long, dp, dm)
		Text6.Text = Format(pole_lat, "0.0")
		Text7.Text = Format(pole_long, "0.0")
		Text8.Text = Format(dp, "0.0")
		Text9.Text = Format(dm, "0.0")
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
End Class
