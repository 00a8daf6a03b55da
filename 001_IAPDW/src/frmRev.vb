Option Strict Off
Option Explicit On
Partial Friend Class frmRev
	Inherits System.Windows.Forms.Form
	
	Public Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim v(10) As Object
		Dim x1, y1, z1, x2, y2, z2, r3, n12, gamma, gammac As Object
		Dim result As String = ""
		Dim a As Short
		' Output boxes are cleared first, so an input error never leaves an earlier result
		' showing.
		Text11.Text = "" : Text12.Text = "" : Text13.Text = ""
		lblMsg.Text = ""
		For a = 1 To 10
			' Boxes are found by name, Text1 to Text10, and fill v(1) to v(10); v(0) stays unused.
			If Not IsNumeric(Me.Controls("Text" & a).Text) Then
				lblMsg.Text = "Input Error: a number is needed in each box"
				Exit Sub
			End If
			v(a) = Val(Me.Controls("Text" & a).Text)
		Next a
		' Group 2 (v(6) .. v(10)) is inverted, and the mean vectors, R long, are added to give the
		' resultant of both groups together.
		v(6) = v(6) + 180
		v(7) = -v(7)
		CARTESIAN22(v(1) * PIE, v(2) * PIE, x1, y1, z1, v(4))
		CARTESIAN22(v(6) * PIE, v(7) * PIE, x2, y2, z2, v(9))
		' r3 is the length of the summed vector of both groups.
		r3 = Math.Sqrt((x1 + x2) ^ 2 + (y1 + y2) ^ 2 + (z1 + z2) ^ 2)
		Mcfad(v(3), v(4), v(5), v(8), v(9), v(10), r3, result)
		Text13.Text = result
		' ARC, like CARTESIAN22, gets group 2 already inverted by the lines above.
		ARC(PIE, v(1), v(2), v(6), v(7), gamma)
		' n12 adds v(3) and v(8), e.g. 8 + 12 gives 20.
		n12 = v(3) + v(8)
		McFadden_McElhinny_1990(n12, v(4), v(9), gammac)
		Text11.Text = Format(gamma, "0.0")
		Text12.Text = Format(gammac, "0.0")
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
End Class
