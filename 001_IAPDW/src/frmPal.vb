Option Strict Off
Option Explicit On
Partial Friend Class frmPal
	Inherits System.Windows.Forms.Form
	
	Public Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim ic, a95, pl, low, high As Object
		' All three outputs and the message are cleared before validating, so an input error never
		' shows results left from an earlier calculation.
		Text3.Text = "" : Text4.Text = "" : Text5.Text = ""
		lblMsg.Text = ""
		' The alfa95 may be left empty: the palaeolatitude is then given without its range.
		If Not IsNumeric(Text1.Text) Or (Trim(Text2.Text) <> "" And Not IsNumeric(Text2.Text)) Then
			lblMsg.Text = "Input Error: the inclination must be a number"
			Exit Sub
		End If
		ic = Val(Text1.Text)
		pallat(ic, pl)
		Text3.Text = Format(pl, "0.0")
		If Trim(Text2.Text) = "" Then Exit Sub
		a95 = Val(Text2.Text)
		' Each bound uses the inclination shifted by alfa95 and clamped to the range -90 to 90;
		' inclination 80 with alfa95 15 gives bounds from 65 and 90.
		pallat(Math.Max(ic - a95, -90), low)
		pallat(Math.Min(ic + a95, 90), high)
		Text4.Text = Format(low, "0.0")
		Text5.Text = Format(high, "0.0")
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
End Class
