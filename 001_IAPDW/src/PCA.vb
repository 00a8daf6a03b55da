''' <summary>
''' Fits a principal axis to a run of consecutive vectors in the shared X5, Y5 and Z5 arrays and
''' reports its direction and angular deviations in degrees. pca builds the 3×3 scatter matrix and
''' solves its characteristic cubic in closed form. It then refines each eigenvector by repeated
''' multiplication with an adjugate and turns vectors into angles through CD_Compute. calc_great and
''' calc_greatINTER wrap pca to return a great-circle pole folded onto positive inclination.
''' pcacontrol fits either one window sa..sb or, when auto_fit is set, windows grown while the MAD
''' stays within madset, storing each in Atell.
''' </summary>
Module PCA
    ''' <summary>
    ''' Same as calc_great except that stopp is not clamped to datlen.
    ''' </summary>
    Sub calc_greatINTER(ByRef start, ByRef stopp, ByRef dc, ByRef ic, ByRef madp)
        Dim cc As Object
        Dim nns As Object
        Dim dcgc As Object
        Dim icgc As Object
        Dim ii As Object
        Dim mads As Object

        vect = 2
        anch = 1
        Call pca(start, stopp, cc, ii, mads, nns, dcgc, icgc, madp)
        dc = dcgc
        ic = icgc
        ' A negative pole is replaced by its antipode, e.g. dec 300, inc -20 becomes 480 − 360 =
        ' 120, inc 20.
        If ic < 0 Then
            ic = ic * -1
            dc = dc + 180
            If dc > 360 Then dc = dc - 360
        End If
    End Sub
    Sub calc_great(ByRef start, ByRef stopp, ByRef dc, ByRef ic, ByRef madp)
        Dim cc As Object
        Dim nns As Object
        Dim dcgc As Object
        Dim icgc As Object
        Dim ii As Object
        Dim mads As Object

        vect = 2
        anch = 1
        If stopp > datlen Then stopp = datlen
        Call pca(start, stopp, cc, ii, mads, nns, dcgc, icgc, madp)
        dc = dcgc
        ic = icgc
        If ic < 0 Then
            ic = ic * -1
            dc = dc + 180
            If dc > 360 Then dc = dc - 360
        End If

    End Sub
    ''' <summary>
    ''' Fits steps start..stopp and returns the principal axis in degrees, mad, madp, the count n
    ''' and, when anch = 1, the great-circle pole gcdec/gcinc.
    ''' </summary>
    Sub pca(ByRef start, ByRef stopp, ByRef declination, ByRef inclination, ByRef mad, ByRef n, ByRef gcdec, ByRef gcinc, ByRef madp)
        Dim cd, ci As Double
        Dim xx, yy, zz As Double
        Dim j As Integer
        Dim i, k, jj, m As Object
        Dim h, dec1, chorddec, chordinc, ala As Object
        Dim lsum, s3, n1, r, paa1, dbdl, cmaad, tal As Object
        Dim ma, mi, th1, th2, th3, absv, bb, tt3, l1, d1, rgc As Object
        Dim mean1, l2, mean2, l3, mean3 As Object

        If stopp < start Then Exit Sub

        Dim c(6) As Object
        Dim l(3) As Object
        Dim v(3, 3) As Object
        Dim d(3, 3) As Object
        Dim x(3) As Object
        Dim x0(3) As Object
        ' Deviations are indexed by step number, so stopp must not exceed 50.
        Dim xdev(50) As Object
        Dim ydev(50) As Object
        Dim zdev(50) As Object
        Dim y0(3) As Object
        Dim z0(3) As Object
        Dim e(3, 3) As Object
        Dim f(3, 3) As Object

        ' pi must be set here because CD_Compute reads the shared value.
        deg = 180 / (System.Math.Atan(1) * 4)
        pi = System.Math.Atan(1) * 4

        mean1 = 0
        mean2 = 0
        mean3 = 0
        n1 = stopp - start + 1

        For j = start To stopp
            ' vect = 1 scales each vector to unit length so every step weighs the same; the
            ' deviation loop repeats this choice.
            If vect <> 1 Then
                l1 = X5(j)
                l2 = Y5(j)
                l3 = Z5(j)
            Else
                s3 = System.Math.Sqrt(X5(j) ^ 2 + Y5(j) ^ 2 + Z5(j) ^ 2)
                l1 = X5(j) / s3
                l2 = Y5(j) / s3
                l3 = Z5(j) / s3
            End If
            mean1 = mean1 + l1 / n1
            mean2 = mean2 + l2 / n1
            mean3 = mean3 + l3 / n1
        Next

        ' This chord from the last step to the first later decides which way the axis points.
        xx = X5(start) - X5(stopp)
        yy = Y5(start) - Y5(stopp)
        zz = Z5(start) - Z5(stopp)
        Call CD_Compute(xx, yy, zz, ci, cd)
        chorddec = cd
        chordinc = ci


        'BEREGNING AF EGENVØRDIER VHA. DEN KARAKTERISTISKE POLYNOMIUM
        If anch <> 1 Then
            ' Zeroed means make the scatter matrix taken about the origin, anchoring the axis
            ' there.
            mean1 = 0
            mean2 = 0
            mean3 = 0
        End If

        For j = start To stopp
            If vect <> 1 Then
                l1 = X5(j)
                l2 = Y5(j)
                l3 = Z5(j)
            Else
                s3 = System.Math.Sqrt(X5(j) ^ 2 + Y5(j) ^ 2 + Z5(j) ^ 2)
                l1 = X5(j) / s3
                l2 = Y5(j) / s3
                l3 = Z5(j) / s3
            End If
            xdev(j) = l1 - mean1
            ydev(j) = l2 - mean2
            zdev(j) = l3 - mean3
        Next
        For j = 1 To 6
            c(j) = 0
        Next j
        For j = start To stopp

            c(1) = c(1) + xdev(j) * xdev(j)
            c(2) = c(2) + xdev(j) * ydev(j)
            c(3) = c(3) + xdev(j) * zdev(j)
            c(4) = c(4) + ydev(j) * ydev(j)
            c(5) = c(5) + ydev(j) * zdev(j)
            c(6) = c(6) + zdev(j) * zdev(j)
        Next

        ' Eigenvalues solve λ³ + rλ² + dbdl·λ + cmaad = 0: r is minus the trace, dbdl the sum of
        ' principal 2×2 minors, cmaad minus the determinant.
        r = -c(1) - c(4) - c(6)
        dbdl = c(1) * c(4) + c(1) * c(6) + c(4) * c(6) - c(3) ^ 2 - c(2) ^ 2 - c(5) ^ 2
        cmaad = c(6) * c(2) ^ 2 + c(1) * c(5) ^ 2 + c(4) * c(3) ^ 2 - 2 * c(2) * c(3) * c(5) - c(1) * c(4) * c(6)
        ' λ = t − r/3 gives t³ + h·t + dec1 = 0, whose three real roots are rgc·cos(θ) − r/3.
        h = (3 * dbdl - r * r) / 3
        dec1 = (2 * r ^ 3 - 9 * r * dbdl + 27 * cmaad) / 27
        rgc = 2 * System.Math.Sqrt(-h / 3)
        bb = 3 * dec1 / (h * rgc)
        tt3 = 1 - bb * bb
        ' Rounding can push bb past ±1; clamping keeps the square root real.
        If tt3 < 0 Then tt3 = 0
        xx = System.Math.Sqrt(tt3)
        yy = bb
        If xx = 0 Then xx = 0.00001
        th1 = System.Math.Atan(yy / xx)
        ' atan(bb / sqrt(1 - bb²)) is asin(bb), so th1 becomes acos(bb) / 3. The three roots
        ' follow at 120° steps.
        th1 = -th1 / 3 + 30 / deg
        th2 = th1 + 120 / deg
        th3 = th1 + 240 / deg
        l(1) = rgc * System.Math.Cos(th1) - r / 3
        l(2) = rgc * System.Math.Cos(th2) - r / 3
        l(3) = rgc * System.Math.Cos(th3) - r / 3
        lsum = l(1) + l(2) + l(3)
        ' Three bubble passes sort l ascending, so l(3) is the largest eigenvalue.
        For i = 1 To 3
            For j = 1 To 2
                ma = l(j)
                mi = l(j + 1)
                If ma <= mi Then GoTo 11
                l(j) = mi
                l(j + 1) = ma
