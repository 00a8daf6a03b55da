' Stereo_MD3 draws a stereographic-style direction plot into the MetaDraw object passed as mdraw.
' The page is 10000 units square and holds a circle of radius 4000 centered at (5000,4500), with
' dots along its two axes and ticks every 30 degrees around the rim. Each direction is placed by
' turning declination into the angle Dec - 90, so declination 0 lands toward the North label, and
' inclination into the radial fraction Cos(I)/(1+|Sin(I)|). When intersect is 1 the mean direction
' gets a confidence circle and a marker, and when alfa_show is 2 the filtered lines in fDEC, fINC
' and line_mad get circles too. The DEC and INC data are then joined in order and marked, and the
' North and South labels go in last.
Option Strict Off
Option Explicit On
Imports MetaDrawLib
Imports VB = Microsoft.VisualBasic
Partial Module Module1

    ' ROYAL ASTROM.  SOCIETY, GEOPHYS. J. INT. (1990) 100, 567-571 SO592:
	Sub Stereo_MD3(ByRef mdraw As Object, ByRef MeanDec As Double, ByRef MeanInc As Double, ByRef MeanAlfa As Double, ByVal intersect As Integer)

        ' Scratch buffer holding one segment as x1, y1, x2, y2 for SetParams; the fifth slot is
        ' never written.
        Dim arr(4) As Short
        Dim xs, ys, xo, yo, XSSS, YSSS, Circle_R1, CIRCLE_R2, xstart, ystart, xend, yend, Text_Center As Object
		Dim Pos(500) As Object
		Dim as_, Pinc_, arc_a, p_mad, rad1, xfit, yfit As Object
        Dim i, xx, yy, RR, ERR As Object
		Dim n As Integer
		Dim ctl_text, j As Object
		Dim xi(100) As Double
		Dim yi(100) As Double
		Dim con_ee As Single
		
		Dim f_1 As Single
		Dim zz, j1, filt As Single
		Dim XOO, YOO, j2, DATA3, DATA33, rad2, Dec_d, Dec_p, Inc_p, Inc_d, Alfa_p, Alfa_p1, Alfa_p2, xxx, yyy, R, p, x1, y1, mark As Object
		' (1000,500)-(9000,8500) is exactly the square around the 4000-unit circle centered at
		' (5000,4500).
		XSSS = 1000
		YSSS = 500
		XOO = 9000
		YOO = 8500
		n = 10000
		With mdraw
			.PicWidth = n
			.PicHeight = n
			.AddObject(4, XSSS, YSSS, XOO, YOO)
			
			.LineWidth = 0.25
			
			xscenter = 5000
			yscenter = 4500
			'1: grid 7.23.04
			radius = 40 * 100
			' Grid dots have radius 40 units.
			rad1 = radius / 100
			
			' Five grid dots per axis, at angles 30 to 150 degrees, mark inclination steps along
			' the horizontal and vertical diameters.
			For zz = 30 To 150 Step 30
				j2 = zz * PIE
				' DATA3 is radius minus the projected distance, rounded. At zz = 30 it is
				' Int(4000*(1-0.577)+0.5) = 1691, so the dot lands at x = 5000+4000-1691 = 7309.
				' At zz = 90 it is 4000, which puts the dot on the center.
				DATA3 = Int(radius * (1 - 1 / (1 + Math.Sin(j2)) * Math.Cos(j2)) + 0.5)
				DATA33 = DATA3
				' VB names ignore case, so xsss and ysss reuse XSSS and YSSS. The box values above
				' are no longer needed by this point.
				xsss = xscenter + radius - DATA33
				ysss = yscenter
				.AddObject(C_ObjectType.mc_Ellipse, xsss - rad1, ysss - rad1, xsss + rad1, ysss + rad1)
				.FillColor = Color.Black
				.LineColor = Color.Black
				.LineWidth = 0.25
				xsss = xscenter
				ysss = yscenter + radius - DATA33
                .AddObject(C_ObjectType.mc_Ellipse, xsss - rad1, ysss - rad1, xsss + rad1, ysss + rad1)
				.FillColor = Color.Black
				.LineColor = Color.Black
				.LineWidth = 0.25
			Next 
			
			' Ticks run inward 120 units (3% of the radius) from the rim.
			rad2 = radius * 3 / 100
			
			' 0 and 360 both run, so the tick at angle 0 is added twice.
			For j1 = 0 To 360 Step 30
				xx = xscenter + (radius - rad2) * Math.Cos(j1 * PIE)
				
				yy = yscenter + (radius - rad2) * Math.Sin(j1 * PIE)
				xsss = xscenter + radius * Math.Cos(j1 * PIE)
				ysss = yscenter + radius * Math.Sin(j1 * PIE)
				arr(0) = Int(CDbl(xx))
				arr(1) = Int(CDbl(yy))
				arr(2) = Int(CDbl(xsss))
				arr(3) = Int(CDbl(ysss))
				.SetParams(0, 2, arr, 0)
				.AddObject(1, Int(CDbl(xx)), Int(CDbl(yy)), arr(0), arr(1))
				.LineWidth = 0.25
			Next 
			
			'2. MeanDec_Inc (Demarcation plane 4.7.02)
            If intersect = 1 Then
                Dec_d = MeanDec - 90
                If Dec_d < 0 Then Dec_d = Dec_d + 360
                ' Inclination maps to a radial fraction. Inc 0 gives 1 (the rim), Inc 90 gives 0
                ' (the center), and Inc 60 gives 0.5/1.866 = 0.268, about 1072 units out.
                rr = 1 / (1 + Math.Abs(Math.Sin(MeanInc * PIE))) * Math.Cos(MeanInc * PIE)
                xx = Int(rr * radius * Math.Cos(Dec_d * PIE) + 0.5)
                yy = Int(rr * radius * Math.Sin(Dec_d * PIE) + 0.5)
                xx = xscenter + xx
                yy = yscenter + yy
                Dec_p = MeanDec * PIE
                Inc_p = MeanInc * PIE
                Alfa_p = MeanAlfa * PIE
                'Effects of bedding tilt on characteristic declination.
                'The Geophysical Journal of the Royal Astronomical
                'Society 1981 Oxford University Press
                If Inc_p < 0 Then Inc_p = -Inc_p
                ' The circle radius comes from alpha and |Inc|. For alpha 10 and Inc 60 it is
                ' 4000*0.174/(0.866+0.985) = 376 units. Both semi-axes use the same formula, so
                ' the shape is a circle.
                Alfa_p1 = radius * Math.Sin(Alfa_p) / (Math.Sin(Inc_p) + Math.Cos(Alfa_p))
                Alfa_p2 = radius * Math.Sin(Alfa_p) / (Math.Sin(Inc_p) + Math.Cos(Alfa_p))
                Dec_d = MeanDec - 90
                If Dec_d < 0 Then Dec_d = Dec_d + 360
                ' The center is recomputed from |Inc|, so an upward direction plots at the same
                ' spot as its downward mirror; only the marker colour tells them apart.
                rr = 1 / (1 + Math.Abs(Math.Sin(Inc_p))) * Math.Cos(Inc_p)
                xx = Int(rr * radius * Math.Cos(Dec_d * PIE) + 0.5)
                yy = Int(rr * radius * Math.Sin(Dec_d * PIE) + 0.5)
                xx = xscenter + xx
                yy = yscenter + yy
                xxx = radius * Math.Cos(Dec_d * PIE)
                yyy = radius * Math.Sin(Dec_d * PIE)
                ' R works out to radius because Cos² + Sin² = 1. It is the clipping limit for the
                ' confidence circle.
                R = Math.Sqrt(xxx * xxx + yyy * yyy)
                ' p = -1 means no pen position is held. The next point only becomes the start, so
                ' no segment is drawn into or out of the region beyond the rim.
                p = -1
                For i = 0 To 360 Step 2
                    xs = xx + Alfa_p1 * Math.Cos(i * PIE)
                    ys = yy + Alfa_p2 * Math.Sin(i * PIE)
                    If i = 0 Or p = -1 Then
                        p = 0
                        x1 = xs
                        y1 = ys
                    Else
                        ' A point outside the circle drops the pen without moving x1 and y1. The
                        ' next point then restarts the trace, which means a circle crossing the
                        ' rim is drawn as separate arcs.
                        If ((xs - xscenter) ^ 2 + (ys - yscenter) ^ 2) > (R ^ 2) Then
                            p = -1
                        Else
                            arr(0) = Int(CDbl(x1))
                            arr(1) = Int(CDbl(y1))
                            arr(2) = Int(CDbl(xs))
                            arr(3) = Int(CDbl(ys))
                            .SetParams(0, 2, arr, 0)
                            .AddObject(1, Int(CDbl(x1)), Int(CDbl(y1)), arr(0), arr(1))
                            .LineWidth = 0.25
                            x1 = xs
                            y1 = ys
                        End If
                    End If
                Next
                ' Positive inclination gets a blue square; zero or negative gets yellow.
                If MeanInc > 0 Then
                    Add_Object_Square(mdraw, xx, yy, RGB(0, 0, 255))
                Else
                    Add_Object_Square(mdraw, xx, yy, RGB(255, 255, 0))
                End If
            End If
			''''''''''' Princip_Line
			If alfa_show = 2 Then
				'two line setting; characteristic line of FINC() and
				'girdle line of FDEC() of a1,a2,a3 .Bedding plane can
				'indicated the relationship of Inc() and Dec() of IAFM sample
				'Bi  " fINC" filtered data
				'ellipses of FINC and FDEC
				For filt = 1 To flen
					' mark is passed to filter_line along with the index, and only lines it marks
					' True are drawn.
					filter_line(mark, filt)
					If mark = True Then
						
						Dec_d = fDEC(filt) - 90
						If Dec_d < 0 Then Dec_d = Dec_d + 360
						rr = 1 / (1 + Math.Abs(Math.Sin(fINC(filt) * PIE))) * Math.Cos(fINC(filt) * PIE)
						xx = Int(rr * radius * Math.Cos(Dec_d * PIE) + 0.5)
						yy = Int(rr * radius * Math.Sin(Dec_d * PIE) + 0.5)
						xx = xscenter + xx
						yy = yscenter + yy
						
						Dec_p = fDEC(filt) * PIE
						Inc_p = fINC(filt) * PIE
						Alfa_p = line_mad(filt) * PIE
						'Effects of bedding tilt on characteristic declination.
						'The Geophysical Journal of the Royal Astronomical
						'Society 1981 Oxford University Press
						If Inc_p < 0 Then Inc_p = -Inc_p
						
						Alfa_p1 = radius * Math.Sin(Alfa_p) / (Math.Sin(Inc_p) + Math.Cos(Alfa_p))
						Alfa_p2 = radius * Math.Sin(Alfa_p) / (Math.Sin(Inc_p) + Math.Cos(Alfa_p))
						
						Dec_d = fDEC(filt) - 90
						If Dec_d < 0 Then Dec_d = Dec_d + 360
						rr = 1 / (1 + Math.Abs(Math.Sin(Inc_p))) * Math.Cos(Inc_p)
						xx = Int(rr * radius * Math.Cos(Dec_d * PIE) + 0.5)
						yy = Int(rr * radius * Math.Sin(Dec_d * PIE) + 0.5)
						xx = xscenter + xx
						yy = yscenter + yy
						xxx = radius * Math.Cos(Dec_d * PIE)
						yyy = radius * Math.Sin(Dec_d * PIE)
						R = Math.Sqrt(xxx * xxx + yyy * yyy)
						
						' Only alpha values strictly between 1 and 30 get a circle, and filtered
						' lines get no center marker.
						If line_mad(filt) > 1 And line_mad(filt) < 30 Then
							p = -1
							For i = 0 To 360 Step 2
								xs = xx + Alfa_p1 * Math.Cos(i * PIE)
								ys = yy + Alfa_p2 * Math.Sin(i * PIE)
								
								If i = 0 Or p = -1 Then
									p = 0
									x1 = xs
									y1 = ys
								Else
									If ((xs - xscenter) ^ 2 + (ys - yscenter) ^ 2) > (R ^ 2) Then
										p = -1
									Else
										arr(0) = Int(CDbl(x1))
										arr(1) = Int(CDbl(y1))
										arr(2) = Int(CDbl(xs))
										arr(3) = Int(CDbl(ys))
										.SetParams(0, 2, arr, 0)
										.AddObject(1, Int(CDbl(x1)), Int(CDbl(y1)), arr(0), arr(1))
										.LineWidth = 0.25
										x1 = xs
										y1 = ys
									End If
								End If
							Next 
						End If
					End If
				Next 
			End If
			''''''''''''''''end of Princip_Line '''''''''
			''''''''''''''''3.Data_Plot'''''''''' Circle
			If datlen < 1 Then GoTo label29
			' xi and yi are filled from index 1, leaving slot 0 unused, and they hold indexes up
			' to 100.
			For filt = 1 To datlen
				
				Dec_d = DEC(filt) - 90
				If Dec_d < 0 Then Dec_d = Dec_d + 360
				rr = 1 / (1 + Math.Abs(Math.Sin(INC(filt) * PIE))) * Math.Cos(INC(filt) * PIE)
				xx = Int(rr * radius * Math.Cos(Dec_d * PIE) + 0.5)
				yy = Int(rr * radius * Math.Sin(Dec_d * PIE) + 0.5)
				xx = xscenter + xx
				yy = yscenter + yy
				
				xi(filt) = xx
				yi(filt) = yy
			Next 
			
			' Consecutive points are joined. When inclination changes sign (a zero value counts as
			' neither sign), the path is routed through a point on the rim, since the two points
			' lie on opposite hemispheres.
			For filt = 1 To datlen - 1
				' Line within data
				If (INC(filt) < 0 And INC(filt + 1) > 0) Or (INC(filt) > 0 And INC(filt + 1) < 0) Then
					' The rim point sits at the mean declination, turned 180 when that mean lies
					' over 90 degrees from both. For 350 and 10 the mean is 180 and both gaps are
					' 170, so it becomes 360. Then 360 - 90 = 270 puts the point at the top,
					' toward North.
					Dec_d = (DEC(filt) + DEC(filt + 1)) / 2
					If Math.Abs(Dec_d - DEC(filt)) > 90 And Math.Abs(Dec_d - DEC(filt + 1)) > 90 Then
						Dec_d = Dec_d + 180
						If Dec_d > 360 Then Dec_d = Dec_d - 360
					End If
					Dec_d = Dec_d - 90
					If Dec_d < 0 Then Dec_d = Dec_d + 360
					Inc_d = 0
					rr = 1 / (1 + Math.Abs(Math.Sin(Inc_d * PIE))) * Math.Cos(Inc_d * PIE)
					xx = Int(rr * radius * Math.Cos(Dec_d * PIE) + 0.5)
					yy = Int(rr * radius * Math.Sin(Dec_d * PIE) + 0.5)
					xx = xscenter + xx
					yy = yscenter + yy
					.AddObject(1, Int(xi(filt)), Int(yi(filt)), Int(CDbl(xx)), Int(CDbl(yy)))
					.LineWidth = 0.15
					.AddObject(1, Int(CDbl(xx)), Int(CDbl(yy)), Int(xi(filt + 1)), Int(yi(filt + 1)))
					.LineWidth = 0.15
				Else
					.AddObject(1, Int(xi(filt)), Int(yi(filt)), Int(xi(filt + 1)), Int(yi(filt + 1)))
					.LineWidth = 0.15
				End If
			Next 
			' Squares are added from last to first, so point 1 is added last. It is blue or yellow
			' by hemisphere, and the other points are black or white.
			For filt = datlen To 1 Step -1
				xx = xi(filt)
				yy = yi(filt)
				If INC(filt) > 0 Then
					If filt = 1 Then
                        Add_Object_Square(mdraw, xx, yy, RGB(0, 0, 255))
                    Else
                        Add_Object_Square(mdraw, xx, yy, RGB(0, 0, 0))
                    End If
				Else
					If filt = 1 Then
                        Add_Object_Square(mdraw, xx, yy, RGB(255, 255, 0))
                    Else
                        Add_Object_Square(mdraw, xx, yy, RGB(255, 255, 255))
                    End If
				End If
			Next 
			
			' The labels sit just outside the circle, whose top is y = 500 and bottom is y = 8500.
			' They are skipped when there is no data.
			.AddObject(C_ObjectType.mc_Text, xscenter - 250, 200, xscenter, 450)
			.CtlText = "North"
			.AddObject(C_ObjectType.mc_Text, xscenter - 250, 8500, xscenter, 8750)
			.CtlText = "South"
label29: 
		End With
	End Sub
	
End Module
