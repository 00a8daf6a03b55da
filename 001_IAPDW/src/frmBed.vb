Option Strict Off
Option Explicit On
Partial Friend Class frmBed
	Inherits System.Windows.Forms.Form
	
	Public Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim d, i, strike, dip, tdec, tinc As Object
		' Outputs and message are cleared first, so a rejected input leaves no earlier result
		' showing.
		Text5.Text = "" : Text6.Text = ""
		lblMsg.Text = ""
		' IsNumeric guards the Val calls below, which would otherwise read an empty box as 0 or
		' "12a" as 12 without complaint.
		If Not (IsNumeric(Text1.Text) And IsNumeric(Text2.Text) And IsNumeric(Text3.Text) And IsNumeric(Text4.Text)) Then
			lblMsg.Text = "Input Error: a number is needed in each box"
			Exit Sub
		End If
		d = Val(Text1.Text)
		i = Val(Text2.Text)
		strike = Val(Text3.Text)
		dip = Val(Text4.Text)
		TECTONIC(d, i, strike, dip, tdec, tinc)
		' One decimal place is shown, so 12.34 appears as 12.3.
		Text5.Text = Format(tdec, "0.0")
		Text6.Text = Format(tinc, "0.0")
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
End Class
