' Draws one specimen's step data into the late-bound drawing object mdraw as a single page. The
' page holds a projection net of the step directions, an orthogonal vector plot, a text listing of
' each step and a plot of intensity against step value. Spool_Stereo_MD3 reads shared module
' arrays (DEC, INC, itt, felt, X5/Y5/Z5) for indices 1 to datlen, plus the view angle proj. It
' writes the scaled values back into the shared arrays XTT/yTT/ZtT and Xx/Yy/zz. The stages run in
' a fixed order and reuse the same scratch variables, so each stage resets what it needs. Vector
' lengths, tick sizes and the step plot are all scaled relative to itt(1).
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Module1

    Public Sub Spool_Stereo_MD3(ByVal mdraw As Object, ByRef MeanDec As Double, ByRef MeanInc As Double, ByRef MeanAlfa As Double, ByVal intersect As Integer)

        Dim tempmdl(4) As Short
        Dim i As Single
        Dim ll As Integer
        Dim E, kkpos, mynpos As Object
        Dim n, zstr, p9 As String
        Dim maxint, maxfel, max_thermal, max_af, trad, temp, tt, temp1, temp2, temp4 As Object
        Dim ss, ii, xpt, ypt, ff, ggg, ht, ld, IT1, lenabc, ic, rt As Object
        Dim p1, p2, t1, t2, xxxx As Double
        Dim r1, wmax, INTGR, pw As Integer
        Dim rhalf, dtot, mxx, myy, mxpos, myminpos, xxpos, yypos, nn1, dfg As Object
        Dim xx1, yy11, z1, z2, zIJK As Object
        ' Indices 0 to 100 are allocated and the loops fill from 1, so at most 100 steps fit.
        Dim temp_xx() As Double = New Double(100) {}
        Dim temp_xy() As Double = New Double(100) {}
        maxint = 1000
        maxfel = 500
        max_thermal = 9000
        max_af = 8500
        pw = 25000

        mdraw.PicWidth = pw
        mdraw.PicHeight = pw
        mdraw.AddObject(4, maxint, maxfel, max_thermal, max_af)
        mdraw.LineWidth = 0.25
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, 50, 50, 50, 50)
        ' nf becomes the title text and is also copied into SAMPLE.
        mdraw.CtlText = nf
        mdraw.FontSize = 4
        SAMPLE = nf
        ' The net's centre and radius are in drawing units; later panels use their own centres.
        xscenter = 5000
        yscenter = 4500
        radius = 4000
        trad = radius / 100
        ' The ring loop runs for i = 30, 60, 90, 120 and 150, five passes, each adding one dot on
        ' the horizontal diameter and one on the vertical.
        i = 30
Startring:  ''Change to draw only a portion of the net

        tt = i * PIE
        ' tt is radius minus the projected distance radius*cos/(1+sin), rounded, so temp1 ends up
        ' offset from the centre by exactly that distance; angles past 90 give a negative cosine
        ' and land on the other side of the centre.
        tt = Int(radius * (1 - 1 / (1 + Math.Sin(tt)) * Math.Cos(tt)) + 0.5)
        temp = tt
        temp1 = xscenter + radius - temp
        temp2 = yscenter
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdEllipse, temp1 - trad, temp2 - trad, temp1 + trad, temp2 + trad)
        mdraw.FillColor = Color.Black
        mdraw.LineColor = Color.Black
        mdraw.LineWidth = 0.25
        temp1 = xscenter
        temp2 = yscenter + radius - tt
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdEllipse, temp1 - trad, temp2 - trad, temp1 + trad, temp2 + trad)
        mdraw.FillColor = Color.Black
        mdraw.LineColor = Color.Black
        mdraw.LineWidth = 0.25
        i = i + 30
        If i > 150 Then GoTo Endring
        GoTo Startring

Endring:
        ' 3% of the radius, which is 120 for a radius of 4000.
        temp4 = (radius * 3) / 100     ''Center Hole
        i = 0
