' Adds great-circle traces and square markers to a drawing object. Draw_Great_MD sweeps half a
' great circle and projects each point about xscenter and yscenter using the module values pi and
' radius. It then joins the points with line segments, while Add_Object_Square adds one closed
' square outline.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Math


Partial Module Module1

    Public Sub Draw_Great_MD(ByRef mdraw, ByRef dc, ByRef ic, ByRef mode, ByRef col)
        Dim b As Integer
        Dim R As Single
        Dim Phi As Single
        Dim utm0, D, t, ppt, C, lat
        Dim n, st, e, Xg, y, yy, Yg, x, Zg
        Dim pty(500), ptx(500)
        Dim A1, B1, C1

        If mode = 1 Then
            n = dc - 90
            If n < 0 Then
                n = n + 360
            End If
            st = 90 - ic
            R = ((360 - dc) * pi) / 180
            Phi = (ic * pi) / 180
            R = R - pi / 2
            Phi = pi / 2 - Phi
        Else
            R = ((180 - dc) * pi) / 180
            Phi = (ic * pi) / 180
        End If
        ' G is a horizontal unit vector and A a unit vector at azimuth D and elevation C, 90°
        ' apart in azimuth and so orthogonal; G cos t + A sin t traces their great circle.
        utm0 = R + pi / 2
        ppt = 0
        D = R + pi
        C = pi / 2 - Phi

        Xg = Cos(ppt) * Cos(utm0)
        Yg = Cos(ppt) * Sin(utm0)
        Zg = Sin(ppt)

        A1 = Cos(C) * Cos(D)
        B1 = Cos(C) * Sin(D)
        C1 = Sin(C)

        y = Cos(utm0) * radius
        x = Sin(utm0) * radius

        b = 1
        For yy = 0 To 180 Step 2
            t = (yy * pi) / 180
            st = Xg * Cos(t) + A1 * Sin(t)
            n = Yg * Cos(t) + B1 * Sin(t)
            e = Zg * Cos(t) + C1 * Sin(t)

            ' Prevents division by zero in Atan(n / st).
            If st = 0 Then
                st = 0.0001
            End If
            lat = Atan(e / Sqrt(st ^ 2 + n ^ 2))
            ' Elevation lat maps to distance radius * tan((90° - lat) / 2), so 90° lands on the
            ' centre and 0° at radius.
            ppt = (pi / 2 - lat) / 2
            utm0 = Atan(n / st)
            ' Atan returns only -90° to 90°, so these steps move utm0 into the correct quadrant.
            If st > 0 And n < 0 Then
                utm0 = utm0 + 2 * pi
            End If
            If st < 0 Then
                utm0 = utm0 + pi
            End If
            y = radius * Tan(ppt) * Cos(utm0)
            x = radius * Tan(ppt) * Sin(utm0)
            ptx(b) = x + xscenter
            pty(b) = y + yscenter
            b = b + 1
        Next
        ' Steps of 2 from 0 to 180 fill indexes 1 to 91, so 90 segments are drawn.
        b = b - 1

        For yy = 1 To b - 1
            mdraw.AddObject(1, Int(CDbl(ptx(yy))), Int(CDbl(pty(yy))), Int(CDbl(ptx(yy + 1))), Int(CDbl(pty(yy + 1))))
            mdraw.LineWidth = 0.15
            If col = 0 Then
                mdraw.LineStyle = 0
            Else
                mdraw.LineStyle = 2
            End If
        Next
    End Sub

    Public Sub Add_Object_Square(ByRef mdraw, ByRef X, ByRef Y, ByRef FillColor)
        Dim arrd(10)
        Dim r, ht
        r = 75
        ht = 10
        ' Five corners, with the first repeated to close the outline, form a 150-unit square
        ' centred on X, Y.
        arrd(0) = X - r
        arrd(1) = Y - r
        arrd(2) = X + r
        arrd(3) = Y - r
        arrd(4) = X + r
        arrd(5) = Y + r
        arrd(6) = X - r
        arrd(7) = Y + r
        arrd(8) = X - r
        arrd(9) = Y - r
        mdraw.AddObject(MetaDrawLib.C_ObjectType.dtPolyLine, 0, 0, 0, 0)
        Call mdraw.SetParams(0, ht / 2, arrd, 0) 'FillType, LineWidth, Data, FixedData
        mdraw.FillColor = System.Drawing.ColorTranslator.FromOle(FillColor)
        mdraw.LineWidth = 0.25
    End Sub

End Module