11:         Next j
        Next i
        'EGENVÆKTORENE BLIVER NU BEREGNET. TRE GAUSSISK EL. I 3 MATRIX-LØSNINGER
        v(1, 1) = 0.64638
        v(2, 1) = 0.16349
        v(3, 1) = 0.46921
        v(1, 2) = 0.27336
        v(2, 2) = -0.88332
        v(3, 2) = 0.36313
        v(1, 3) = -0.99843
        v(2, 3) = -0.26391
        v(3, 3) = 0.72759

        ' Each column of v starts from a fixed seed and is driven towards the eigenvector of l(k).
        For k = 1 To 3
            d1 = 1.000001 * l(k)
            d(1, 1) = (c(4) - d1) * (c(6) - d1) - c(5) ^ 2
            d(2, 2) = (c(1) - d1) * (c(6) - d1) - c(3) ^ 2
            d(3, 3) = (c(1) - d1) * (c(4) - d1) - c(2) ^ 2
            d(1, 2) = c(3) * c(5) - (c(6) - d1) * c(2)
            d(1, 3) = c(2) * c(5) - (c(4) - d1) * c(3)
            d(2, 3) = c(2) * c(3) - (c(1) - d1) * c(5)
            d(2, 1) = d(1, 2)
            d(3, 1) = d(1, 3)
            d(3, 2) = d(2, 3)
            ' Three products with d, each divided by the largest absolute component, remove the
            ' other directions; the column is then scaled to unit length.
            For jj = 1 To 3
                For m = 1 To 3
                    tal = 0
                    For i = 1 To 3
                        tal = tal + d(m, i) * v(i, k)
                    Next i
                    x(m) = tal
                Next m
                For m = 1 To 3
                    v(m, k) = x(m)
                Next m
                tal = 0
                For m = 1 To 3
                    absv = System.Math.Abs(v(m, k))
                    If absv > tal Then tal = absv
                Next m
                If tal = 0 Then tal = 1
                For m = 1 To 3
                    v(m, k) = v(m, k) / tal
                Next m
            Next jj
            tal = 0
            For m = 1 To 3
                tal = tal + v(m, k) ^ 2
            Next m
            tal = System.Math.Sqrt(tal)
            If tal = 0 Then tal = 1
            For m = 1 To 3
                v(m, k) = v(m, k) / tal
            Next m
        Next k

        '-----------------------------------PA BESTEMMELSE
        If l(1) + l(2) <= 0 Then
            mad = 0
        Else
            ' Line MAD: l = (1, 1, 98) gives atan(√(2/98)) ≈ 8.1°.
            mad = System.Math.Atan(System.Math.Sqrt((l(1) + l(2)) / l(3))) * deg
        End If
        If l(1) < 0 Then l(1) = 0
        ' Plane MAD: l = (1, 50, 50) gives atan(√0.04) ≈ 11.3°.
        madp = System.Math.Atan(System.Math.Sqrt(l(1) / l(2) + l(1) / l(3))) * deg
        dbdl = l(1) * l(1) / (l(2) * l(3))

        ' Only e(1, 3) and f(1, 3), the principal axis in degrees, are used afterwards.
        For j = 1 To 3
            l(j) = l(j) / lsum
            xx = v(1, j)
            yy = v(2, j)
            zz = v(3, j)
            x0(1) = xx
            y0(1) = yy
            z0(1) = zz
            For i = 1 To 3
                xx = x0(i)
                yy = y0(i)
                zz = z0(i)
                Call CD_Compute(xx, yy, zz, ci, cd)
                e(i, j) = cd * deg
                f(i, j) = ci * deg
            Next i
        Next j

        ' Undersøgelse om abnormitet af palæoinklinationen
        '------------------------------------------------
        If anch <> 1 Then GoTo 20
        ' The cross product of the principal axis and the mean vector is normal to the plane
        ' holding both.
        x0(1) = mean3 * v(2, 3) - mean2 * v(3, 3)
        y0(1) = mean1 * v(3, 3) - mean3 * v(1, 3)
        z0(1) = mean2 * v(1, 3) - mean1 * v(2, 3)
        xx = x0(1)
        yy = y0(1)
        zz = z0(1)
        Call CD_Compute(xx, yy, zz, ci, cd)

        ' Her er den normale retning
        gcdec = cd * deg
        gcinc = ci * deg