' i runs 0 to 360 in steps of 30, thirteen passes (0 and 360 coincide), pairing a rim point with
' one 3% inside it.
LoopHole:
        ss = (radius - temp4) * Math.Cos(i * PIE) + xscenter
        ii = (radius - temp4) * Math.Sin(i * PIE) + yscenter
        xpt = (radius * Math.Cos(i * PIE)) + xscenter
        ypt = (radius * Math.Sin(i * PIE)) + yscenter

        ' tempmdl is Short, and these coordinates stay below about 9000, within its range.
        tempmdl(0) = Int(ss)
        tempmdl(1) = Int(ii)
        tempmdl(2) = Int(xpt)
        tempmdl(3) = Int(ypt)
        Call mdraw.SetParams(0, 2, tempmdl, 0)
        mdraw.AddObject(1, Int(ss), Int(ii), tempmdl(0), tempmdl(1))
        mdraw.LineWidth = 0.25
        i = i + 30
        If i > 360 Then GoTo Endreach
        GoTo LoopHole
Endreach:       ''End of Center Hole

        ' With no data the empty net is still left on the page.
        If datlen < 1 Then Exit Sub

        For i = 1 To datlen   'fill arrays for drawing
            ' The 90 shift puts declination 0 at E = 270, where the sine is -1, so north plots
            ' above the centre next to the "North" label; declination 90 gives E = 0 and plots to
            ' the right.
            E = DEC(i) - 90
            If E < 0 Then
                E = E + 360
            End If
            ' The abs folds both hemispheres inside the circle, and inclination 0 gives a factor
            ' of 1, on the rim.
            ypt = 1 / (1 + Math.Abs(Math.Sin(INC(i) * PIE))) * Math.Cos(INC(i) * PIE)
            ss = Int(ypt * radius * Math.Cos(E * PIE) + 0.5)
            ii = Int(ypt * radius * Math.Sin(E * PIE) + 0.5)
            ff = xscenter + ss
            ggg = yscenter + ii
            temp_xx(i) = ff
            temp_xy(i) = ggg
        Next

        '....................
        '..draw lines here...
        '....................
        For i = 1 To datlen - 1
            ' A crossing needs strictly opposite signs, so a step at exactly zero inclination is
            ' joined directly.
            If ((INC(i) < 0) And (INC(i + 1) > 0)) Or ((INC(i) > 0) And (INC(i + 1) < 0)) Then
                E = (DEC(i) + DEC(i + 1)) / 2
                ' This handles wrap-around: DEC 350 and 10 average to 180, 170 from both, so E
                ' becomes 360, which equals north.
                If Math.Abs(E - DEC(i)) > 90 And Math.Abs(E - DEC(i + 1)) > 90 Then
                    E = E + 180
                    If E > 360 Then
                        E = E - 360
                    End If
                End If
                E = E - 90
                If E < 0 Then
                    E = E + 360
                End If
                ' Inclination 0 puts the bend point on the rim, so the segment passes through the
                ' primitive circle where the path changes hemisphere.
                t1 = 0
                ypt = 1 / (1 + Math.Abs(Math.Sin(t1 * PIE))) * Math.Cos(t1 * PIE)
                ss = Int(ypt * radius * Math.Cos(E * PIE) + 0.5)
                ii = Int(ypt * radius * Math.Sin(E * PIE) + 0.5)
                ff = xscenter + ss
                ggg = yscenter + ii
                mdraw.AddObject(1, Int(temp_xx(i)), Int(temp_xy(i)), Int(ff), Int(ggg))
                mdraw.LineWidth = 0.15
                mdraw.AddObject(1, Int(ff), Int(ggg), Int(temp_xx(i + 1)), Int(temp_xy(i + 1)))
                mdraw.LineWidth = 0.15
            Else
                mdraw.AddObject(1, Int(temp_xx(i)), Int(temp_xy(i)), Int(temp_xx(i + 1)), Int(temp_xy(i + 1)))
                mdraw.LineWidth = 0.15
            End If
        Next i

        '..................................
        '..draw symbols here
        '.................................

        For i = datlen To 1 Step -1
            ff = temp_xx(i)
            ggg = temp_xy(i)
            If INC(i) > 0 Then
                If i = 1 Then
                    Add_Object_Square(mdraw, ff, ggg, ColorTranslator.ToOle(Color.Blue))
                Else
                    Add_Object_Square(mdraw, ff, ggg, ColorTranslator.ToOle(Color.Black))
                End If
            Else
                If i = 1 Then
                    Add_Object_Square(mdraw, ff, ggg, ColorTranslator.ToOle(Color.Yellow))
                Else
                    Add_Object_Square(mdraw, ff, ggg, ColorTranslator.ToOle(Color.White))
                End If
            End If
        Next i
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, xscenter - 250, 200, xscenter, 450)
        mdraw.CtlText = "North"
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, xscenter - 250, 8500, xscenter, 8750)
        mdraw.CtlText = "South"
        ''''
        ''''..................................
        ''''..  Equal Area Projection
        ''''.................................

        ''...correct for density...
        For ll = 1 To datlen
            ' Components are divided by their intensities, so itt must be nonzero; XTT and yTT are
            ' recomputed from direction below, leaving ZtT = Z5/itt.
            XTT(ll) = X5(ll) / itt(ll)
            yTT(ll) = Y5(ll) / itt(ll)
            ZtT(ll) = Z5(ll) / itt(ll)
        Next ll

        ' Orthogonal plot layout: trad is 150, so the axes run from temp = 10750 to ggg = 24250
        ' across and from temp1 = 750 to nn1 = 10000 down.
        pw = 15000
        xcenter = 17500
        ycenter = 5000
        trad = pw / 100
        rhalf = 100
        temp = 10000 + trad * 5
        temp1 = trad * 5
        ggg = 25000 - trad * 5
        nn1 = 10000

        xxpos = xcenter
        yypos = ycenter
        For ll = 1 To datlen
            ' kkpos = DEC - proj + 180, wrapped; DEC equal to proj gives 180 and plots at the left
            ' axis end, where proj is labelled, and DEC = proj + 90 gives 270 and plots upward,
            ' where proj+90 is labelled.
            kkpos = DEC(ll) - proj
            If kkpos < 0 Then
                kkpos = 360 + kkpos
            End If
            kkpos = kkpos + 180
            If kkpos > 360 Then
                kkpos = kkpos - 360
            End If
            XTT(ll) = Math.Cos(kkpos * PIE) * Math.Cos(INC(ll) * PIE)
            yTT(ll) = Math.Sin(kkpos * PIE) * Math.Cos(INC(ll) * PIE)
        Next ll
        ' dtot = 150*fac is the drawn length of the first step's vector.
        dtot = (rhalf * fac) * 1.5
        mxx = MX
        myy = my_Renamed
        mxpos = temp1
        myminpos = nn1
        mynpos = ycenter
        mdraw.AddObject(1, Int(temp), Int(mynpos), Int(ggg), Int(mynpos))
        mdraw.LineWidth = 0.15
        mdraw.AddObject(1, Int(xcenter), Int(mxpos), Int(xcenter), Int(myminpos))
        mdraw.LineWidth = 0.15
        For ll = 1 To datlen
            ' Scaling by itt/itt(1) restores each step's relative size, so zz works out to
            ' dtot/itt(1) times Z5.
            dfg = (dtot / itt(1)) * itt(ll)
            Xx(ll) = dfg * XTT(ll)
            Yy(ll) = dfg * yTT(ll)
            zz(ll) = dfg * ZtT(ll)
        Next ll
        ' Two dashed blue paths: the horizontal projection (Xx,Yy) and the vertical projection
        ' (Xx,zz), sharing one origin.
        For ll = 1 To datlen - 1
            xpt = Xx(ll) + xcenter
            xx1 = Xx(ll + 1) + xcenter
            ypt = Yy(ll) + ycenter
            yy11 = Yy(ll + 1) + ycenter
            z1 = zz(ll) + ycenter
            z2 = zz(ll + 1) + ycenter
            mdraw.AddObject(1, Int(xpt), Int(ypt), Int(xx1), Int(yy11))
            mdraw.LineStyle = MetaDrawLib.C_LineStyle.mdDash
            mdraw.LineColor = Color.Blue
            mdraw.LineWidth = 0.15
            mdraw.AddObject(1, Int(xpt), Int(z1), Int(xx1), Int(z2))
            mdraw.LineStyle = MetaDrawLib.C_LineStyle.mdDash
            mdraw.LineColor = Color.Blue
            mdraw.LineWidth = 0.15

        Next ll
        ' Picks the first point whose x falls between 0 and the right axis end; setting ll to
        ' datlen ends the loop after that pass.
        For ll = 1 To datlen
            If xcenter + Xx(ll) > 0 And xcenter + Xx(ll) < ggg Then
                ic = ll
                ll = datlen
            End If
