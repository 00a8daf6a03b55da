' Draws a stereographic net on the late-bound drawing object mdraw and plots one ordered series of
' directions on it. Stereo_MD3 clears the canvas and draws the equator circle, axis dots and rim
' ticks. It can add a small circle around a given mean pole and, when alfa_show is 2, one circle
' per filtered line. It then projects each DEC/INC pair, joins consecutive points in order, marks
' every point with a coloured square and writes the North and South labels. Centre, radius and the
' data arrays are module-level state shared with the rest of Module1.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Module Module1
    ''' <summary>
    ''' Only the intersect = 1 branch reads MeanDec, MeanInc and MeanAlfa; any other value skips the
    ''' mean-pole circle entirely.
    ''' </summary>
    Public Sub Stereo_MD3(ByRef mdraw As Object, ByRef MeanDec As Double, ByRef MeanInc As Double, ByRef MeanAlfa As Double, ByVal intersect As Integer)
        Dim zeroinc, dec_cir, inc_cir, ii, penup, vi, vj, ti, tj, gi As Object
        ' Holds one segment's endpoints as Short. Every value stored here is a point inside the
        ' 1000..9000 box, so it fits the Short range.
        Dim pc(4) As Short
        Dim decl, x1, y1, incl, alfa, r, xplus, yplus, boxbottom, radius_min, boxright, boxtop, boxleft As Object
        Dim rimx, rimy As Object
        Dim fa, fb, fin As Object

        Dim i, j As Single
        ' Projected points sit at indices 1..datlen; the arrays end at index 100, so datlen must
        ' not exceed 100.
        Dim xmdt1(100) As Double, ymdt1(100) As Double, xmdt2 As Object, ymdt2 As Object
        'Variables de la proyeccion estereografica de la mesodifabrica.


        'Pasar los datos direccionales a coordenadas.


        'Proyeccion estereografica MD
        boxleft = 1000
        ' The box is an 8000-unit square whose centre (5000, 4500) and half-width 4000 match
        ' xscenter, yscenter and radius below; changing one set without the other misaligns the
        ' net.
        boxtop = 500
        boxright = 9000
        boxbottom = 8500

        ' The net is drawn anew, so the sample opened before does not stay under it.
        mdraw.Clear()
        'Define canvas size
        mdraw.PicWidth = 10000
        mdraw.PicHeight = 10000

        'Draws the circumferences
        mdraw.AddObject(4, boxleft, boxtop, boxright, boxbottom)

        'Draws the principal axis
        mdraw.LineWidth = 0.25

        'Changes the coordinate reference

        'center of coordinates
        xscenter = 5000
        yscenter = 4500
        'Radio of equator circumference
        radius = 4000
        'Radio of small circumference
        radius_min = radius / 100

        ' Places dots along the right half of the horizontal axis and the lower half of the
        ' vertical axis, each x1 units in from the rim.
        For j = 30 To 150 Step 30
            gi = j * PIE

            ' Int(v + 0.5) rounds a positive v to the nearest whole unit, e.g. 3999.6 becomes
            ' 4000.
            x1 = Int(radius * (1 - 1 / (1 + Sin(gi)) * Cos(gi)) + 0.5)

            ' The vertical axis reuses the same distances, so both axes carry identical spacing.
            y1 = x1

            xplus = xscenter + radius - x1
            yplus = yscenter

            mdraw.AddObject(4, xplus - radius_min, yplus - radius_min, xplus + radius_min, yplus + radius_min)
            mdraw.FillColor = Color.Black
            mdraw.LineColor = Color.Black
            mdraw.LineWidth = 0.25

            xplus = xscenter
            yplus = yscenter + radius - y1


            mdraw.AddObject(4, xplus - radius_min, yplus - radius_min, xplus + radius_min, yplus + radius_min)
            mdraw.FillColor = Color.Black
            mdraw.LineColor = Color.Black
            mdraw.LineWidth = 0.25
        Next j

        ' Rim ticks run 120 units (3% of 4000) inward from the circle.
        radius_min = radius * 3 / 100

        ' Both 0 and 360 are included, so the tick at that angle is drawn twice.
        For j = 0 To 360 Step 30

            xplus = (radius - radius_min) * Cos(j * PIE) + xscenter
            yplus = (radius - radius_min) * Sin(j * PIE) + yscenter

            x1 = radius * Cos(j * PIE) + xscenter
            y1 = radius * Sin(j * PIE) + yscenter

            pc(0) = Int(xplus)
            pc(1) = Int(yplus)
            pc(2) = Int(x1)
            pc(3) = Int(y1)

            mdraw.SetParams(0, 2, pc, 0)
            'Inicio
            mdraw.AddObject(1, Int(xplus), Int(yplus), pc(0), pc(1))
            mdraw.LineWidth = 0.25
        Next j

        'Excluye el plano de la foliacion
        If intersect = 1 Then
            ' Subtracting 90 and projecting with Cos for x and Sin for y puts a declination of 0
            ' at (xscenter, yscenter - radius) = (5000, 500), the top rim beside the North label.
            decl = MeanDec - 90
            If decl < 0 Then decl = decl + 360
            ' Radial factor cos/(1 + |sin|): an inclination whose sine is ±1 lands on the centre,
            ' one whose sine is 0 lands on the rim. The Abs sends up and down directions of equal
            ' size to the same spot, so only the square's colour shows the sign.
            incl = 1 / (1 + Abs(Sin(MeanInc * PIE))) * Cos(MeanInc * PIE)
            xplus = Int(incl * radius * Cos(decl * PIE) + 0.5)
            yplus = Int(incl * radius * Sin(decl * PIE) + 0.5)

            vi = xscenter + xplus
            vj = yscenter + yplus

            dec_cir = MeanDec * PIE
            inc_cir = MeanInc * PIE
            alfa = MeanAlfa * PIE

            If inc_cir < 0 Then inc_cir = -(inc_cir)

            ' Radius of the small circle around the pole; an alfa of 0 gives 0. fa and fb are
            ' equal, so the trace below is a circle.
            fa = radius * (Sin(alfa)) / (Sin(inc_cir) + Cos(alfa))
            fb = radius * (Sin(alfa)) / (Sin(inc_cir) + Cos(alfa))

            'Reference
            decl = MeanDec - 90
            If decl < 0 Then decl = decl + 360
            incl = 1 / (1 + Abs(Sin(inc_cir))) * Cos(inc_cir)
            xplus = Int(incl * radius * Cos(decl * PIE) + 0.5)
            yplus = Int(incl * radius * Sin(decl * PIE) + 0.5)

            vi = xscenter + xplus
            vj = yscenter + yplus

            rimx = radius * Cos(decl * PIE)
            rimy = radius * Sin(decl * PIE)

            r = Sqrt(rimx * rimx + rimy * rimy)

            ' Starts with the pen up so the first point only sets the segment start.
            penup = -1

            ' 181 points 2 apart; 0 and 360 coincide, closing the loop.
            For ii = 0 To 360 Step 2

                x1 = vi + fa * Cos(ii * PIE)
                y1 = vj + fb * Sin(ii * PIE)

                If ii = 0 Or penup = -1 Then
                    penup = 0
                    ti = x1
                    tj = y1
                Else
                    ' Points outside the equator circle are skipped. penup=-1 makes the next inside
                    ' point start a new segment, so no chord is drawn across the outside. r always
                    ' equals radius.
                    If (((x1 - xscenter) ^ 2 + ((y1 - yscenter) ^ 2)) > (r ^ 2)) Then
                        penup = -1
                    Else

                        pc(0) = Int(ti)
                        pc(1) = Int(tj)
                        pc(2) = Int(x1)
                        pc(3) = Int(y1)

                        mdraw.SetParams(0, 2, pc, 0)
                        'Inicio
                        mdraw.AddObject(1, Int(ti), Int(tj), pc(0), pc(1))
                        mdraw.LineWidth = 0.25
                        ti = x1
                        tj = y1
                    End If
                End If

            Next

            ' A MeanInc of exactly 0 falls to the yellow branch.
            If MeanInc > 0 Then
                Add_Object_Square(mdraw, vi, vj, ColorTranslator.ToOle(Color.Blue))
            Else
                Add_Object_Square(mdraw, vi, vj, ColorTranslator.ToOle(Color.Yellow))
            End If

        End If
        ' filter_line sets fin for line i; only lines passing it are drawn, with the same circle
        ' construction as the mean pole but without a pole square.
        If alfa_show = 2 Then
            For i = 1 To flen
                filter_line(fin, i)
                If fin = True Then
                    decl = fDEC(i) - 90
                    If decl < 0 Then decl = decl + 360
                    incl = 1 / (1 + Abs(Sin(fINC(i) * PIE))) * Cos(fINC(i) * PIE)
                    xplus = Int(incl * radius * Cos(decl * PIE) + 0.5)
                    yplus = Int(incl * radius * Sin(decl * PIE) + 0.5)

                    vi = xscenter + xplus
                    vj = yscenter + yplus

                    dec_cir = fDEC(i) * PIE
                    inc_cir = fINC(i) * PIE
                    alfa = line_mad(i) * PIE

                    If inc_cir < 0 Then inc_cir = -(inc_cir)

                    fa = radius * (Sin(alfa)) / (Sin(inc_cir) + Cos(alfa))
                    fb = radius * (Sin(alfa)) / (Sin(inc_cir) + Cos(alfa))

                    'Reference
                    decl = fDEC(i) - 90
                    If decl < 0 Then decl = decl + 360
                    incl = 1 / (1 + Abs(Sin(inc_cir))) * Cos(inc_cir)
                    xplus = Int(incl * radius * Cos(decl * PIE) + 0.5)
                    yplus = Int(incl * radius * Sin(decl * PIE) + 0.5)

                    vi = xscenter + xplus
                    vj = yscenter + yplus

                    rimx = radius * Cos(decl * PIE)
                    rimy = radius * Sin(decl * PIE)

                    r = Sqrt(rimx * rimx + rimy * rimy)

                    ' Circles are drawn only for line_mad strictly between 1 and 30; other values
                    ' leave no mark for that line.
                    If (line_mad(i) > 1 And line_mad(i) < 30) Then
                        penup = -1
                        For ii = 0 To 360 Step 2
                            x1 = vi + fa * Cos(ii * PIE)
                            y1 = vj + fb * Sin(ii * PIE)

                            If ii = 0 Or penup = -1 Then
                                penup = 0
                                ti = x1
                                tj = y1
                            Else
                                If (((x1 - xscenter) ^ 2 + ((y1 - yscenter) ^ 2)) > (r ^ 2)) Then
                                    penup = -1
                                Else
                                    pc(0) = Int(ti)
                                    pc(1) = Int(tj)
                                    pc(2) = Int(x1)
                                    pc(3) = Int(y1)

                                    mdraw.SetParams(0, 2, pc, 0)
                                    'Inicio
                                    mdraw.AddObject(1, Int(ti), Int(tj), pc(0), pc(1))
                                    mdraw.LineWidth = 0.25
                                    ti = x1
                                    tj = y1
                                End If
                            End If

                        Next ii
                    End If

                End If
            Next i
        End If


        '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%

        '===========================================================================
        'Inicio Data
        '===========================================================================
        If datlen < 1 Then Exit Sub

        ' Fills xmdt1/ymdt1 with each point's projected position using the same projection as the
        ' pole above.
        For i = 1 To datlen

            decl = DEC(i) - 90
            If decl < 0 Then decl = decl + 360
            incl = 1 / (1 + Abs(Sin(INC(i) * PIE))) * Cos(INC(i) * PIE)
            xplus = Int(incl * radius * Cos(decl * PIE) + 0.5)
            yplus = Int(incl * radius * Sin(decl * PIE) + 0.5)


            vi = xscenter + xplus
            vj = yscenter + yplus

            xmdt1(i) = vi
            ymdt1(i) = vj

        Next

        For i = 1 To datlen - 1
            ' And binds tighter than Or, so this tests for a sign change between points i and i+1.
            ' A zero inclination on either side counts as no change and the pair is joined
            ' directly.
            If (INC(i) < 0 And INC(i + 1) > 0 Or INC(i) > 0 And INC(i + 1) < 0) Then

                ' Mean declination of the pair. If it lies over 90 from both, the pair straddles
                ' 0/360 and the mean is turned around: DEC 350 and 10 give 180, both differences
                ' are 170, so decl becomes 360 and then 270 after the shift below.
                decl = (DEC(i) + DEC(i + 1)) / 2

                If (Abs(decl - DEC(i)) > 90 And Abs(decl - DEC(i + 1)) > 90) Then
                    decl = decl + 180
                    If decl > 360 Then decl = decl - 360
                End If
                decl = decl - 90
                If decl < 0 Then decl = decl + 360

                zeroinc = 0

                ' An inclination of 0 gives a factor of exactly 1, so this crossing point lies on
                ' the rim.
                incl = 1 / (1 + Abs(Sin(zeroinc * PIE))) * Cos(zeroinc * PIE)
                xplus = Int(incl * radius * Cos(decl * PIE) + 0.5)
                yplus = Int(incl * radius * Sin(decl * PIE) + 0.5)

                vi = xscenter + xplus
                vj = yscenter + yplus

                ' The path is drawn in two halves through the rim point, so a sign change is shown
                ' as passing over the equator rather than cutting across the net.
                mdraw.AddObject(1, Int(xmdt1(i)), Int(ymdt1(i)), Int(vi), Int(vj))
                mdraw.LineWidth = 0.15

                mdraw.AddObject(1, Int(vi), Int(vj), _
                                Int(xmdt1(i + 1)), Int(ymdt1(i + 1)))

                mdraw.LineWidth = 0.15

            Else
                ' Points of the same sign are joined with one straight segment.
                mdraw.AddObject(1, Int(xmdt1(i)), Int(ymdt1(i)), Int(xmdt1(i + 1)), _
                Int(ymdt1(i + 1)))

                mdraw.LineWidth = 0.15
            End If
        Next

        'Coloca los PAMS
        'Pinta el polo principal.

        For i = datlen To 1 Step -1
            ' Squares are added from last to first, so the first point's square is added after all
            ' the others.
            xmdt2 = xmdt1(i)
            ymdt2 = ymdt1(i)
            ' Positive inclination uses blue for the first point and black for the rest; zero or
            ' negative uses yellow and white.
            If INC(i) > 0 Then
                If i = 1 Then
                    Add_Object_Square(mdraw, xmdt2, ymdt2, ColorTranslator.ToOle(Color.Blue))
                Else
                    Add_Object_Square(mdraw, xmdt2, ymdt2, ColorTranslator.ToOle(Color.Black))
                End If
            Else
                If i = 1 Then
                    Add_Object_Square(mdraw, xmdt2, ymdt2, ColorTranslator.ToOle(Color.Yellow))
                Else
                    Add_Object_Square(mdraw, xmdt2, ymdt2, ColorTranslator.ToOle(Color.White))
                End If
            End If
        Next

        'Labels de Ejes
        mdraw.AddObject(10, xscenter - 250, 200, xscenter, 450)
        ' The North label sits above the top rim at y 200..450; South sits below the box at
        ' 8500..8750.
        mdraw.CtlText = "North"

        mdraw.AddObject(10, xscenter - 250, 8500, xscenter, 8750)
        mdraw.CtlText = "South"

    End Sub
End Module