20:
        'BEREGNING AF PALÆOBREDDEGRAD A95 VHA. MC FADDEN - LOWES METODE
        '--------------------------------------
        ala = e(1, 3) / deg - chorddec
        ' bb is the cosine of the angle between the axis and the chord; paa1 is that angle in
        ' degrees.
        bb = System.Math.Sin(f(1, 3) / deg) * System.Math.Sin(chordinc) + System.Math.Cos(f(1, 3) / deg) * System.Math.Cos(chordinc) * System.Math.Cos(ala)
        If System.Math.Abs(bb) >= 1 Then bb = 0.9999 * System.Math.Sign(bb)
        paa1 = -System.Math.Atan(bb / System.Math.Sqrt(-bb * bb + 1)) * deg + 90
        ' An axis more than 90° from the chord is reversed, e.g. dec 40, inc 30 becomes dec 220,
        ' inc -30.
        If paa1 > 90 Then
            e(1, 3) = e(1, 3) + 180
            f(1, 3) = -f(1, 3)
        End If
        If e(1, 3) > 360 Then e(1, 3) = e(1, 3) - 360
        n = n1
        declination = e(1, 3)
        inclination = f(1, 3)
    End Sub

    ' Find NRM Gaussisk Inclination
    '------------------------------
    Sub CD_Compute(ByRef CX As Double, ByRef CY As Double, ByRef CZ As Double, ByRef CI As Double, ByRef CD As Double)

        ' Declination starts as atan(CY/CX) and is then shifted by quadrant into [0, 2π).
        If CX <> 0 Then
            CD = System.Math.Atan(CY / CX)    'Find Q1/Q4 retning
        Else
            CD = 3 * pi / 2
            If CY >= 0 Then CD = CD / 3
            ' With CX = CY = 0 the inclination is ±π/2 by the sign of CZ.
            If CY <> 0 Then GoTo 1001
            CI = -pi / 2
            If CZ > 0 Then CI = -CI
            Exit Sub
        End If

