' Adds drawing objects to the MetaDraw surface passed in as mdraw. Draw_Great_MD projects half of
' the great circle set by dc and ic onto a circular plot and adds it as 90 line segments.
' Add_Object_Square adds a filled square polygon. Draw_Great_MD reads pi, radius, xscenter and
' yscenter but never assigns them.
Imports MetaDrawLib

Partial Module Module1
   'mode 1=azimuthal split
   '     2=parallel split
    Public Sub Draw_Great_MD(ByRef mdraw, ByRef dc, ByRef ic, ByRef mode, ByRef col)


        Dim array_index As Integer
        Dim l1, l2 As Single
        Dim smv, G, theta As Object
        Dim AZ, x(), y(), theta1, x_del, y_del As Object
        Dim Xg, Yg, Zg, A1, B1, C1, AA, BB, CC, lat, colat, LON As Object

        ReDim x(500)
        ReDim y(500)


        Dim C, D, D0 As Object
        'compute growth vector

        If mode = 1 Then
            AZ = dc - 90
            If AZ < 0 Then AZ = AZ + 360
            D0 = 90 - ic
            ' dc and ic are in degrees. Mode 1 turns both by a quarter turn, so l2 is 360-dc in
            ' radians less pi/2, and l1 is the complement of ic.
            l2 = ((360 - dc) * pi) / 180
            l1 = (ic * pi) / 180
            l2 = l2 - pi / 2
            l1 = pi / 2 - l1
        Else
            l2 = ((180 - dc) * pi) / 180
            l1 = (ic * pi) / 180

        End If
        'compute dc for gv
        G = l2 + pi / 2
        'give key angles -dec in azimuthal equidistant proj

        smv = 0
        ' (Xg,Yg,Zg) is a unit vector on the equator at angle G, and (A1,B1,C1) is one at latitude
        ' C and angle D. Since D - G = pi/2 their dot product is zero, so mixing them by the
        ' cosine and sine of theta stays on one great circle.
        C = pi / 2 - l1
        D = l2 + pi
        'calculate sides of triangle ta
        Xg = System.Math.Cos(smv) * System.Math.Cos(G)
        Yg = System.Math.Cos(smv) * System.Math.Sin(G)
        Zg = System.Math.Sin(smv)
        A1 = System.Math.Cos(C) * System.Math.Cos(D)
        B1 = System.Math.Cos(C) * System.Math.Sin(D)
        C1 = System.Math.Sin(C)
        'path for great circle
        x_del = System.Math.Cos(G) * radius
        y_del = System.Math.Sin(G) * radius
        array_index = 1
        ' 0 to 180 in steps of 2 gives 91 points, half the circle, stored from index 1.
        For theta = 0 To 180 Step 2
            theta1 = (theta * pi) / 180
            AA = Xg * System.Math.Cos(theta1) + A1 * System.Math.Sin(theta1)
            BB = Yg * System.Math.Cos(theta1) + B1 * System.Math.Sin(theta1)
            'latitude
            CC = Zg * System.Math.Cos(theta1) + C1 * System.Math.Sin(theta1)

            If AA = 0 Then AA = 0.0001
            lat = System.Math.Atan(CC / System.Math.Sqrt(AA ^ 2 + BB ^ 2))
            ' radius*Tan of half the colatitude puts latitude 0 at radius (Tan 45° = 1) and
            ' latitude 90° at the centre.
            colat = (pi / 2 - lat) / 2
            LON = System.Math.Atan(BB / AA)
            ' Atan returns -pi/2..pi/2, and these shifts move LON into 0..2pi; for example, AA=-1
            ' and BB=0 gives 0 + pi.
            If AA > 0 And BB < 0 Then LON = LON + 2 * pi
            If AA < 0 Then LON = LON + pi
            'calculate x's and y's
            x_del = radius * System.Math.Tan(colat) * System.Math.Cos(LON)
            y_del = radius * System.Math.Tan(colat) * System.Math.Sin(LON)
            x(array_index) = y_del + xscenter
            y(array_index) = x_del + yscenter
            array_index = array_index + 1
        Next theta
        ' This leaves 91 points, and segment theta joins point theta to theta+1, giving 90 lines.
        array_index = array_index - 1
        For theta = 1 To array_index - 1
            Call mdraw.AddObject(1, Int(CDbl(x(theta))), Int(CDbl(y(theta))), Int(CDbl(x(theta + 1))), Int(CDbl(y(theta + 1))))
            mdraw.LineWidth = 0.15
            ' A col of 0 gives line style 0, and any other value gives style 2.
            If col = 0 Then
                mdraw.LineStyle = 0
            Else
                mdraw.LineStyle = 2
            End If
        Next theta
    End Sub
    Public Sub Add_Object_Square(ByRef mdraw, ByRef X, ByRef Y, ByRef FillColor)
        Dim t, length(), pv
        ' Indices 0 to 9 hold five corner pairs 75 units each way from X,Y, and the last pair
        ' repeats the first to close the outline.
        ReDim length(10)
        pv = 75
        t = 10
        length(0) = X - pv
        length(1) = Y - pv

        length(2) = X + pv
        length(3) = Y - pv

        length(4) = X + pv
        length(5) = Y + pv

        length(6) = X - pv
        length(7) = Y + pv

        length(8) = X - pv
        length(9) = Y - pv

        mdraw.AddObject(C_ObjectType.OT_POLYGON, 0, 0, 0, 0)
        ' t / 2 is 5, matching the five coordinate pairs.
        mdraw.SetParams(0, t / 2, length, 0)
        mdraw.FillColor = System.Drawing.ColorTranslator.FromOle(FillColor)
        mdraw.LineWidth = 0.25
    End Sub
End Module
