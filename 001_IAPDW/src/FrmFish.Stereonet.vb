' Draws an equal-angle stereonet of the filtered direction data into the MetaDraw control MDraw.
' It first draws a square border, inclination markers along two axes and rim ticks every 30
' degrees, then the data. Each direction is projected at a distance of cos I/(1+|sin I|) times
' IAPDW1.radius from the centre IAPDW1.xscenter/yscenter, which this routine writes before any
' projection uses it. IAPDW1.alfa_show and F_Test choose what else is drawn: a mean with its alpha
' circle, per-line circles from line_mad, or, in an F test, every point rotated so the mean sits
' at the centre.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form
	'Sub to create Fisherian plots in MetaDraw object MDraw
	
	
	Private Sub Stereo_Fisher_MD3(ByRef MeanDec As Object, ByRef MeanInc As Object, ByRef MeanAlfa As Object, ByRef MaxPlotAlfa As Object)
		Dim jj, iii, i As Integer
		Dim alfa As Double
		Dim s_size As Double
		Dim fish_line_on As Boolean
		Dim xx, yy, xo, yo, xo1, yo1 As Double
		Dim prev_x, prev_y As Single
		Dim pdec, R, Rm, rradm, b1r, b2r As Double
		Dim xmax, ymax, xmin, ymin As Object
		Dim MeanDec_in, MeanInc_in, MeanAlfa_in As Double
		Dim pic_size As Integer
		Dim phi1, theta, tick_len As Double
		Dim prev_state, angle As Integer
		Dim rot_inc, rot_dec, pt_inc, pt_dec, cx, cy, cz, new_dec, new_inc_r, new_inc As Double
		Dim polyline_2(4) As Short

		MDraw.Clear()

		' The drawing area runs from its own left edge to grid1, and down to 95% of the primary
		' screen height.
		MDraw.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(grid1.Left) - VB6.PixelsToTwipsX(MDraw.Left))
		MDraw.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) * 0.95 - VB6.PixelsToTwipsY(MDraw.Top))

        ' Both picture sizes come from the width, so the picture stays square.
        MDraw.PicXSize = VB6.PixelsToTwipsX(MDraw.Width)
        MDraw.PicYSize = VB6.PixelsToTwipsX(MDraw.Width)

		' Logical coordinates run from 0 to 10000 on both axes, and every position below is in
		' these units rather than pixels.
		pic_size = 10000 '  plot aspect
		MDraw.PicWidth = pic_size
		MDraw.PicHeight = pic_size

		' This 8000-unit square exactly encloses the circle of radius 4000 about (5000,4500) set
		' below, so the rim touches the border.
		xmin = 1000 : ymin = 500 : xmax = 9000 : ymax = 8500
		'  display picture border
		MDraw.AddObject(4, xmin, ymin, xmax, ymax)
		MDraw.LineWidth = 0.25
		'  initialise sizes
		IAPDW1.xscenter = 5000
		IAPDW1.yscenter = 4500
		IAPDW1.radius = 4000
		' With radius 4000, s_size is 40, so each marker square is 80 units wide.
		s_size = IAPDW1.radius / 100
		'  lazy way of getting mirrored values on the other side !!!!!!!!!!887
		For jj = 30 To 150 Step 30
			
			phi1 = jj * IAPDW1.PIE
			' radius - theta is the projected distance of inclination jj. For jj 30:
			' 4000*(1-0.866/1.5) is 1690.5, rounded to 1691, which puts the marker at x 7309. jj
			' 90 lands on the centre, and 120 and 150 have negative cosines, so they fall on the
			' opposite side.
			theta = Int(IAPDW1.radius * (1 - 1 / (1 + Math.Sin(phi1)) * Math.Cos(phi1)) + 0.5) ' general eq of cosine law of small circles
			
			xo = IAPDW1.xscenter + IAPDW1.radius - theta : yo = IAPDW1.yscenter
			
			MDraw.AddObject(4, xo - s_size, yo - s_size, xo + s_size, yo + s_size)
			MDraw.FillColor = System.Drawing.Color.Black
			MDraw.LineColor = System.Drawing.Color.Black
			MDraw.LineWidth = 0.25
			
			xo = IAPDW1.xscenter : yo = IAPDW1.yscenter + IAPDW1.radius - theta
			MDraw.AddObject(4, xo - s_size, yo - s_size, xo + s_size, yo + s_size)
			MDraw.FillColor = System.Drawing.Color.Black
			MDraw.LineColor = System.Drawing.Color.Black
			MDraw.LineWidth = 0.25
		Next jj
		'  plotting grid (csn be calkled some thing else - clear out function !!
		'  plot degree points only
		tick_len = IAPDW1.radius * 3 / 100
		' There are thirteen passes, each drawing a 120-unit tick inward from the rim; 0 and 360
		' draw the same tick.
		For iii = 0 To 360 Step 30
			xo = (IAPDW1.radius - tick_len) * Math.Cos(iii * IAPDW1.PIE) + IAPDW1.xscenter
			yo = (IAPDW1.radius - tick_len) * Math.Sin(iii * IAPDW1.PIE) + IAPDW1.yscenter
			xo1 = IAPDW1.radius * Math.Cos(iii * IAPDW1.PIE) + IAPDW1.xscenter
			yo1 = IAPDW1.radius * Math.Sin(iii * IAPDW1.PIE) + IAPDW1.yscenter
			
			polyline_2(0) = Int(xo)
			polyline_2(1) = Int(yo)
			polyline_2(2) = Int(xo1)
			polyline_2(3) = Int(yo1)
			
			MDraw.SetParams(0, 2, polyline_2, 0)
			
			MDraw.AddObject(1, Int(xo), Int(yo), polyline_2(0), polyline_2(1))
			MDraw.LineWidth = 0.25
		Next iii
		
		' new CODE to center mean in the correct way
		MeanDec_in = MeanDec
		MeanInc_in = MeanInc
		MeanAlfa_in = MeanAlfa
		
		If IAPDW1.alfa_show = 1 Or F_Test Then
			'  centre Fisher mean
			If F_Test Then  ' is an F test - show centred mean only
				' With inclination 90, R becomes 0 and the mean plots exactly at the centre; the
				' alpha is read from TextBox3 instead.
				MeanDec = 180
				MeanInc = 90
                MeanAlfa = Val(TextBox3.Text)
			End If
			' Subtracting 90 turns declination into a screen angle: declination 0 points up toward
			' the North label and 90 points right.
			pdec = MeanDec - 90
			If pdec < 0 Then pdec = pdec + 360
			' The absolute sine makes negative inclinations project inside the circle at the same
			' distance as their positive counterparts.
			R = 1 / (1 + Math.Abs(Math.Sin(MeanInc * IAPDW1.PIE))) * Math.Cos(MeanInc * IAPDW1.PIE)
			xx = Int(R * IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE) + 0.5)
			yy = Int(R * IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE) + 0.5)
			xo = IAPDW1.xscenter + xx
			yo = IAPDW1.yscenter + yy
			phi1 = MeanDec * IAPDW1.PIE
			theta = MeanInc * IAPDW1.PIE
			alfa = MeanAlfa * IAPDW1.PIE
            ' Negative inclinations use the same circle size as positive ones.
            If theta < 0 Then theta = 0 - theta
			' Both semi-axes are equal, so a circle is drawn. For alpha 10 at inclination 90:
			' 4000*0.1736/(1+0.9848) gives about 350.
			b1r = (IAPDW1.radius * Math.Sin(alfa)) / (Math.Sin(theta) + Math.Cos(alfa))
			b2r = (IAPDW1.radius * Math.Sin(alfa)) / (Math.Sin(theta) + Math.Cos(alfa))
			pdec = MeanDec - 90
			If pdec < 0 Then pdec = pdec + 360
			Rm = 1 / (1 + Math.Abs(Math.Sin(theta))) * Math.Cos(theta)
			xx = Int(Rm * IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE) + 0.5)
			yy = Int(Rm * IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE) + 0.5)
			xo = IAPDW1.xscenter + xx
			yo = IAPDW1.yscenter + yy
			
			xo1 = IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE)
			yo1 = IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE)
			' rradm always equals radius, because the cosine and sine terms squared sum to one.
			rradm = Math.Sqrt(xo1 * xo1 + yo1 * yo1)
			' The circle is traced in 2-degree steps. A segment is drawn from the previous point
			' only when the new point lies inside the primitive circle; an outside point resets
			' prev_state, so the next point starts a fresh run.
			prev_state = -1
			For angle = 0 To 360 Step 2
				xx = xo + b1r * Math.Cos(angle * IAPDW1.PIE)
				yy = yo + b2r * Math.Sin(angle * IAPDW1.PIE)
				If angle = 0 Or prev_state = -1 Then
					prev_state = 0
					prev_x = xx
					prev_y = yy
				Else
                    If ((xx - IAPDW1.xscenter) ^ 2 + (yy - IAPDW1.yscenter) ^ 2) > (rradm ^ 2) Then
						prev_state = -1
					Else
						' Inside base
						polyline_2(0) = Int(prev_x)
						polyline_2(1) = Int(prev_y)
						polyline_2(2) = Int(xx)
						polyline_2(3) = Int(yy)
                        MDraw.SetParams(0, 2, polyline_2, 0)
                        MDraw.AddObject(1, Int(prev_x), Int(prev_y), polyline_2(0), polyline_2(1))

                        MDraw.LineWidth = 0.25
                        prev_x = xx
                        prev_y = yy
					End If
				End If
			Next angle
			' In an F test MeanInc is still 90 at this point, so the centred mean is always blue.
			If MeanInc > 0 Then
				Call Add_Object_Square(xo, yo, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue))
			Else
				Call Add_Object_Square(xo, yo, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Yellow))
			End If
		End If
		If F_Test Then
			MeanDec = MeanDec_in
			MeanInc = MeanInc_in
			MeanAlfa = MeanAlfa_in
			' The rotation angles move the real mean to inclination 90, so each point is plotted
			' relative to it.
			rot_inc = (MeanInc + 90) * IAPDW1.PIE
			rot_dec = (360 - MeanDec) * IAPDW1.PIE
			For i = 1 To IAPDW1.flen
				Call IAPDW1.filter_line(fish_line_on, i)
				If fish_line_on Then
					pt_inc = (IAPDW1.fINC(i) + 90) * IAPDW1.PIE
					pt_dec = (360 - IAPDW1.fDEC(i)) * IAPDW1.PIE
					' cx, cy and cz are the Cartesian components of the point after rotating it by
					' rot_inc about the axis set by rot_dec.
					cx = Math.Sin(pt_inc) * Math.Cos(rot_inc) * Math.Cos(pt_dec - rot_dec) - Math.Cos(pt_inc) * Math.Sin(rot_inc)
					cy = Math.Sin(pt_inc) * Math.Sin(pt_dec - rot_dec)
					cz = Math.Sin(pt_inc) * Math.Sin(rot_inc) * Math.Cos(pt_dec - rot_dec) + Math.Cos(pt_inc) * Math.Cos(rot_inc)
					new_dec = Math.Atan(cy / cx) / IAPDW1.PIE
					' This expression is arccos(cz) written with an arctangent. For a point equal
					' to the mean, cz is 1 and the result is near 0.
					new_inc_r = -Math.Atan(cz / Math.Sqrt(-cz * cz + 1)) + 1.570795
					' After the later wrap above 360, positive cx adds 90 and negative cx adds
					' 270; cases where either component is 0 add 90.
					If cx > 0 And cy > 0 Then
						new_dec = new_dec + 90
					ElseIf cx < 0 And cy > 0 Then
						new_dec = new_dec + 270
					ElseIf cx > 0 And cy < 0 Then
						new_dec = new_dec + 450
					ElseIf cx < 0 And cy < 0 Then
						new_dec = new_dec + 270
					Else
						new_dec = new_dec + 90
					End If
					If new_dec > 360 Then new_dec = new_dec - 360
					pdec = new_dec
					' For a point equal to the mean, new_inc is about 90, so it plots at the
					' centre.
					new_inc = 90 - new_inc_r / IAPDW1.PIE
					pdec = new_dec - 90
					If pdec < 0 Then pdec = pdec + 360
					R = 1 / (1 + Math.Abs(Math.Sin(new_inc * IAPDW1.PIE))) * Math.Cos(new_inc * IAPDW1.PIE)
					xx = Int(R * IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE) + 0.5)
					yy = Int(R * IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE) + 0.5)
					xo = IAPDW1.xscenter + xx
					yo = IAPDW1.yscenter + yy
					' Black is used for positive new inclinations and white otherwise, matching
					' the unrotated plot below.
					If new_inc > 0 Then
						Call Add_Object_Square(xo, yo, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
					Else
						Call Add_Object_Square(xo, yo, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
					End If
				End If
			Next i
		Else
			' alfa_show 2 draws a confidence circle around each plotted line, using its line_mad
			' value as alpha.
			If IAPDW1.alfa_show = 2 Then
				For i = 1 To IAPDW1.flen
					Call IAPDW1.filter_line(fish_line_on, i)
					If fish_line_on Then
						pdec = IAPDW1.fDEC(i) - 90
						If pdec < 0 Then pdec = pdec + 360
						R = 1 / (1 + Math.Abs(Math.Sin(IAPDW1.fINC(i) * IAPDW1.PIE))) * Math.Cos(IAPDW1.fINC(i) * IAPDW1.PIE)
						xx = Int(R * IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE) + 0.5)
						yy = Int(R * IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE) + 0.5)
						xo = IAPDW1.xscenter + xx
						yo = IAPDW1.yscenter + yy
						phi1 = IAPDW1.fDEC(i) * IAPDW1.PIE
						theta = IAPDW1.fINC(i) * IAPDW1.PIE
						alfa = IAPDW1.line_mad(i) * IAPDW1.PIE
	                    If theta < 0 Then theta = 0 - theta
						b1r = (IAPDW1.radius * Math.Sin(alfa)) / (Math.Sin(theta) + Math.Cos(alfa))
						b2r = (IAPDW1.radius * Math.Sin(alfa)) / (Math.Sin(theta) + Math.Cos(alfa))
						pdec = IAPDW1.fDEC(i) - 90
						If pdec < 0 Then pdec = pdec + 360
						Rm = 1 / (1 + Math.Abs(Math.Sin(theta))) * Math.Cos(theta)
						xx = Int(Rm * IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE) + 0.5)
						yy = Int(Rm * IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE) + 0.5)
						xo = IAPDW1.xscenter + xx
						yo = IAPDW1.yscenter + yy
						
						xo1 = IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE)
						yo1 = IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE)
						rradm = Math.Sqrt(xo1 * xo1 + yo1 * yo1)
						' Only alphas above 1 and below MaxPlotAlfa get a circle; the others are
						' skipped.
						If IAPDW1.line_mad(i) > 1 And IAPDW1.line_mad(i) < MaxPlotAlfa Then
							prev_state = -1
							For angle = 0 To 360 Step 2
								xx = xo + b1r * Math.Cos(angle * IAPDW1.PIE)
								yy = yo + b2r * Math.Sin(angle * IAPDW1.PIE)
								If angle = 0 Or prev_state = -1 Then
									prev_state = 0
									prev_x = xx
									prev_y = yy
								Else
	                                If ((xx - IAPDW1.xscenter) ^ 2 + (yy - IAPDW1.yscenter) ^ 2) > (rradm ^ 2) Then
										prev_state = -1
									Else
										' Inside base
										polyline_2(0) = Int(prev_x)
										polyline_2(1) = Int(prev_y)
										polyline_2(2) = Int(xx)
										polyline_2(3) = Int(yy)
	                                    MDraw.SetParams(0, 2, polyline_2, 0)
	                                    MDraw.AddObject(1, Int(prev_x), Int(prev_y), polyline_2(0), polyline_2(1))

	                                    MDraw.LineWidth = 0.25
	                                    prev_x = xx
	                                    prev_y = yy
									End If
								End If
							Next angle
	                    End If
					End If
				Next i
			End If
			
			
			' Every line for which filter_line leaves fish_line_on True is plotted, black for
			' positive inclination and white otherwise.
			For i = 1 To IAPDW1.flen
				
				Call IAPDW1.filter_line(fish_line_on, i)
				
				If fish_line_on Then
					pdec = IAPDW1.fDEC(i) - 90
					If pdec < 0 Then pdec = pdec + 360
					R = 1 / (1 + Math.Abs(Math.Sin(IAPDW1.fINC(i) * IAPDW1.PIE))) * Math.Cos(IAPDW1.fINC(i) * IAPDW1.PIE)
					xx = Int(R * IAPDW1.radius * Math.Cos(pdec * IAPDW1.PIE) + 0.5)
					yy = Int(R * IAPDW1.radius * Math.Sin(pdec * IAPDW1.PIE) + 0.5)
					xo = IAPDW1.xscenter + xx
					yo = IAPDW1.yscenter + yy
					If IAPDW1.fINC(i) > 0 Then
						Call Add_Object_Square(xo, yo, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
					Else
						Call Add_Object_Square(xo, yo, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
					End If
				End If
			Next i
	        ' The labels sit just outside the border, above and below it, and are drawn only when
	        ' no F test is shown.
	        MDraw.AddObject(10, IAPDW1.xscenter - 250, 200, IAPDW1.xscenter, 450)
	        MDraw.CtlText = "North"
	        MDraw.AddObject(10, IAPDW1.xscenter - 250, 8500, IAPDW1.xscenter, 8750)
	        MDraw.CtlText = "South"
		End If
	End Sub
End Class