1001:
        CI = System.Math.Atan(CZ / System.Math.Sqrt(CX ^ 2 + CY ^ 2))

        ' E.g. CX = −1, CY = −1 gives π/4 + π = 225°; CX = 1, CY = −1 gives −π/4 + 2π = 315°.
        If CX < 0 Then

            CD = CD + pi

        ElseIf CX = 0 And CY < 0 Then
            Exit Sub
        ElseIf CY < 0 Then        'Q4 forskydning
            CD = CD + 2 * pi
        End If

    End Sub
    Sub pcacontrol()
        Static s As Short
        Static z As Short
        Dim mdsave As Object
        Dim dc As Object
        Dim ic As Object
        Dim np As Object
        Dim dc1 As Double
        Dim gcd As Object
        Dim gci As Object
        Dim p As Short
        Dim ic1 As Double
        Dim p1 As Object
        Dim md As Object
        Dim madp As Object
        Dim n As Object
        Dim pp As Object
        Dim kk As Short
        Dim q0 As Object
        Dim q1 As Object
        Dim q2 As Object
        Dim q3 As Object
        Dim k As Object
        Dim tt As Object
        Dim md1 As Object
        Dim z1, z2, z3, z4 As Object
        Dim alarm As String


        ' Index datlen + 1 is an extra origin point with field 999, so a window may end there.
        X5(datlen + 1) = 0
        Y5(datlen + 1) = 0
        Z5(datlen + 1) = 0
        itt(datlen + 1) = 0
        felt(datlen + 1) = 999 'kontrol ved udregning af delta, rettelse foretaget d. 9/3-95
        Xx(datlen + 1) = 0
        Yy(datlen + 1) = 0
        zz(datlen + 1) = 0
        z = datlen

        ' A manual fit starting at the last step pairs it with the origin point and runs with
        ' means zeroed.
        If auto_fit = False And sa = datlen Then anch = 2

        ' s is the last index a search window may reach.
        If origo = True Then
            s = datlen + 1
        Else
            s = datlen
        End If
        ' The first window is 1..3; q2 is the search state: 0 sliding, 1 widening backwards, 2
        ' widening forwards.
        q1 = 2
        q2 = 0
        q0 = 0
        q3 = 3
        If auto_fit = True Then TELL = 1