NoPointMinX:
        Next
        ' Xx = dtot/itt(1)*itt*XTT, so xxxx is dtot/itt(1), drawing units per intensity unit; it
        ' needs XTT(ic) nonzero.
        xxxx = Xx(ic) / (XTT(ic) * itt(ic))
        IT1 = itt(ic)
        INTGR = Int(IT1 + 0.4)
        ' Str prefixes a space for non-negative values, so lenabc is the digit count minus one;
        ' IT1 = 345 gives ht = 100 and ld = 100, while IT1 = 150 gives 100 then halves to 50.
        lenabc = Len(Str(INTGR)) - 2
        ld = IT1 / 10
        ht = 10 ^ lenabc
        ld = ld / ht
        ld = Int(ld + 0.5) * ht
        If ld = 0 Then
            ld = ht
        End If
        If ld >= IT1 Then
            ld = ld / 10
        End If
        If INTGR / ld <= 2 Then
            ld = ld / 2
        End If
        ' yy11 is the tick spacing in drawing units; the four loops step outward from the origin
        ' to each axis end and need it positive.
        yy11 = ld * xxxx
        For i = xcenter To ggg Step yy11
            mdraw.AddObject(1, Int(i), Int(ycenter - trad * 0.5), Int(i), Int(ycenter + trad * 0.5))
            mdraw.LineWidth = 0.15
        Next i
        For i = xcenter To temp Step -yy11
            mdraw.AddObject(1, Int(i), Int(ycenter - trad * 0.5), Int(i), Int(ycenter + trad * 0.5))
            mdraw.LineWidth = 0.15
        Next i
        For i = ycenter To temp1 Step -yy11
            mdraw.AddObject(1, Int(xcenter - trad * 0.5), Int(i), Int(xcenter + trad * 0.5), Int(i))
            mdraw.LineWidth = 0.15
        Next i
        For i = ycenter To nn1 Step yy11
            mdraw.AddObject(1, Int(xcenter - trad * 0.5), Int(i), Int(xcenter + trad * 0.5), Int(i))
            mdraw.LineWidth = 0.15
        Next i
        ''''..label the radius lines...
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, temp, 50, temp, 50)
        zstr = "Ticks:" + Trim(Str(CDbl(VB6.Format(ld, "0.0")))) + " mA/M"
        mdraw.CtlText = zstr
        mdraw.FontSize = 3
        ' Labels for the left and top axis ends; any other proj prints its value, and the top
        ' label wraps, so proj 300 gives 30.
        If proj = 180 Then
            p9 = "S,S"
        ElseIf proj = 270 Then
            p9 = "W,W"
        Else
            p9 = Str(proj)
        End If
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, Int(temp - (trad * 4)), Int(mynpos - trad), Int(temp), Int(mynpos + trad))
        mdraw.CtlText = Trim(p9)
        If proj = 180 Then
            p9 = "W,Up"
        ElseIf proj = 270 Then
            p9 = "N,Up"
        Else
            rt = proj + 90
            If rt > 360 Then
                rt = rt - 360
            End If
            p9 = Str(rt)
        End If
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, Int(xcenter - (trad * 2)), Int(temp1 - (trad * 3)), Int(xcenter), Int(temp1 - trad))
        mdraw.CtlText = Trim(p9)
        ' Black squares mark horizontal-plane points and white squares vertical-plane points.
        For ll = 1 To datlen
            xpt = Xx(ll) + xcenter
            ypt = Yy(ll) + ycenter
            zIJK = zz(ll) + ycenter
            Add_Object_SquareZIJ(mdraw, xpt, ypt, ColorTranslator.ToOle(Color.Black))
            mdraw.LineWidth = 0.15
            Add_Object_SquareZIJ(mdraw, xpt, zIJK, ColorTranslator.ToOle(Color.White))
            mdraw.LineWidth = 0.15
        Next ll

        ''''''..............
        For ll = 1 To datlen
            ' One listing row per step, 200 units apart starting at y 9200, with intensity also as
            ' a percent of the first step.
            n = felt(ll) & "      DEC = " & Format(DEC(ll), "0.0") & "      INC = " _
                & Format(INC(ll), "0.0") _
                & "      INT = " & Format(itt(ll), "0.0") & "       INT(%) = " _
                & Format(itt(ll) / itt(1) * 100, "0.0")
            mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, 10000, 9000 + ll * 200, 10000, 9000 + ll * 200)
            mdraw.CtlText = n
            mdraw.FontSize = 2
        Next ll
        ' Step-plot axes: x from 500 to 9000 along y 13500, and y from 13500 up to 9000.
        mdraw.AddObject(1, Int(500.0), Int(13500.0), Int(9000.0), Int(13500.0))
        mdraw.LineWidth = (0.15)
        mdraw.AddObject(1, Int(500.0), Int(9000.0), Int(500.0), Int(13500.0))
        mdraw.LineWidth = (0.15)

        ''''''............................................
        ''''.....Step Plot......XValue in Upper...
        ''''''............................................
        If felt(datlen) > 250 Then
            wmax = 700
            r1 = 100
        Else
            wmax = 200
            r1 = 10
        End If
        For ll = 1 To datlen - 1   ''End points for plot only
            ' Half of itt(1) plots at 13500 - 2250 = 11250; felt 350 with wmax 700 plots at x
            ' 4750.
            t1 = 13500 - (itt(ll) / itt(1)) * 4500
            p1 = 500 + (felt(ll) / wmax) * 8500
            t2 = 13500 - (itt(ll + 1) / itt(1)) * 4500
            p2 = 500 + (felt(ll + 1) / wmax) * 8500
            mdraw.AddObject(1, Int(p1), Int(t1), Int(p2), Int(t2))
            mdraw.LineWidth = 0.15
        Next ll
        For ll = 1 To datlen ''dots at all the points
            t1 = 13500 - (itt(ll) / itt(1)) * 4500
            p1 = 500 + (felt(ll) / wmax) * 8500
            Add_Object_SquareZIJ(mdraw, p1, t1, ColorTranslator.ToOle(Color.Black))
            mdraw.LineWidth = 0.15
        Next ll
        For i = 0 To wmax Step r1 ''tic "|" marks for x-axis
            p1 = 500 + (i / wmax) * 8500
            mdraw.AddObject(1, Int(p1), Int(13500 - trad * 0.5), Int(p1), Int(13500 + trad * 0.5))
            mdraw.LineWidth = 0.15
        Next i

        ' Eleven ticks, 450 apart, each 10% of itt(1).
        For i = 13500 To 9000 Step -450
            mdraw.AddObject(1, Int(500 - trad * 0.5), Int(i), Int(500 + trad * 0.5), Int(i))
            mdraw.LineWidth = 0.15
        Next i
        ''''''..............
        ''''''.....100% Label...
        ''''''..............
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, 50, 8500, 50, 8500)
        mdraw.CtlText = "100%"
        mdraw.FontSize = 3
        mdraw.AddObject(MetaDrawLib.C_ObjectType.mdText, 9100, 13400, 9100, 13400)
        mdraw.CtlText = wmax
        mdraw.FontSize = 3
    End Sub


End Module
