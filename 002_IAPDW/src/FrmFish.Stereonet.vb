' Draws an equal-angle stereonet of declination/inclination directions onto the MDraw canvas
' inside FrmFish. Stereo_Fisher_MD3 first sizes the canvas and lays down a fixed background in a
' 10000-unit logical space: the primitive circle, dots at 30-degree steps along both diameters,
' and rim ticks. The form-level alfa_show and F_Test flags then choose what goes on top: a mean
' direction with its confidence circle, a circle for each point sized from line_mad, or a rotated
' view where every direction is re-expressed relative to the mean. Data come from the form-level
' arrays fDEC, fINC and line_mad, indexed 1 to flen, and a record is drawn only when filter_line
' sets its flag to True.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmFish
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mean arguments are ByRef. In F_Test mode they are overwritten to draw the reference
    ''' circle and then restored, so the caller gets its values back. MaxPlotAlfa is an exclusive
    ''' upper bound for the point circles drawn when alfa_show is 2.
    ''' </summary>
    Private Sub Stereo_Fisher_MD3(ByRef MeanDec As Object, ByRef MeanInc As Object, ByRef MeanAlfa As Object, ByRef MaxPlotAlfa As Object)

        Dim LAMBDA, FISHK, PHI As Double
        Dim NV(4) As Short
        Dim PLUNGE, DECLIN, PHI1, DECMEAN, PHI2 As Double
        Dim JJ As Double
        Dim TERM As Double
        Dim xsize, xsize2, ssize, ssize2 As Object
        Dim DX, DY, XVAL, YVAL, ZVAL As Double
        Dim MinXval, MinYval As Double
        Dim XPREV, YPREV As Single
        Dim Filterit As Boolean
        Dim slope, slope2, X_R, Y_R As Double
        Dim rlong, rlat, rdist As Double
        Dim var4, var5 As Double
        Dim Plungei As Double
        Dim Ix As Integer
        Dim Lambda2, m, i As Integer


        'Draw a back surface to draw on later
        MDraw.Clear()
        ' The round trip through twips leaves the width at the pixel gap between MDraw's left edge
        ' and grid1's left edge, so the canvas fills the space beside the grid. The height runs
        ' from the canvas top to 95 percent of the primary screen height.
        MDraw.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(grid1.Left) - VB6.PixelsToTwipsX(MDraw.Left))
        MDraw.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) * 0.95 - VB6.PixelsToTwipsY(MDraw.Top))
        MDraw.PicXSize = VB6.PixelsToTwipsX(MDraw.Width)
        ' Both picture sizes come from the width, so the drawing stays square and circles are not
        ' stretched.
        MDraw.PicYSize = VB6.PixelsToTwipsX(MDraw.Width)
        Dim myright As Integer
        myright = 10000
        ' All coordinates below are in this 10000 by 10000 logical space, whatever the pixel size.
        MDraw.PicWidth = myright
        MDraw.PicHeight = myright
        xsize = 1000
        xsize2 = 500
        ssize = 9000
        ssize2 = 8500
        ' The box spans 1000..9000 by 500..8500, which gives centre (5000, 4500) and half-size
        ' 4000. That is the same centre and radius assigned just below, so this outlines the
        ' primitive circle.
        MDraw.AddObject(4, xsize, xsize2, ssize, ssize2)
        MDraw.LineWidth = 0.25

        ' xscenter, yscenter and radius are form-level values and must be set here before any
        ' projection in this method reads them.
        xscenter = 5000
        yscenter = 4500
        radius = 4000

        'Draw a few circles
        Dim cir As Double
        ' Dot radius of 40 units, 1 percent of the net radius.
        cir = radius / 100
        For m = 30 To 150 Step 30
            'small circles east
            TERM = m * PIE
            ' Distance from the rim to the projected position of angle m, using the equal-angle
            ' factor cos/(1+sin). For m=30 it is 4000*(1-0.866/1.5)=1690, so the dot sits at
            ' x=7310. m=90 gives 4000, the centre, and m=150 gives 6310, so x=2690.
            TERM = Int(radius * (1.0 - 1.0 / (1.0 + Math.Sin(TERM)) * Math.Cos(TERM)) + 0.5)
            MinXval = TERM
            DX = xscenter + radius - MinXval
            DY = yscenter
            MDraw.AddObject(4, (DX - cir), DY - cir, DX + cir, DY + cir)
            MDraw.FillColor = Color.Black
            MDraw.LineColor = Color.Black
            MDraw.LineWidth = 0.25

            ' The same distances are reused along the vertical diameter, measured up from the
            ' bottom of the circle.
            DX = xscenter
            DY = (yscenter + radius) - TERM
            MDraw.AddObject(4, (DX - cir), DY - cir, DX + cir, DY + cir)
            MDraw.FillColor = Color.Black
            MDraw.LineColor = Color.Black
            MDraw.LineWidth = 0.25
        Next m
        'big circle
        Dim cir2 As Double
        ' Ticks run inward 120 units, 3 percent of the radius, from the rim.
        cir2 = radius * 3 / 100
        ' This loop makes thirteen passes, and the pass at 360 repeats the 0 position.
        For m = 0 To 360 Step 30
            XVAL = (radius - cir2) * Math.Cos(m * PIE) + xscenter
            YVAL = (radius - cir2) * Math.Sin(m * PIE) + yscenter
            DX = radius * Math.Cos(m * PIE) + xscenter
            DY = radius * Math.Sin(m * PIE) + yscenter
            'Draw it.
            NV(0) = Int(XVAL)
            NV(1) = Int(YVAL)
            NV(2) = Int(DX)
            NV(3) = Int(DY)
            ' The inner and outer end points are packed into NV and handed to SetParams as a
            ' two-point set before AddObject is called with code 1.
            MDraw.SetParams(0, 2, NV, 0)
            MDraw.AddObject(1, Int(XVAL), Int(YVAL), NV(0), NV(1))
            MDraw.LineWidth = 0.25
        Next m
        'End of background

        DECMEAN = MeanDec
        PHI2 = MeanInc
        JJ = MeanAlfa

        If alfa_show = 1 Or F_Test Then
            'Plot the mean
            If F_Test = True Then
                ' In F_Test mode the mean is drawn at declination 180, inclination 90, which is
                ' the centre of the net. Its circle size comes from TextBox3.
                MeanDec = 180
                MeanInc = 90
                MeanAlfa = Val(TextBox3.Text)
            End If
            ' Shifting declination by -90 puts declination 0 at angle 270. That gives a negative y
            ' offset, so it plots at the top under the North label; declination 90 plots to the
            ' right.
            PHI1 = MeanDec - 90
            If PHI1 < 0 Then PHI1 = PHI1 + 360
            X_R = 1 / (1 + Math.Abs(Math.Sin(MeanInc * PIE))) * Math.Cos(MeanInc * PIE)
            XVAL = Int(X_R * radius * Math.Cos(PHI1 * PIE) + 0.5)
            YVAL = Int(X_R * radius * Math.Sin(PHI1 * PIE) + 0.5)
            MinXval = xscenter + XVAL
            MinYval = yscenter + YVAL
            var4 = MeanDec * PIE
            var5 = MeanInc * PIE
            LAMBDA = MeanAlfa * PIE
            ' Using the absolute inclination puts negative inclinations at the same position as
            ' positive ones; only the square's colour tells them apart.
            If var5 < 0 Then var5 = -var5
            ' This is the projected radius of a cone of half-angle alfa around the mean.
            ' Inclination 90 and alfa 10 give 4000*0.1736/(1+0.9848)=350, which is 4000*tan(5
            ' degrees). The two slopes are equal, so the outline is a circle.
            slope = radius * Math.Sin(LAMBDA) / (Math.Sin(var5) + Math.Cos(LAMBDA))
            slope2 = radius * Math.Sin(LAMBDA) / (Math.Sin(var5) + Math.Cos(LAMBDA))
            PHI1 = MeanDec - 90
            If PHI1 < 0 Then PHI1 = PHI1 + 360
            ' The radius factor cos(I)/(1+sin I) equals tan(45-I/2): inclination 0 gives 1 (the
            ' rim) and 90 gives 0 (the centre). Declination 0 with inclination 0 becomes (5000,
            ' 500).
            X_R = 1 / (1 + Math.Abs(Math.Sin(var5))) * Math.Cos(var5)
            XVAL = Int(X_R * radius * Math.Cos(PHI1 * PIE) + 0.5)
            YVAL = Int(X_R * radius * Math.Sin(PHI1 * PIE) + 0.5)
            MinXval = xscenter + XVAL
            MinYval = yscenter + YVAL

            'translate
            X_R = radius * Math.Cos(PHI1 * PIE)
            Y_R = radius * Math.Sin(PHI1 * PIE)
            ' rdist works out to radius, so the test below asks whether an outline point falls
            ' outside the primitive circle.
            rdist = Math.Sqrt(X_R * X_R + Y_R * Y_R)
            Ix = -1
            ' 181 points at 2-degree steps close the outline. A point outside the net sets Ix to
            ' -1, so the next point inside starts afresh instead of being joined across the rim.
            For Lambda2 = 0 To 360 Step 2
                DX = MinXval + slope * Math.Cos(Lambda2 * PIE)
                DY = MinYval + slope2 * Math.Sin(Lambda2 * PIE)
                If Lambda2 = 0 Or Ix = -1 Then
                    Ix = 0
                    XPREV = DX
                    YPREV = DY
                Else
                    If (((DX - xscenter) ^ 2 + (DY - yscenter) ^ 2) > rdist ^ 2) Then
                        Ix = -1
                    Else
                        '-----------------
                        NV(0) = Int(XPREV)
                        NV(1) = Int(YPREV)
                        NV(2) = Int(DX)
                        NV(3) = Int(DY)
                        MDraw.SetParams(0, 2, NV, 0)
                        MDraw.AddObject(1, Int(XPREV), Int(YPREV), NV(0), NV(1))
                        MDraw.LineWidth = 0.25
                        '-----------------
                        XPREV = DX
                        YPREV = DY
                    End If
                End If
            Next Lambda2
            ' Positive inclination gives a blue square; zero or negative gives yellow.
            If MeanInc > 0 Then
                Add_Object_Square(MinXval, MinYval, ColorTranslator.ToOle(System.Drawing.Color.Blue))
            Else
                Add_Object_Square(MinXval, MinYval, ColorTranslator.ToOle(System.Drawing.Color.Yellow))
            End If

        End If

        If F_Test Then
            MeanDec = DECMEAN
            MeanInc = PHI2
            MeanAlfa = JJ

            ' Each direction, like the mean, becomes inclination+90 and 360-declination in radians
            ' and is rotated so the mean becomes vertical. A direction equal to the mean gives
            ' X=0, Y=0, Z=1, which maps to inclination 90: the net centre, where the reference
            ' circle was drawn.
            LAMBDA = (MeanInc + 90) * PIE
            DECMEAN = (360 - MeanDec) * PIE

            For i = 1 To flen
                filter_line(Filterit, i)
                If (Filterit = True) Then
                    FISHK = (fINC(i) + 90) * PIE
                    PHI = (360 - fDEC(i)) * PIE
                    XVAL = Math.Sin(FISHK) * Math.Cos(LAMBDA) * Math.Cos(PHI - DECMEAN) - Math.Cos(FISHK) * Math.Sin(LAMBDA)
                    YVAL = Math.Sin(FISHK) * Math.Sin(PHI - DECMEAN)
                    ZVAL = Math.Sin(FISHK) * Math.Sin(LAMBDA) * Math.Cos(PHI - DECMEAN) + Math.Cos(FISHK) * Math.Cos(LAMBDA)

                    DECLIN = Math.Atan(YVAL / XVAL) / PIE
                    ' Atan of Z/sqrt(1-Z^2) is arcsin Z, so PLUNGE is about pi/2 minus arcsin Z,
                    ' in radians.
                    PLUNGE = -Math.Atan(ZVAL / Math.Sqrt(-ZVAL * ZVAL + 1)) + 1.570795
                    ' Atan only covers -90..90, so an offset is added by quadrant. After wrapping,
                    ' X>0 ends in 0..180 and X<0 in 180..360. For X=1, Y=1 the result is
                    ' 45+90=135; for X=1, Y=-1 it is -45+450=405, wrapped to 45.
                    If (XVAL > 0# And YVAL > 0#) Then
                        DECLIN = DECLIN + 90
                    ElseIf (XVAL < 0# And YVAL > 0#) Then
                        DECLIN = DECLIN + 270
                    ElseIf (XVAL > 0 And YVAL < 0) Then
                        DECLIN = DECLIN + 450
                    ElseIf (XVAL < 0# And YVAL < 0#) Then
                        DECLIN = DECLIN + 270
                    Else
                        DECLIN = DECLIN + 90
                    End If
                    If (DECLIN > 360) Then DECLIN = DECLIN - 360

                    PHI1 = DECLIN
                    ' Converts back to degrees as 90 minus the angle from vertical, which equals
                    ' arcsin Z, the rotated inclination.
                    Plungei = 90 - PLUNGE / PIE
                    PHI1 = DECLIN - 90
                    If PHI1 < 0 Then PHI1 = PHI1 + 360

                    'translate
                    X_R = 1 / (1 + Math.Abs(Math.Sin(Plungei * PIE))) * Math.Cos(Plungei * PIE)
                    XVAL = Int(X_R * radius * Math.Cos(PHI1 * PIE) + 0.5)
                    YVAL = Int(X_R * radius * Math.Sin(PHI1 * PIE) + 0.5)
                    MinXval = xscenter + XVAL
                    MinYval = yscenter + YVAL
                    If Plungei > 0 Then Add_Object_Square(MinXval, MinYval, ColorTranslator.ToOle(System.Drawing.Color.Black)) Else Add_Object_Square(MinXval, MinYval, ColorTranslator.ToOle(System.Drawing.Color.White))
                End If
            Next i

            ' Leaves the method, so F_Test mode draws no point circles, no unrotated points and no
            ' North/South labels.
            GoTo FINITO

        End If
        '-------------------------------------------------
        If alfa_show = 2 Then
            For i = 1 To flen

                filter_line(Filterit, i)
                If Filterit = True Then

                    PHI1 = fDEC(i) - 90
                    If PHI1 < 0 Then PHI1 = PHI1 + 360
                    'translate
                    X_R = 1 / (1 + Math.Abs(Math.Sin(fINC(i) * PIE))) * Math.Cos(fINC(i) * PIE)
                    XVAL = Int(X_R * radius * Math.Cos(PHI1 * PIE) + 0.5)
                    YVAL = Int(X_R * radius * Math.Sin(PHI1 * PIE) + 0.5)
                    MinXval = xscenter + XVAL
                    MinYval = yscenter + YVAL

                    'ELLIPSE
                    var4 = fDEC(i) * PIE
                    var5 = fINC(i) * PIE
                    LAMBDA = (line_mad(i)) * PIE
                    If var5 < 0 Then var5 = -var5
                    slope = radius * Math.Sin(LAMBDA) / (Math.Sin(var5) + Math.Cos(LAMBDA))
                    slope2 = radius * Math.Sin(LAMBDA) / (Math.Sin(var5) + Math.Cos(LAMBDA))
                    PHI1 = fDEC(i) - 90
                    If PHI1 < 0 Then PHI1 = PHI1 + 360
                    'translate
                    X_R = 1 / (1 + Math.Abs(Math.Sin(var5))) * Math.Cos(var5)
                    XVAL = Int(X_R * radius * Math.Cos(PHI1 * PIE) + 0.5)
                    YVAL = Int(X_R * radius * Math.Sin(PHI1 * PIE) + 0.5)
                    MinXval = xscenter + XVAL
                    MinYval = yscenter + YVAL

                    rlong = radius * Math.Cos(PHI1 * PIE)
                    rlat = radius * Math.Sin(PHI1 * PIE)
                    rdist = Math.Sqrt(rlong * rlong + rlat * rlat)
                    ' A circle is drawn only when line_mad is strictly between 1 and MaxPlotAlfa.
                    ' The record's square is still plotted in the next loop.
                    If ((line_mad(i) > 1) And (line_mad(i) < MaxPlotAlfa)) Then
                        Ix = -1
                        For Lambda2 = 0 To 360 Step 2
                            DX = MinXval + slope * Math.Cos(Lambda2 * PIE)
                            DY = MinYval + slope2 * Math.Sin(Lambda2 * PIE)
                            If Lambda2 = 0 Or Ix = -1 Then
                                Ix = 0
                                XPREV = DX
                                YPREV = DY
                            Else
                                If (((DX - xscenter) ^ 2 + (DY - yscenter) ^ 2) > rdist ^ 2) Then
                                    Ix = -1
                                Else
                                    '-----------------
                                    NV(0) = Int(XPREV)
                                    NV(1) = Int(YPREV)
                                    NV(2) = Int(DX)
                                    NV(3) = Int(DY)
                                    MDraw.SetParams(0, 2, NV, 0)
                                    MDraw.AddObject(1, Int(XPREV), Int(YPREV), NV(0), NV(1))
                                    MDraw.LineWidth = 0.25
                                    '-----------------
                                    XPREV = DX
                                    YPREV = DY
                                End If
                            End If
                        Next Lambda2
                    End If

                End If
            Next i
        End If

        'Plot the points
        For i = 1 To flen
            filter_line(Filterit, i)
            If (Filterit = True) Then
                PHI1 = fDEC(i) - 90
                If PHI1 < 0 Then PHI1 = PHI1 + 360
                'translate
                X_R = 1 / (1 + Math.Abs(Math.Sin(fINC(i) * PIE))) * Math.Cos(fINC(i) * PIE)
                XVAL = Int(X_R * radius * Math.Cos(PHI1 * PIE) + 0.5)
                YVAL = Int(X_R * radius * Math.Sin(PHI1 * PIE) + 0.5)
                MinXval = xscenter + XVAL
                MinYval = yscenter + YVAL
                ' Positive inclination is black; zero or negative is white.
                If fINC(i) > 0 Then
                    Add_Object_Square(MinXval, MinYval, ColorTranslator.ToOle(System.Drawing.Color.Black))
                Else
                    Add_Object_Square(MinXval, MinYval, ColorTranslator.ToOle(System.Drawing.Color.White))
                End If
            End If
        Next i

        'Draw the compass
        MDraw.AddObject(10, (xscenter - 250), 200, xscenter, 450)
        MDraw.CtlText = "North"
        MDraw.AddObject(10, (xscenter - 250), 8500, xscenter, 8750)
        MDraw.CtlText = "South"

FINITO:

    End Sub

End Class
