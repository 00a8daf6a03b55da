' Draws one sample's step data onto a MetaDraw canvas as three panels: a polar net of DEC and INC,
' an orthogonal projection of the step vectors, and a text table with an intensity curve. All
' input comes from shared fields and arrays on IAPDW1, indexed 1 to datlen. The routine also
' writes XTT, yTT, ZtT, Xx, Yy and zz there as working storage. The net is placed in the upper
' left, the projection to its right around (17500, 5000), and the table and curve below the net.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.DateAndTime
Partial Module Module1

    ''' <summary>
    ''' Builds the plot in a canvas of 25000 by 25000 units, and every coordinate is truncated with
    ''' Int before it goes to AddObject. When datlen is below 1, only the frame and the net grid are
    ''' drawn.
    ''' </summary>
    Sub Spool_Stereo_MD3(ByVal mdraw As Object, ByRef MeanDec As Double, ByRef MeanInc As Double, ByRef MeanAlfa As Double, ByVal intersect As Integer)
        '*************************************************************************************
        '* MAIN PLOT ROUTINE OF THE STEREONET                                                *
        '*************************************************************************************
        Dim J As Object
        Dim b As Single
        Dim k As Integer
        Dim xxI(4) As Short
        Dim ycen As Object
        Dim tI As Object
        Dim obl As Object
        Dim MFD As String
        Dim az As Object
        Dim dotr As Object
        Dim n1 As Object
        Dim frameX1 As Object
        Dim frameY1 As Object
        Dim frameX2 As Object
        Dim frameY2 As Object
        Dim minor As Object
        Dim x1 As Double
        Dim x2 As Double
        Dim feltstep As Integer
        Dim m As Integer
        Dim zeroInc As Object
        Dim ts As Object
        Dim Increm As Object
        Dim maxfelt As Integer
        Dim firstlen As Object
        Dim forBase As Object
        Dim steplen As Object
        Dim ScaleMX As Double
        Dim Lbl As String
        Dim inttick As Integer
        Dim y1 As Double
        Dim y2 As Double
        Dim ittval As Object
        Dim picwidth As Integer
        Dim anew As Object
        Dim ptX As Object
        Dim ptX2 As Object
        Dim netx(100) As Double
        Dim ScaleZ As Object
        Dim ScaleX As Object
        Dim tl As Object
        Dim AL6 As Object
        Dim ptY As Object
        Dim ptY2 As Object
        Dim nety(100) As Double
        Dim ScaleF1 As Object
        Dim ScaleF2 As Object
        Dim bo9 As Object
        Dim ao9 As Object
        Dim dT As Object

        frameX1 = 1000
        frameY1 = 500
        frameX2 = 9000
        frameY2 = 8500
        picwidth = 25000
        mdraw.PicWidth = picwidth ' First assign the relative canvas size
        mdraw.PicHeight = picwidth
        ' Object type 4 is given the corners (1000,500) to (9000,8500), which enclose the circle
        ' centred at (5000,4500) with radius 4000.
        mdraw.AddObject(4, frameX1, frameY1, frameX2, frameY2)

        mdraw.LineWidth = 0.25
        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, 50, 50, 50, 50)
        mdraw.CtlText = IAPDW1.nf
        mdraw.FontSize = 4
        IAPDW1.SAMPLE = IAPDW1.nf
        IAPDW1.xscenter = 5000
        IAPDW1.yscenter = 4500
        IAPDW1.radius = 4000
        ' Marker half-size is one percent of the radius, which is 40 units.
        dotr = IAPDW1.radius / 100
        For b = 30 To 150 Step 30 'minor circles NS and EW
            ' Measures the grid dot's inward distance from the rim with the same cos/(1+sin)
            ' scaling later applied to INC, so the dots mark INC 30 and 60 on each side. Example:
            ' b=30 gives 4000*(1-0.866/1.5)=1690, a dot 2310 from the centre. b=90 gives 4000,
            ' which is the centre itself, and b=150 mirrors b=30 on the other side.
            minor = Int(IAPDW1.radius * (1 - (1 / (1 + System.Math.Sin(b * IAPDW1.PIE))) * System.Math.Cos(b * IAPDW1.PIE)) + 0.5)

            anew = IAPDW1.xscenter + IAPDW1.radius - minor
            AL6 = IAPDW1.yscenter
            mdraw.AddObject(MetaDrawLib.C_ObjectType.Ellipse, anew - dotr, AL6 - dotr, anew + dotr, AL6 + dotr)
            mdraw.FillColor = System.Drawing.Color.Black
            mdraw.LineColor = System.Drawing.Color.Black
            mdraw.LineWidth = 0.25

            ' Places the same offsets along the vertical diameter, with larger y toward the South
            ' label.
            anew = IAPDW1.xscenter
            AL6 = (IAPDW1.yscenter + IAPDW1.radius) - minor
            mdraw.AddObject(MetaDrawLib.C_ObjectType.Ellipse, anew - dotr, AL6 - dotr, anew + dotr, AL6 + dotr)
            mdraw.FillColor = System.Drawing.Color.Black
            mdraw.LineColor = System.Drawing.Color.Black
            mdraw.LineWidth = 0.25

        Next b

        'Create the inner circle ticks
        Dim maxr As Object
        ' Tick length is 3 percent of the radius, or 120 units. PIE turns degrees into the radians
        ' that Sin and Cos take, and 0 and 360 land on the same spot.
        maxr = (IAPDW1.radius * 3) / 100
        For b = 0 To 360 Step 30

            ptX = (IAPDW1.radius - maxr) * System.Math.Cos(b * IAPDW1.PIE) + IAPDW1.xscenter
            ptY = (IAPDW1.radius - maxr) * System.Math.Sin(b * IAPDW1.PIE) + IAPDW1.yscenter

            ptX2 = IAPDW1.radius * System.Math.Cos(b * IAPDW1.PIE) + IAPDW1.xscenter
            ptY2 = IAPDW1.radius * System.Math.Sin(b * IAPDW1.PIE) + IAPDW1.yscenter

            ' The endpoints go into a Short array, and canvas values up to 9000 fit its range.
            xxI(0) = Int(CDbl(ptX))
            xxI(1) = Int(CDbl(ptY))
            xxI(2) = Int(CDbl(ptX2))
            xxI(3) = Int(CDbl(ptY2))

            mdraw.SetParams(0, 2, xxI, 0)
            mdraw.AddObject(1, Int(CDbl(ptX)), Int(CDbl(ptY)), xxI(0), xxI(1))
            mdraw.LineWidth = 0.25
        Next b

        '*************************************************************************************
        '*         1. VEC DATA IN EQUAL AREA PROJECTION (STEREONET)                          *
        '*************************************************************************************
        If IAPDW1.datlen < 1 Then Exit Sub
        ' Every point is projected before any line is drawn, because each segment below needs both
        ' of its ends.
        For b = 1 To IAPDW1.datlen
            tI = IAPDW1.DEC(b) - 90 'rotate to north equal area projection
            ' Wrapping keeps tI in 0 to 360. DEC 0 maps to 270 and plots straight above the
            ' centre, toward North, while DEC 90 maps to 0 and plots to the right.
            If tI < 0 Then tI = tI + 360
            ' The radial fraction cos(INC)/(1+|sin(INC)|) is 1 on the rim for INC 0 and 0 at the
            ' centre for INC ±90. INC 30 gives 0.577, which is 2309 units out. Because of Abs,
            ' negative and positive INC of the same size land on the same spot, and the marker
            ' colour below tells them apart.
            ptX2 = 1 / (1 + System.Math.Abs(System.Math.Sin(IAPDW1.INC(b) * IAPDW1.PIE))) * System.Math.Cos(IAPDW1.INC(b) * IAPDW1.PIE)
            ptX = Int(ptX2 * IAPDW1.radius * System.Math.Cos(tI * IAPDW1.PIE) + 0.5)
            ptY = Int(ptX2 * IAPDW1.radius * System.Math.Sin(tI * IAPDW1.PIE) + 0.5)
            anew = IAPDW1.xscenter + ptX
            AL6 = IAPDW1.yscenter + ptY
            ' netx and nety hold indices 0 to 100, so datlen must not exceed 100.
            netx(b) = anew
            nety(b) = AL6
        Next b

        ' Joins consecutive steps, and a change of sign in INC is routed through a point on the
        ' rim.
        For b = 1 To IAPDW1.datlen - 1

            ' And binds tighter than Or, so this holds only when one INC is strictly negative and
            ' the other strictly positive. A zero INC never counts as a crossing.
            If IAPDW1.INC(b) < 0 And IAPDW1.INC(b + 1) > 0 Or IAPDW1.INC(b) > 0 And IAPDW1.INC(b + 1) < 0 Then

                tI = (IAPDW1.DEC(b) + IAPDW1.DEC(b + 1)) / 2
                ' A plain average goes the wrong way round when the pair straddles 0/360. Example:
                ' DEC 350 and 10 average to 180, which is 170 away from both, so tI becomes 360.
                ' After the -90 rotation the crossing lands on the north rim.
                If Math.Abs(tI - IAPDW1.DEC(b)) > 90 And Math.Abs(tI - IAPDW1.DEC(b + 1)) > 90 Then
                    tI = tI + 180
                    If tI > 360 Then tI = tI - 360
                End If

                tI = tI - 90
                If tI < 0 Then tI = tI + 360

                zeroInc = 0
                ' With zeroInc 0 the fraction is exactly 1, so the crossing point lies on the
                ' circle.
                ptX2 = 1 / (1 + Math.Abs(System.Math.Sin(zeroInc * IAPDW1.PIE))) * System.Math.Cos(zeroInc * IAPDW1.PIE)
                ptX = Int(ptX2 * IAPDW1.radius * System.Math.Cos(tI * IAPDW1.PIE) + 0.5)
                ptY = Int(ptX2 * IAPDW1.radius * System.Math.Sin(tI * IAPDW1.PIE) + 0.5)
                anew = IAPDW1.xscenter + ptX
                AL6 = IAPDW1.yscenter + ptY

                ' The segment is split at the rim point into two lines.
                mdraw.AddObject(1, Int(netx(b)), Int(nety(b)), Int(CDbl(anew)), Int(CDbl(AL6)))
                mdraw.LineWidth = 0.15
                mdraw.AddObject(1, Int(CDbl(anew)), Int(CDbl(AL6)), Int(netx(b + 1)), Int(nety(b + 1)))
                mdraw.LineWidth = 0.15

            Else

                mdraw.AddObject(1, Int(netx(b)), Int(nety(b)), Int(netx(b + 1)), Int(nety(b + 1)))
                mdraw.LineWidth = 0.15

            End If

        Next b

        ' Markers are added from last to first, so step 1 is added last. INC above 0 gets a filled
        ' colour, blue for step 1 and black otherwise. INC of 0 or below gets yellow for step 1
        ' and white otherwise, passed as OLE colour values.
        For b = IAPDW1.datlen To 1 Step -1

            anew = netx(b)
            AL6 = nety(b)

            If IAPDW1.INC(b) > 0 Then
                If b = 1 Then
                    dT = ColorTranslator.ToOle(Color.Blue)
                    Add_Object_Square(mdraw, anew, AL6, dT)
                Else
                    dT = ColorTranslator.ToOle(Color.Black)
                    Add_Object_Square(mdraw, anew, AL6, dT)
                End If
            Else
                If b = 1 Then
                    dT = ColorTranslator.ToOle(Color.Yellow)
                    Add_Object_Square(mdraw, anew, AL6, dT)
                Else
                    dT = ColorTranslator.ToOle(Color.White)
                    Add_Object_Square(mdraw, anew, AL6, dT)
                End If

            End If
        Next b

        ' The labels sit just above and below the circle, which spans y 500 to 8500.
        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, IAPDW1.xscenter - 250, 200, IAPDW1.xscenter, 450)
        mdraw.CtlText = "North"
        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, IAPDW1.xscenter - 250, 8500, IAPDW1.xscenter, 8750)
        mdraw.CtlText = "South"

        '*************************************************************************************
        '*         2. VEC DATA IN ORTHOGONAL PROJECTION                                      *
        '*************************************************************************************
        For m = 1 To IAPDW1.datlen
            ' Each component is divided by itt, so every itt(m) must be nonzero. Of these results
            ' only ZtT is used later, because XTT and yTT are rebuilt from DEC and INC in the next
            ' loop.
            IAPDW1.XTT(m) = IAPDW1.X5(m) / IAPDW1.itt(m)
            IAPDW1.yTT(m) = IAPDW1.Y5(m) / IAPDW1.itt(m)
            IAPDW1.ZtT(m) = IAPDW1.Z5(m) / IAPDW1.itt(m)
        Next m

        picwidth = 15000

        IAPDW1.xcenter = 17500
        IAPDW1.ycenter = 5000

        ' With picwidth 15000, maxr is 150. The horizontal axis then runs from 10750 to 24250
        ' through xcenter 17500, and the vertical axis from 750 to 10000 through ycenter 5000.
        maxr = picwidth / 100
        forBase = 100
        ScaleX = 10000 + (maxr * 5)
        ScaleF2 = maxr * 5
        ScaleZ = 25000 - (maxr * 5)
        ScaleF1 = 10000

        For k = 1 To IAPDW1.datlen
            ' obl is DEC measured from proj, wrapped into 0 to 360 and then turned by 180. Example
            ' with proj 0: DEC 0 gives obl 180 and points left, toward the axis end labelled with
            ' proj. DEC 90 gives 270 and points up, toward the label proj+90.
            obl = IAPDW1.DEC(k) - IAPDW1.proj
            If obl < 0 Then obl = 360 + obl
            obl = obl + 180
            If obl > 360 Then obl = obl - 360
            IAPDW1.XTT(k) = Math.Cos(obl * IAPDW1.PIE) * System.Math.Cos(IAPDW1.INC(k) * IAPDW1.PIE)
            IAPDW1.yTT(k) = Math.Sin(obl * IAPDW1.PIE) * System.Math.Cos(IAPDW1.INC(k) * IAPDW1.PIE)
        Next k

        ' Canvas length of step 1 is 150 units times fac.
        firstlen = forBase * IAPDW1.fac * 1.5

        ycen = IAPDW1.ycenter
        mdraw.AddObject(1, Int(CDbl(ScaleX)), Int(CDbl(ycen)), Int(CDbl(ScaleZ)), Int(CDbl(ycen)))
        mdraw.LineWidth = 0.15
        mdraw.AddObject(1, Int(CDbl(IAPDW1.xcenter)), Int(CDbl(ScaleF2)), Int(CDbl(IAPDW1.xcenter)), Int(CDbl(ScaleF1)))
        mdraw.LineWidth = 0.15

        For k = 1 To IAPDW1.datlen
            ' Step 1 is drawn with length firstlen; the other steps are scaled by itt(k)/itt(1).
            steplen = firstlen / IAPDW1.itt(1) * IAPDW1.itt(k)
            IAPDW1.Xx(k) = steplen * IAPDW1.XTT(k)
            IAPDW1.Yy(k) = steplen * IAPDW1.yTT(k)
            IAPDW1.zz(k) = steplen * IAPDW1.ZtT(k)
        Next k

        ' Both traces share Xx as x. The first uses Yy and the second zz as its y, each offset
        ' from ycenter, so the two dashed blue paths sit on one pair of axes.
        For k = 1 To IAPDW1.datlen - 1
            anew = IAPDW1.Xx(k) + IAPDW1.xcenter
            ptX2 = IAPDW1.Xx(k + 1) + IAPDW1.xcenter
            AL6 = IAPDW1.Yy(k) + IAPDW1.ycenter
            ptY2 = IAPDW1.Yy(k + 1) + IAPDW1.ycenter
            bo9 = IAPDW1.zz(k) + IAPDW1.ycenter
            ao9 = IAPDW1.zz(k + 1) + IAPDW1.ycenter

            mdraw.AddObject(1, Int(CDbl(anew)), Int(CDbl(AL6)), Int(CDbl(ptX2)), Int(CDbl(ptY2)))
            mdraw.LineStyle = MetaDrawLib.C_LineStyle.Dash
            mdraw.LineColor = System.Drawing.Color.Blue
            mdraw.LineWidth = 0.15

            mdraw.AddObject(1, Int(CDbl(anew)), Int(CDbl(bo9)), Int(CDbl(ptX2)), Int(CDbl(ao9)))
            mdraw.LineStyle = MetaDrawLib.C_LineStyle.Dash
            mdraw.LineColor = System.Drawing.Color.Blue
            mdraw.LineWidth = 0.15

        Next k

        ' Takes the first step whose x falls between 0 and ScaleZ, and setting k to datlen makes
        ' that pass the last. At least one step must qualify, or J is left unset.
        For k = 1 To IAPDW1.datlen
            If IAPDW1.xcenter + IAPDW1.Xx(k) > 0 And IAPDW1.xcenter + IAPDW1.Xx(k) < ScaleZ Then
                J = k
                k = IAPDW1.datlen
            End If
        Next k

        ' Canvas units per unit of intensity. Since Xx = firstlen/itt(1)*itt*XTT, this reduces to
        ' firstlen/itt(1). It needs XTT(J) to be nonzero.
        ScaleMX = IAPDW1.Xx(J) / (IAPDW1.XTT(J) * IAPDW1.itt(J))
        ittval = IAPDW1.itt(J)
        ' Round the axis tick to one significant digit. Str puts a leading space before a
        ' non-negative number, so Len - 2 is the digit count minus one. Example: 347 gives tl 2,
        ' ts 34.7 then 0.347, which rounds to 0 and falls back to 100; 347/100 > 2, so ticks stay
        ' at 100. For 1200 the tick comes out at 1000, then 1200/1000 <= 2 halves it to 500.
        inttick = Int(ittval + 0.4)
        tl = Len(Str(inttick)) - 2
        ts = ittval / 10
        n1 = 10 ^ tl
        ts = ts / n1
        ts = Int(ts + 0.5) * n1
        If ts = 0 Then ts = n1
        If ts >= ittval Then ts = ts / 10
        If inttick / ts <= 2 Then ts = ts / 2
        ' Converts the tick from intensity units to canvas units. Example: fac 1 and itt(1) 347
        ' give ScaleMX 150/347, about 0.432, so ticks of 100 are 43.2 units apart. Increm must be
        ' positive or the stepped loops below cannot advance.
        Increm = ts * ScaleMX

        ' Each loop starts at the origin and steps outward to one axis end, so every direction is
        ' ticked at the same spacing.
        For b = IAPDW1.xcenter To ScaleZ Step Increm
            mdraw.AddObject(1, Int(b), Int(CDbl(IAPDW1.ycenter - (maxr * 0.5))), Int(b), Int(IAPDW1.ycenter + (maxr * 0.5)))
            mdraw.LineWidth = 0.15

        Next b
        For b = IAPDW1.xcenter To ScaleX Step -Increm
            mdraw.AddObject(1, Int(b), Int(CDbl(IAPDW1.ycenter - (maxr * 0.5))), Int(b), Int(IAPDW1.ycenter + (maxr * 0.5)))
            mdraw.LineWidth = 0.15

        Next b
        For b = IAPDW1.ycenter To ScaleF2 Step -Increm
            mdraw.AddObject(1, Int(CDbl(IAPDW1.xcenter - (maxr * 0.5))), Int(b), Int(IAPDW1.xcenter + (maxr * 0.5)), Int(b))
            mdraw.LineWidth = 0.15

        Next b
        For b = IAPDW1.ycenter To ScaleF1 Step Increm
            mdraw.AddObject(1, Int(CDbl(IAPDW1.xcenter - (maxr * 0.5))), Int(b), Int(IAPDW1.xcenter + (maxr * 0.5)), Int(b))
            mdraw.LineWidth = 0.15

        Next b

        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, ScaleX, 50, ScaleX, 50)
        ' VB6.Format rounds ts to one decimal, Str puts a leading space before non-negative
        ' values, and Trim drops it. Example: ts 500 gives "Ticks:500 mA/M".
        MFD = "Ticks:" & Trim(Str(CDbl(VB6.Format(ts, "0.0")))) & " mA/M"
        mdraw.CtlText = MFD
        mdraw.FontSize = 3
        ' proj 180 and 270 get fixed text. Any other proj is printed as a number at the left end,
        ' and proj+90 goes over the top end, wrapped when above 360 so that 300 gives 30.
        If IAPDW1.proj = 180 Then
            Lbl = "S,S"
        ElseIf IAPDW1.proj = 270 Then
            Lbl = "W,W"
        Else
            Lbl = Str(IAPDW1.proj)
        End If
        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, Int(CDbl(ScaleX - maxr * 4)), Int(CDbl(ycen - maxr)), Int(CDbl(ScaleX)), Int(ycen + maxr))
        mdraw.CtlText = Trim(Lbl)

        If IAPDW1.proj = 180 Then
            Lbl = "W,Up"
        ElseIf IAPDW1.proj = 270 Then
            Lbl = "N,Up"
        Else
            az = IAPDW1.proj + 90
            If az > 360 Then az = az - 360
            Lbl = Str(az)
        End If
        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, Int(CDbl(IAPDW1.xcenter - maxr * 2)), Int(CDbl(ScaleF2 - maxr * 3)), Int(CDbl(IAPDW1.xcenter)), Int(CDbl(ScaleF2 - maxr)))
        mdraw.CtlText = Trim(Lbl)

        ' Horizontal-trace points are black and vertical-trace points white. They are added after
        ' the lines of both traces.
        For k = 1 To IAPDW1.datlen
            anew = IAPDW1.Xx(k) + IAPDW1.xcenter
            AL6 = IAPDW1.Yy(k) + IAPDW1.ycenter
            bo9 = IAPDW1.zz(k) + IAPDW1.ycenter
            dT = ColorTranslator.ToOle(Color.Black)
            Add_Object_SquareZIJ(mdraw, anew, AL6, dT)
            mdraw.LineWidth = 0.15

            dT = ColorTranslator.ToOle(Color.White)
            Add_Object_SquareZIJ(mdraw, anew, bo9, dT)
            mdraw.LineWidth = 0.15
        Next k

        '*************************************************************************************
        '*         3. DATA TABLE AND INTENSITY CURVE                                         *
        '*************************************************************************************
        For m = 1 To IAPDW1.datlen
            ' Writes one row per step at y 9000 + 200*m, so step 1 is at 9200. INT(%) is itt
            ' relative to step 1, so the first row always reads 100.0.
            MFD = IAPDW1.felt(m) & "      DEC = " & Format(IAPDW1.DEC(m), "0.0") & "      INC = " & Format(IAPDW1.INC(m), "0.0") & "      INT = " & Format(IAPDW1.itt(m), "0.0") & "       INT(%) = " & Format((IAPDW1.itt(m) / IAPDW1.itt(1)) * 100, "0.0")
            mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, 10000, 9000 + m * 200, 10000, 9000 + m * 200)
            mdraw.CtlText = MFD
            mdraw.FontSize = 2
        Next m
        ' The horizontal curve axis lies along y 13500 from x 500 to 9000, and the vertical one
        ' along x 500 from y 9000 to 13500.
        mdraw.AddObject(1, Int(500.0), Int(13500.0), Int(9000.0), Int(13500.0))
        mdraw.LineWidth = 0.15
        mdraw.AddObject(1, Int(500.0), Int(9000.0), Int(500.0), Int(13500.0))
        mdraw.LineWidth = 0.15

        ' Full scale of the treatment axis depends on the last step. Points beyond maxfelt plot past
        ' the axis end.
        If IAPDW1.felt(IAPDW1.datlen) > 250 Then
            maxfelt = 700
            feltstep = 100
        Else
            maxfelt = 200
            feltstep = 10
        End If

        For m = 1 To IAPDW1.datlen - 1

            ' The intensity ratio maps 1 to y 9000 and 0 to y 13500, so half of itt(1) plots at
            ' 11250. A ratio above 1 rises above the top of the axis.
            y1 = 13500 - CSng(IAPDW1.itt(m) / IAPDW1.itt(1)) * 4500
            ' Example: felt 100 with maxfelt 200 lands at 500 + 0.5*8500 = 4750.
            x1 = 500 + ((IAPDW1.felt(m) / maxfelt) * 8500)
            y2 = 13500 - (IAPDW1.itt(m + 1) / IAPDW1.itt(1)) * 4500
            x2 = 500 + ((IAPDW1.felt(m + 1) / maxfelt) * 8500)

            mdraw.AddObject(1, Int(x1), Int(y1), Int(x2), Int(y2))
            mdraw.LineWidth = 0.15
        Next m

        For m = 1 To IAPDW1.datlen

            y1 = 13500 - CSng(IAPDW1.itt(m) / IAPDW1.itt(1)) * 4500
            x1 = 500 + ((IAPDW1.felt(m) / maxfelt) * 8500)
            Add_Object_SquareZIJ(mdraw, x1, y1, ColorTranslator.ToOle(Color.Black))
            mdraw.LineWidth = 0.15

        Next m

        ' Places treatment ticks every feltstep: 21 ticks 425 units apart for maxfelt 200, or 8
        ' ticks about 1214 apart for 700.
        For b = 0 To maxfelt Step feltstep
            x1 = 500 + b / maxfelt * 8500
            mdraw.AddObject(1, Int(x1), Int(CDbl(13500 - maxr * 0.5)), Int(x1), Int(13500 + maxr * 0.5))
            mdraw.LineWidth = 0.15
        Next b

        ' Places eleven intensity ticks 450 units apart, each worth 10 percent of itt(1).
        For b = 13500 To 9000 Step -450
            mdraw.AddObject(1, Int(CDbl(500 - maxr * 0.5)), Int(b), Int(500 + maxr * 0.5), Int(b))
            mdraw.LineWidth = 0.15
        Next b

        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, 50, 8500, 50, 8500) 'Add percent vertical axis
        mdraw.CtlText = "100%"
        mdraw.FontSize = 3
        mdraw.AddObject(MetaDrawLib.C_ObjectType.Text, 9100, 13400, 9100, 13400)
        ' The right-hand label shows maxfelt, 200 or 700, turned into text by the assignment.
        mdraw.CtlText = maxfelt
        mdraw.FontSize = 3

    End Sub
End Module
