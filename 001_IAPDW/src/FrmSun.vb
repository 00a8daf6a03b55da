Option Strict Off
Option Explicit On
Partial Friend Class FrmSun
	Inherits System.Windows.Forms.Form
	
	Public Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Const rad As Double = Math.PI / 180
		Dim v(8) As Double
		Dim n, L, g, lam, eps, ra, dec, h, lat, az As Double
		Dim a As Short
		Text9.Text = "" : Text10.Text = ""
		lblMsg.Text = ""
		For a = 1 To 8
			If Not IsNumeric(Me.Controls("Text" & a).Text) Then
				lblMsg.Text = "Input Error: a number is needed in each box"
				Exit Sub
			End If
			v(a) = Val(Me.Controls("Text" & a).Text)
		Next a
		' Days from 2000 January 1 at 12 h UT to the reading.
		n = DateSerial(v(3), v(4), v(5)).Subtract(New Date(2000, 1, 1)).TotalDays - 0.5 + (v(6) + v(7) / 60) / 24
		' The sun's mean longitude L and mean anomaly g, its ecliptic longitude lam and the
		' obliquity eps give its right ascension ra and declination dec (to about 0.01 degree).
		L = (280.46 + 0.9856474 * n) Mod 360
		g = ((357.528 + 0.9856003 * n) Mod 360) * rad
		lam = (L + 1.915 * Math.Sin(g) + 0.02 * Math.Sin(2 * g)) * rad
		eps = (23.439 - 0.0000004 * n) * rad
		ra = Math.Atan2(Math.Cos(eps) * Math.Sin(lam), Math.Cos(lam))
		dec = Math.Asin(Math.Sin(eps) * Math.Sin(lam))
		' Local hour angle: Greenwich mean sidereal time plus the east longitude, less ra.
		h = ((280.46061837 + 360.98564736629 * n + v(2)) Mod 360) * rad - ra
		lat = v(1) * rad
		' Azimuth from north, clockwise.
		az = Math.Atan2(-Math.Sin(h), Math.Tan(dec) * Math.Cos(lat) - Math.Sin(lat) * Math.Cos(h)) / rad
		If az < 0 Then az = az + 360
		Text9.Text = Format(az, "0.0")
		' The shadow points away from the sun; the angle is read clockwise from it to the line.
		Text10.Text = Format(((az + 180 + v(8)) Mod 360 + 360) Mod 360, "0.0")
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
End Class