lb2:
        tt = 1
        kk = 1
        z1 = 0
        z2 = 0
        z3 = 0
        z4 = 0

        If q2 = 0 Then
            p1 = q1 + 1
            p = q1 - 1
        End If
        k = q2

        If auto_fit = False Then
            p = sa
            p1 = sb
            If sb > datlen Then
                sb = datlen + 1
                p1 = sb
            End If
        End If

        ' Parentheses pass p and p1 by value, so pca cannot change them.
        Call pca((p), (p1), dc1, ic1, md, n, gcd, gci, madp)
        q2 = k

        md1 = System.Math.Abs(md)
        ' dc, ic, mdsave and np keep the last passing fit, so a failed widening step leaves it
        ' intact.
        If md1 <= madset Then
            dc = dc1
            ic = ic1
            mdsave = md1
            np = n
        End If


        If auto_fit = False Then
            dc = dc1
            ic = ic1
            mdsave = md1
            np = n
            GoTo 9
        End If


        If q2 = 1 Then GoTo lb4
        If q2 = 2 Then GoTo 5
1:
        ' State 0 slides the window forward until its MAD passes, stopping at s.
        q2 = 0
        If md1 <= madset Then GoTo 2
        q1 = q1 + 1
        If q1 >= s Then GoTo 12
        GoTo lb2
2:
        q2 = 1
        If p <= 1 Then GoTo 4
        p = p - 1
        GoTo lb2
lb4:
        ' A failing extension is undone before the other end is widened.
        If md1 <= madset Then GoTo 2
        p = p + 1
4:
        q2 = 2
        If p1 >= s Then GoTo 6
        p1 = p1 + 1

        GoTo lb2
5:
        If md1 <= madset Then GoTo 4
        p1 = p1 - 1
        ' Windows whose accepted fit has fewer than three points are skipped.
        If np < 3 Then GoTo 8
6:
        If n >= 3 Then Beep() Else GoTo 8

9:
        Atell(10, TELL) = p 'LI
        Atell(11, TELL) = p1 'DI
        Atell(1, TELL) = felt(p) 'BF
        Atell(2, TELL) = felt(p1) 'EF
        Atell(3, TELL) = dc       '      amean(DC)
        Atell(4, TELL) = ic       '      amean(IC)
        Atell(5, TELL) = pp
        Atell(6, TELL) = mdsave
        Atell(8, TELL) = np

        ' An end field of 999 is stored as the previous step's field plus 9000, e.g. 80 becomes
        ' 9080.
        If Atell(2, TELL) = 999 Then
            Atell(2, TELL) = felt(p1 - 1) + 9000
        End If

        TELL = TELL + 1
        q3 = q3 + 2
        If auto_fit = False Then GoTo 12

8:
        ' The search resumes from the end of the stored window.
        q1 = p1
        If q1 >= s Then GoTo 12
        GoTo 1

12:
        alarm = "on"
    End Sub
End Module
