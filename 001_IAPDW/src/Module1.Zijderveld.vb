' Draws an orthogonal vector-endpoint plot of a step series onto a MetaDraw control whose
' coordinates span a 10000 by 10000 square. Each step's declination is rotated by proj and
' combined with its inclination into horizontal components, which are then scaled by the step's
' intensity relative to step 1. Zijder_MD3 depends on module state set elsewhere: datlen, DEC,
' INC, itt, a95, proj, fac, normal, linefind, showtext and the vertical array ZtT, which is read
' but not filled here. It also rewrites the shared arrays XTT, yTT, Xx, Yy, zz and ex and may
' clamp xcenter and ycenter.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.math
Imports MetaDrawLib
Partial Module Module1

     ''' <summary>
     ''' Needs datlen of at least 1 and arrays indexed from 1 to datlen; mdraw is late-bound, so a
     ''' wrong member name fails only when it runs.
     ''' </summary>
     Public Sub Zijder_MD3(ByRef mdraw As Object)
        If datlen < 1 Then Exit Sub
        Dim refstep As Object
        Dim b As Integer
        Dim a As Object
        Dim ca As Object
        Dim c As Object
        Dim e As Object
        Dim i As Object
        Dim a2, a3, a4, a5 As Object, a6 As Object
        Dim a7 As Object
        mdraw.Visible = True

        ' Any exception ends the drawing with a message, leaving the objects already added on the
        ' control.
        Try
            mdraw.Clear()
            ' Both sizes are taken from the control's width, so the output area is square.
            mdraw.PicXSize = VB6.PixelsToTwipsX(mdraw.Width)
            mdraw.PicYSize = VB6.PixelsToTwipsX(mdraw.Width)
            Dim picwidth As Object = 10000
            mdraw.PicWidth = picwidth
            mdraw.PicHeight = picwidth
            mdraw.LineWidth = 0.25

            Dim textsize As Object
            Dim firstds As Object
            Dim scaleds As Double
            textsize = picwidth / 100
            firstds = 100
            Dim picx As Object 'for pic boundary
            Dim picy As Object
            Dim deltax As Object 'for dec-lines and r-vectors
            Dim deltay As Object
            Dim firstlen As Object


            ' Margins of five text heights (500 units) leave room for labels, so the centre is
            ' clamped into 500 to 9500 on each axis.
            picx = textsize * 5
            picy = textsize * 5
            deltax = picwidth - picx
            deltay = picwidth - picy
            If xcenter > deltax Then xcenter = deltax
            If xcenter < picx Then xcenter = picx
            If ycenter > deltay Then ycenter = deltay
            If ycenter < picy Then ycenter = picy

            For b = 1 To datlen
                ' Rotates by the projection and flips by 180 into the range 0 to 360; for example,
                ' DEC 30 and proj 90 give -60, then 300, then 480, then 120.
                i = DEC(b) - proj
                If i < 0 Then i = 360 + i
                i = i + 180
                If i > 360 Then i = i - 360
                ' PIE scales degrees for Cos and Sin; cos(INC) reduces each direction to its
                ' horizontal share.
                XTT(b) = Cos(i * PIE) * Cos(INC(b) * PIE)
                yTT(b) = Sin(i * PIE) * Cos(INC(b) * PIE)
            Next b


            ' Step 1 is drawn this far from the centre, for example 2000 units when fac is 10.
            firstlen = firstds * fac
            a = picy
            e = deltay
            c = ycenter

            ' The two axes cross at (xcenter, ycenter).
            mdraw.AddObject(1, Int(picx), Int(c), Int(deltax), Int(c)) 'horizontal mark line
            mdraw.AddObject(1, Int(xcenter), Int(a), Int(xcenter), Int(e)) 'vertical mark line

            For b = 1 To datlen
                ' Each step is scaled by its intensity relative to step 1, so step 1 always lands
                ' firstlen from the centre; with fac = 20, itt(1) = 50 and itt(b) = 25, ca = 1000.
                ca = (firstlen / itt(1)) * itt(b)
                Xx(b) = ca * XTT(b)
                Yy(b) = ca * yTT(b)
                zz(b) = ca * ZtT(b)
            Next b
            ' normal 0 only runs a fit, -1 only joins consecutive points, and 2 does both; any
            ' other value does neither.
            If normal = 0 Then
                If linefind = 0 Then
                    line_fit()
                Else
                    lnf_fit()
                End If
            ElseIf normal = -1 Then
                ' Joins each step to the next in both the Yy plot and the zz plot; both plots
                ' share the same x values.
                For b = 1 To datlen - 1
                    a2 = Xx(b) + xcenter
                    a3 = Xx(b + 1) + xcenter
                    a4 = Yy(b) + ycenter
                    a5 = Yy(b + 1) + ycenter
                    a6 = zz(b) + ycenter
                    a7 = zz(b + 1) + ycenter
                    mdraw.AddObject(1, Int(a2), Int(a4), Int(a3), Int(a5))
                    mdraw.LineStyle = C_LineStyle.Dot
                    mdraw.LineColor = Color.Blue
                    mdraw.AddObject(1, Int(a2), Int(a6), Int(a3), Int(a7))
                    mdraw.LineStyle = C_LineStyle.Dot
                    mdraw.LineColor = Color.Blue
                Next b

            End If
            If normal = 2 Then
                If linefind = 0 Then
                    line_fit()
                Else
                    lnf_fit()
                End If
                For b = 1 To datlen - 1
                    a2 = Xx(b) + xcenter
                    a3 = Xx(b + 1) + xcenter
                    a4 = Yy(b) + ycenter
                    a5 = Yy(b + 1) + ycenter
                    a6 = zz(b) + ycenter
                    a7 = zz(b + 1) + ycenter
                    mdraw.AddObject(1, Int(a2), Int(a4), Int(a3), Int(a5))
                    mdraw.LineStyle = C_LineStyle.Dot
                    mdraw.LineColor = Color.Blue
                    mdraw.AddObject(1, Int(a2), Int(a6), Int(a3), Int(a7))
                    mdraw.LineStyle = C_LineStyle.Dot
                    mdraw.LineColor = Color.Blue
                Next b
            End If
            refstep = 1
            For b = 1 To datlen
                ' Takes the first step whose x position lies inside the picture and off the centre
                ' (step 1 when none does); setting b to datlen ends the loop after it.
                If xcenter + Xx(b) > 0 And xcenter + Xx(b) < deltax And Xx(b) <> 0 Then
                    '------------------------24 Sept 2002 Upgrade inserted to improve basic program--------
                    refstep = b
                    '------------------------------------------------------------------------------------
                    b = datlen
                End If
            Next b
            ' Since Xx = XTT * itt * firstlen / itt(1), this ratio gives drawing units per unit of
            ' intensity, used to space the ticks.
            scaleds = Xx(refstep) / (XTT(refstep) * itt(refstep))
            '*** all above added 10/15/90  ***
            'labels on x-axis

            Dim ittval As Object
            Dim inttick As Integer
            Dim ts As Object
            Dim tl As Object
            Dim n1 As Object
            Dim tickpos As Short


            Dim startp As Object

            ' Tick spacing is a rounded tenth of the reference intensity. For 37.2: inttick is 37,
            ' and Str gives " 37", so tl is 1; 3.72/10 rounds to 0, so ts falls back to 10. Since
            ' 37/10 is more than 2, ts stays 10.
            ittval = itt(refstep)
            inttick = Int(ittval + 0.4)
            ' Str puts a leading space before a positive number, so this is the digit count minus
            ' one.
            tl = Len(Str(inttick)) - 2
            ts = ittval / 10
            n1 = 10 ^ tl
            ts = ts / n1
            ts = Int(ts + 0.5) * n1
            If ts = 0 Then ts = n1
            ' The two halvings keep at least two ticks inside the reference intensity.
            If ts >= ittval Then ts = ts / 10
            If inttick / ts <= 2 Then ts = ts / 2

            ' Converts the intensity spacing into drawing units; the four loops then step outward
            ' from the centre to each margin.
            startp = ts * scaleds
            For tickpos = xcenter To deltax Step startp
                mdraw.AddObject(1, Int(tickpos), Int(ycenter - textsize * 0.5), Int(tickpos), Int(ycenter + textsize * 0.5))
            Next
            For tickpos = xcenter To picx Step -startp
                mdraw.AddObject(1, Int(tickpos), Int(ycenter - textsize * 0.5), Int(tickpos), Int(ycenter + textsize * 0.5))
            Next
            For tickpos = ycenter To picy Step -startp
                mdraw.AddObject(1, Int(xcenter - textsize * 0.5), Int(tickpos), Int(xcenter + textsize * 0.5), Int(tickpos))
            Next
            For tickpos = ycenter To deltay Step startp
                mdraw.AddObject(1, Int(xcenter - textsize * 0.5), Int(tickpos), Int(xcenter + textsize * 0.5), Int(tickpos))
            Next

            ' Title box in the top-left corner, showing the tick spacing to one decimal.
            mdraw.AddObject(C_ObjectType.Text, 0, 0, textsize * 2, textsize * 2)
            'the following strings put label in corner

            Dim ks As String
            ks = "Sample: " & SAMPLE & "  (Ticks:" & Trim(Str(CDbl(VB6.Format(ts, "0.0")))) & " mA/M)"
            mdraw.CtlText = ks
            mdraw.FontSize = 4
            Dim a0 As String
            ' Labels the left end of the horizontal axis with the projection azimuth and the top
            ' of the vertical axis with the azimuth plus 90, wrapped; proj 300 gives 390, shown as
            ' 30. Projections 180 and 270 get letter labels instead.
            If proj = 180 Then
                a0 = "S,S"
            ElseIf proj = 270 Then
                a0 = "W,W"
            Else
                a0 = Str(proj)
            End If

            mdraw.AddObject(C_ObjectType.Text, Int(picx - textsize * 4), Int(c - textsize), Int(picx), Int(c + textsize))
            mdraw.CtlText = Trim(a0)
            Dim az As Object
            If proj = 180 Then
                a0 = "W,Up"
            ElseIf proj = 270 Then
                a0 = "N,Up"
            Else
                az = proj + 90
                If az > 360 Then az = az - 360
                a0 = Str(az)
            End If
            mdraw.AddObject(C_ObjectType.Text, Int(xcenter - textsize * 2), Int(picy - textsize * 3), Int(xcenter), Int(picy - textsize))
            mdraw.CtlText = Trim(a0)

            Dim b1 As Object
            Dim b2 As Object
            For b = 1 To datlen
                ' Uses the same firstlen / itt(1) scale as the points, so ex(b) is the error radius
                ' in drawing units; the net factor 1.131 / 1.459 is about 0.775.
                b1 = Tan(a95(b) * PIE) * itt(b) / 1.459
                ' Stored in ex for use elsewhere; this method only computes it.
                b2 = b1 * 1.131
                e = b2 * firstlen / itt(1)
                ex(b) = e
                a2 = Xx(b) + xcenter
                a4 = Yy(b) + ycenter
                a6 = zz(b) + ycenter
                ' Step numbers are placed just above and to the left of each horizontal point.
                If showtext = True Then
                    mdraw.AddObject(C_ObjectType.Text, Int(a2 - textsize * 1.5), Int(a4 - textsize * 1.5), Int(a2), Int(a4 - textsize))
                    mdraw.CtlText = Trim(Str(b))
                    mdraw.FontSize = 3
                End If
                ' Black squares mark the Yy points and white squares the zz points, both at the
                ' same x.
                Add_Object_SquareZIJ(mdraw, a2, a4, ColorTranslator.ToOle(Color.Black))
                Add_Object_SquareZIJ(mdraw, a2, a6, ColorTranslator.ToOle(Color.White))
            Next b
        Catch exc As Exception
            ' Shows the message and returns.
            MsgBox(exc.Message, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
    End Sub

  
End Module
