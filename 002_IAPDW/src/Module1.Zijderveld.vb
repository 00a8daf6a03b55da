' Draws an orthogonal vector plot of the measurement steps on the MetaDraw control passed in,
' using the module's shared step arrays (DEC, INC, itt, a95) and settings (proj, fac, normal,
' linefind, showtext, xcenter, ycenter). Each step's direction becomes horizontal unit components,
' scaled by its intensity relative to step 1 and offset from the plot centre. Axes, optional fit
' or connecting lines, ticks and labels are added first, then a black square for each horizontal
' point and a white square for each vertical one. xcenter and ycenter may be changed by clamping.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module Module1

    Public Sub Zijder_MD3(ByRef mdraw As Object)
        Dim chr As Integer
        Dim chr1 As Object
        Dim i As Object
        Dim l As Object
        Dim k As Object
        Dim c As Object
        Dim j As Object
        Dim sa, sb, sc, sd, asci As Object
        Dim st As Object
        Dim q1 As Object
        Dim ss As Object
        Dim label1 As Object
        Dim Plabel As Object
        Dim ym, Ezz, ExZ, mh As Object
        Dim ax, bx, bxt, byt, bzt, azt As Object
        Dim powtick As Object
        Dim inttick As Integer
        Dim tickpos As Short
        Dim ticklen, nticks As Object
        Dim xtext As String
        Dim ytext As String
        Dim xsiz, phipro As Object
        Dim adecm03, LD As Object
        Dim idummy As Object
        Dim xtl As Double

        ' With no steps nothing is drawn and the control is not even made visible.
        If datlen < 1 Then Exit Sub

        mdraw.Visible = True
        ' Any error ends drawing with a message, leaving the objects added so far.
        Try
            mdraw.Clear()
            mdraw.PicXSize = VB6.PixelsToTwipsX(mdraw.Width())
            mdraw.PicYSize = VB6.PixelsToTwipsX(mdraw.Width())

            ' The canvas is a fixed 10000 units square: ticklen is 1% of it (100) and the margins
            ' bx and bzt are 5% (500), so ax and azt are 9500.
            asci = 10000
            mdraw.PicWidth = asci
            mdraw.PicHeight = asci

            mdraw.LineWidth = 0.25
            ticklen = asci / 100
            nticks = 100
            bx = ticklen * 5
            bzt = ticklen * 5
            ax = asci - bx
            azt = asci - bzt

            ' Clamps the shared plot centre into the margins, and the clamped value stays in
            ' xcenter and ycenter after this call.
            If xcenter > ax Then xcenter = ax
            If xcenter < bx Then xcenter = bx
            If ycenter > azt Then ycenter = azt
            If ycenter < bzt Then ycenter = bzt

            bxt = xcenter
            byt = ycenter
            ' Each declination is rotated by proj, wrapped into 0 to 360, then turned by 180. For
            ' example, DEC 10 with proj 0 gives 190, so XTT is cos 190° times cos INC, which is
            ' negative.
            For chr = 1 To datlen
                i = DEC(chr) - proj
                If i < 0 Then i = 360 + i
                i = i + 180
                If i > 360 Then i = i - 360
                XTT(chr) = (Math.Cos(i * PIE)) * Math.Cos(INC(chr) * PIE)
                yTT(chr) = (Math.Sin(i * PIE)) * Math.Cos(INC(chr) * PIE)
            Next chr

            ' Every step is scaled by st times itt(chr) divided by itt(1), so step 1 sits st times
            ' cos INC from the centre and a step at half its intensity sits half as far; itt(1)
            ' must be nonzero.
            st = nticks * fac
            q1 = MX
            j = my_Renamed
            k = bzt
            l = azt
            c = ycenter

            ' The horizontal axis spans the inner width at height c (ycenter); the vertical axis
            ' follows at xcenter.
            mdraw.AddObject(1, Int(bx), Int(c), Int(ax), Int(c))
            'vertical axes:

            mdraw.AddObject(1, Int(xcenter), Int(k), Int(xcenter), Int(l))

            For chr = 1 To datlen
                ss = (st / itt(1)) * itt(chr)
                Xx(chr) = ss * XTT(chr)
                Yy(chr) = ss * yTT(chr)
                zz(chr) = ss * ZtT(chr)
            Next chr


            'line-fit
            'best fit based along the x-axis
            If normal = 0 Then
                ' linefind picks line_fit or lnf_fit, the same choice as when normal is 2.
                If linefind = 0 Then
                    line_fit()
                Else
                    lnf_fit()
                End If
                'along y-axis
            ElseIf normal = (-1) Then
                ' Joins consecutive steps with datlen-1 segments in each projection, so a single
                ' step gets no lines; Z values are offset by ycenter as well, sharing the vertical
                ' axis with Y.
                For chr = 1 To datlen - 1
                    chr1 = Xx(chr) + xcenter
                    Plabel = Xx(chr + 1) + xcenter
                    ym = Yy(chr) + ycenter
                    label1 = Yy(chr + 1) + ycenter

                    Ezz = zz(chr) + ycenter
                    ExZ = zz(chr + 1) + ycenter

                    'Line from  -Xmax-Ymax -Xmax+Ymax (Z,Y)
                    mdraw.AddObject(1, Int(chr1), Int(ym), Int(Plabel), Int(label1))
                    mdraw.LineStyle = 1
                    mdraw.LineColor = System.Drawing.Color.Blue

                    'Line from -YMAX -ZMAX to -Y-Zmax  Z,Y
                    mdraw.AddObject(1, Int(chr1), Int(Ezz), Int(Plabel), Int(ExZ))

                    mdraw.LineStyle = 1
                    mdraw.LineColor = System.Drawing.Color.Blue

                Next chr


            End If

            ' normal 2 runs the fit and then also joins the steps exactly as in the -1 case.
            If normal = 2 Then


                If linefind = 0 Then
                    line_fit()
                Else
                    lnf_fit()
                End If

                For chr = 1 To datlen - 1
                    chr1 = Xx(chr) + xcenter
                    Plabel = Xx(chr + 1) + xcenter
                    ym = Yy(chr) + ycenter
                    label1 = Yy(chr + 1) + ycenter

                    Ezz = zz(chr) + ycenter
                    ExZ = zz(chr + 1) + ycenter

                    'Line from  -Xmax-Ymax -Xmax+Ymax (Z,Y)
                    mdraw.AddObject(1, Int(chr1), Int(ym), Int(Plabel), Int(label1))
                    mdraw.LineStyle = 1
                    mdraw.LineColor = System.Drawing.Color.Blue

                    'Line from -YMAX -ZMAX to -Y-Zmax  Z,Y
                    mdraw.AddObject(1, Int(chr1), Int(Ezz), Int(Plabel), Int(ExZ))

                    mdraw.LineStyle = 1
                    mdraw.LineColor = System.Drawing.Color.Blue


                Next chr


            End If

            idummy = 1
            For chr = 1 To datlen
                ' Picks the first step whose x falls inside the plot and off the centre (step 1 when
                ' none does); setting chr to datlen ends the loop early.
                If (xcenter + Xx(chr) > 0) And (xcenter + Xx(chr) < ax) And (Xx(chr) <> 0) Then
                    idummy = chr
                    chr = datlen
                End If

            Next chr
            ' Since Xx is ss times XTT and ss is st times itt over itt(1), xtl works out to st
            ' divided by itt(1), the drawing units per unit of intensity.
            xtl = (Xx(idummy) / (XTT(idummy) * itt(idummy)))

            LD = itt(idummy)

            ' Adding 0.4 before Int rounds up only from a fraction of .6, e.g. 345.6 gives 346.
            inttick = Int(LD + 0.4)

            'Calculate label distance for every 10 degrees
            powtick = Len(Str(inttick)) - 2
            ' powtick is one less than the digit count of inttick because Str puts a leading space
            ' before positive numbers. For LD 345.6, Str gives " 346", powtick is 2, and 34.56/100
            ' rounds to 0, so adecm03 falls back to 100; 346/100 exceeds 2, so 100 stays. For LD
            ' 1234 the spacing becomes 1000 and is halved to 500.
            adecm03 = LD / 10
            phipro = 10 ^ powtick
            adecm03 = adecm03 / phipro
            adecm03 = Int(adecm03 + 0.5) * phipro
            If adecm03 = 0 Then adecm03 = phipro

            ' Keeps the tick spacing smaller than the intensity it is derived from.
            If (adecm03 >= LD) Then adecm03 = adecm03 / 10

            If ((inttick / adecm03) <= 2) Then adecm03 = (adecm03 / 2)

            ' xsiz is the tick spacing in drawing units; ticks step outward from the centre in all
            ' four directions, and tickpos is Short, so positions are whole units.
            xsiz = adecm03 * xtl

            For tickpos = xcenter To ax Step xsiz
                mdraw.AddObject(1, Int(tickpos), Int(ycenter - (ticklen * 0.5)), Int(tickpos), Int(ycenter + (ticklen * 0.5)))
            Next

            For tickpos = xcenter To bx Step -xsiz
                mdraw.AddObject(1, Int(tickpos), Int(ycenter - (ticklen * 0.5)), Int(tickpos), Int(ycenter + (ticklen * 0.5)))
            Next
            For tickpos = ycenter To bzt Step -xsiz
                mdraw.AddObject(1, Int(xcenter - (ticklen * 0.5)), Int(tickpos), Int(xcenter + (ticklen * 0.5)), Int(tickpos))
            Next
            For tickpos = ycenter To azt Step xsiz
                mdraw.AddObject(1, Int(xcenter - (ticklen * 0.5)), Int(tickpos), Int(xcenter + (ticklen * 0.5)), Int(tickpos))
            Next

            ' Each type 10 object is followed by setting CtlText for it; this one, at the top left
            ' corner, shows the sample name and the tick spacing rounded to one decimal.
            mdraw.AddObject(CType(10, MetaDrawLib.C_ObjectType), 0, 0, (ticklen * 2), (ticklen * 2))
            ytext = "Sample: " & SAMPLE & "  (" & "Ticks:" & Trim(Str(CDbl(VB6.Format(adecm03, "0.0")))) & " mA/M" & ")"
            mdraw.CtlText = ytext
            mdraw.FontSize = 4
            ' Left end of the horizontal axis: compass letters for proj 180 or 270, otherwise the
            ' proj value itself.
            If (proj = 180) Then
                xtext = "S,S"
            ElseIf (proj = 270) Then
                xtext = "W,W"
            Else
                xtext = Str(proj)
            End If
            mdraw.AddObject(CType(10, MetaDrawLib.C_ObjectType), Int(bx - (ticklen * 4)), Int(c - ticklen), Int(bx), Int(c + ticklen))
            mdraw.CtlText = Trim(xtext)
            ' Top of the vertical axis: for other projections this is proj plus 90, wrapped past
            ' 360, so proj 300 gives 30.
            If proj = 180 Then
                xtext = "W,Up"
            ElseIf proj = 270 Then
                xtext = "N,Up"
            Else

                mh = proj + 90
                If mh > 360 Then mh = mh - 360
                xtext = Str(mh)
            End If


            mdraw.AddObject(CType(10, MetaDrawLib.C_ObjectType), Int(xcenter - (ticklen * 2)), Int(bzt - (ticklen * 3)), Int(xcenter), Int(bzt - ticklen))
            mdraw.CtlText = Trim(xtext)

            For chr = 1 To datlen

                ' The a95 angle of each step is converted with the same intensity-to-drawing scale
                ' as its point, and the result is kept in ex(chr).
                sa = Math.Tan(a95(chr) * PIE) * itt(chr) / 1.459
                sb = sa * 1.131
                sc = sb * st / itt(1)
                sd = sb * st / itt(1)
                ex(chr) = sc

                'xsymbols with calculated semi-axes of a 95% not corrected normalization
                chr1 = Xx(chr) + xcenter
                ym = Yy(chr) + ycenter
                Ezz = zz(chr) + ycenter

                ' When showtext is -1, each step's number is written just above and to the left of
                ' its horizontal point.
                If showtext = -1 Then
                    mdraw.AddObject(CType(10, MetaDrawLib.C_ObjectType), Int(chr1 - (ticklen * 1.5)), Int(ym - (ticklen * 1.5)), Int(chr1), Int((ym - ticklen)))
                    mdraw.CtlText = Trim(Str(chr))
                    mdraw.FontSize = 3
                End If

                'black squares (Y)
                Add_Object_SquareZIJ(mdraw, chr1, ym, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                'white squares(Z)

                Add_Object_SquareZIJ(mdraw, chr1, Ezz, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))

            Next chr

        Catch
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
    End Sub

End Module
