''' <summary>
''' Fits principal directions to a run of three-component measurements stored in the module-wide
''' arrays X5, Y5 and Z5. pca builds the orientation tensor of the selected points, solves its cubic
''' for the eigenvalues, finds each eigenvector by repeated multiplication, and reports a best-fit
''' line, its deviation angles and, in anchored mode, a great-circle pole. CD_Compute turns every
''' Cartesian vector into inclination and declination in radians, using the module-wide pi that pca
''' sets first. calc_great and calc_greatINTER wrap pca for great-circle fits. pcacontrol either
''' fits one chosen range or searches the data for consecutive segments whose deviation stays within
''' madset, recording each segment as a row of Atell.
''' </summary>
Module PCA


    ''' <summary>
    ''' Returns the great-circle pole of points start..stopp and its planar deviation madp, turned
    ''' so that its inclination is never negative.
    ''' </summary>
    Sub calc_greatINTER(ByRef start, ByRef stopp, ByRef dc, ByRef ic, ByRef madp)

        ' vect = 2 makes pca use the raw vectors rather than unit vectors, and anch = 1 centres
        ' them on their mean and enables the pole calculation.
        vect = 2
        anch = 1

        Dim n
        Dim mad
        Dim declination
        Dim inclination
        Dim gcdec1, gcinc1, madp0

        pca(start, stopp, declination, inclination, mad, n, gcdec1, gcinc1, madp)


        dc = gcdec1
        ic = gcinc1
        madp0 = madp
        ' Reverses a pole with negative inclination: for example, dec 300 and inc -20 become dec
        ' 120 and inc 20, and dec 250 becomes 70 after wrapping.
        If ic < 0 Then
            ic = ic * (-1)
            dc = dc + 180
            If dc > 360 Then dc = dc - 360

        End If

    End Sub

    ''' <summary>
    ''' Same as calc_greatINTER except that stopp is first limited to the last data point.
    ''' </summary>
    Sub calc_great(ByRef start, ByRef stopp, ByRef dc, ByRef ic, ByRef madp)
        vect = 2
        anch = 1
        If stopp > datlen Then stopp = datlen

        Dim n
        Dim mad
        Dim declination
        Dim inclination
        Dim gcdec1, gcinc1, madp0

        pca(start, stopp, declination, inclination, mad, n, gcdec1, gcinc1, madp)



        dc = gcdec1
        ic = gcinc1
        madp0 = madp
        If ic < 0 Then
            ic = ic * (-1)
            dc = dc + 180
            If dc > 360 Then dc = dc - 360

        End If


    End Sub




    ''' <summary>
    ''' Returns the line direction in degrees (declination, inclination), the line and plane
    ''' deviation angles mad and madp, the point count n, and, only when anch is 1, the pole gcdec,
    ''' gcinc. Outputs are left untouched when stopp &lt; start.
    ''' </summary>
    Sub pca(ByRef start, ByRef stopp, ByRef declination, ByRef inclination, ByRef mad, ByRef n, ByRef gcdec, ByRef gcinc, ByRef madp)

        If stopp < start Then Exit Sub
        Dim CX, CY, CZ, cinc, [cdec] As Double
        Dim tensor(6), a(3), V(3, 3), eigv(3, 3), W(3), Vr(3) As Object
        Dim X(50), Y(50), Z(50), Vi(3), W1(3), Dir_d(3, 3), Dir_i(3, 3) As Object
        Dim xv, yv, zv, dx, dy, dz, dd, dp0, dp1, delta As Object
        Dim b, c, d, ratio, rick, idg, dec, inc, th1, th2, th3, h, e, nrm, big, tmp1, tmp2, ang As Object
        Dim To1, To2, To3, Nvec, pp, jj As Object
        Dim j, k, l, m As Object
        Dim p As Integer
        deg = 180 / (Math.Atan(1) * 4)
        pp = deg
        pi = Math.Atan(1) * 4

        To1 = 0
        To2 = 0
        To3 = 0
        ' Each vector is divided by the count as it is added, so To1..To3 end as the mean vector.
        Nvec = stopp - start + 1

        For p = start To stopp
            If vect <> 1 Then
                xv = X5(p)
                yv = Y5(p)
                zv = Z5(p)
            Else
                dd = Math.Sqrt(X5(p) ^ 2 + Y5(p) ^ 2 + Z5(p) ^ 2)
                xv = X5(p) / dd
                yv = Y5(p) / dd
                zv = Z5(p) / dd
            End If
            To1 = To1 + xv / Nvec
            To2 = To2 + yv / Nvec
            To3 = To3 + zv / Nvec
        Next

        ' The direction from the last point to the first is kept in radians (dp0, dp1) so the
        ' fitted line can later be pointed the same way.
        dx = X5(start) - X5(stopp)
        dy = Y5(start) - Y5(stopp)
        dz = Z5(start) - Z5(stopp)
        CX = dx
        CY = dy
        CZ = dz

        CD_Compute(CX, CY, CZ, cinc, [cdec])

        dp0 = [cdec]
        dp1 = cinc

        ' Without anchoring, the mean is zeroed, so the tensor is taken about the origin.
        If anch <> 1 Then
            To1 = 0
            To2 = 0
            To3 = 0
        End If
        For p = start To stopp
            If vect <> 1 Then
                xv = X5(p)
                yv = Y5(p)
                zv = Z5(p)
            Else
                dd = Math.Sqrt(X5(p) ^ 2 + Y5(p) ^ 2 + Z5(p) ^ 2)
                xv = X5(p) / dd
                yv = Y5(p) / dd
                zv = Z5(p) / dd
            End If
            ' Centred points are stored at their own index, so stopp must stay within the bounds
            ' of X, Y and Z (50).
            X(p) = xv - To1
            Y(p) = yv - To2
            Z(p) = zv - To3
        Next

        For p = 1 To 6
            tensor(p) = 0
        Next
        ' tensor holds the symmetric sums xx, xy, xz, yy, yz, zz in slots 1 to 6.
        For p = start To stopp
            tensor(1) = tensor(1) + X(p) * X(p)
            tensor(2) = tensor(2) + X(p) * Y(p)
            tensor(3) = tensor(3) + X(p) * Z(p)
            tensor(4) = tensor(4) + Y(p) * Y(p)
            tensor(5) = tensor(5) + Y(p) * Z(p)
            tensor(6) = tensor(6) + Z(p) * Z(p)
        Next
        ' Coefficients of the characteristic cubic λ³ + bλ² + cλ + d: b is minus the trace, c is
        ' the sum of the principal minors, and d is minus the determinant.
        b = -tensor(1) - tensor(4) - tensor(6)
        c = tensor(1) * tensor(4) + tensor(1) * tensor(6) + tensor(4) * tensor(6) - tensor(3) ^ 2 - tensor(2) ^ 2 - tensor(5) ^ 2
        d = tensor(6) * tensor(2) ^ 2 + tensor(1) * tensor(5) ^ 2 + tensor(4) * tensor(3) ^ 2 - 2 * tensor(2) * tensor(3) * tensor(5) - tensor(1) * tensor(4) * tensor(6)

        ' ratio and rick are p and q of the depressed cubic, solved below by the trigonometric
        ' method for three real roots.
        ratio = (3 * c - b * b) / 3
        rick = (2 * b ^ 3 - 9 * b * c + 27 * d) / 27

        idg = 2 * Math.Sqrt(-(ratio) / 3)
        ' dec is the argument of the arccos in that method.
        dec = (3 * rick) / (ratio * idg)

        inc = 1 - dec * dec

        ' Rounding can push the argument past ±1. Clamping keeps the square root real, and the
        ' 0.00001 below avoids dividing by zero.
        If inc < 0 Then inc = 0

        CX = Math.Sqrt(inc)
        CY = dec

        If CX = 0 Then CX = 0.00001

        th1 = Math.Atan(CY / CX)
        ' atan(dec/√(1−dec²)) is asin(dec), and arccos(x)/3 = 30° − asin(x)/3, so th1 is the first
        ' root angle.
        th1 = -th1 / 3 + 30 / deg

        th2 = th1 + 120 / deg
        th3 = th1 + 240 / deg

        a(1) = idg * Math.Cos(th1) - b / 3
        a(2) = idg * Math.Cos(th2) - b / 3
        a(3) = idg * Math.Cos(th3) - b / 3

        ' h is the eigenvalue sum, which equals the trace. It is used later to scale the
        ' eigenvalues to fractions.
        h = a(1) + a(2) + a(3)

        ' Three passes of adjacent swaps sort the roots ascending, so a(3) is the largest
        ' eigenvalue and column 3 of V is the principal direction.
        For m = 1 To 3
            For p = 1 To 2
                tmp1 = a(p)
                tmp2 = a(p + 1)
                If tmp1 <= tmp2 Then
                Else
                    a(p) = tmp2
                    a(p + 1) = tmp1
                End If
            Next
        Next

        ' Fixed starting columns for the eigenvector iteration.
        V(1, 1) = 0.64638
        V(2, 1) = 0.16349
        V(3, 1) = 0.46921
        V(1, 2) = 0.27336
        V(2, 2) = -0.88332
        V(3, 2) = 0.36313
        V(1, 3) = -0.99843
        V(2, 3) = -0.26391
        V(3, 3) = 0.72759

        For k = 1 To 3
            ' eigv is the adjugate of (tensor − eI), whose columns all lie along the eigenvector
            ' of e. Scaling e by 1.000001 keeps the matrix from being exactly singular.
            e = 1.000001 * a(k)
            eigv(1, 1) = (tensor(4) - e) * (tensor(6) - e) - tensor(5) ^ 2
            eigv(2, 2) = (tensor(1) - e) * (tensor(6) - e) - tensor(3) ^ 2
            eigv(3, 3) = (tensor(1) - e) * (tensor(4) - e) - tensor(2) ^ 2
            eigv(1, 2) = tensor(3) * tensor(5) - (tensor(6) - e) * tensor(2)
            eigv(1, 3) = tensor(2) * tensor(5) - (tensor(4) - e) * tensor(3)
            eigv(2, 3) = tensor(2) * tensor(3) - (tensor(1) - e) * tensor(5)
            eigv(2, 1) = eigv(1, 2)
            eigv(3, 1) = eigv(1, 3)
            eigv(3, 2) = eigv(2, 3)

            ' Three multiplications, each rescaled by the largest absolute entry, draw column k
            ' toward the eigenvector.
            For j = 1 To 3
                For l = 1 To 3
                    nrm = 0
                    For m = 1 To 3
                        nrm = nrm + eigv(l, m) * V(m, k)
                    Next
                    W(l) = nrm
                Next
                For l = 1 To 3
                    V(l, k) = W(l)
                Next
                nrm = 0
                For l = 1 To 3
                    big = Math.Abs(V(l, k))
                    If big > nrm Then nrm = big
                Next
                If nrm = 0 Then nrm = 1
                For l = 1 To 3
                    V(l, k) = V(l, k) / nrm
                Next
            Next
            ' Final scaling to unit length, with a guard for an all-zero column.
            nrm = 0
            For l = 1 To 3
                nrm = nrm + V(l, k) ^ 2
            Next

            nrm = Math.Sqrt(nrm)
            If nrm = 0 Then nrm = 1
            For l = 1 To 3
                V(l, k) = V(l, k) / nrm
            Next

        Next

        ' mad is the line deviation atan(√((a1+a2)/a3)) in degrees, taken as zero when the two
        ' smaller eigenvalues sum to nothing.
        If a(1) + a(2) <= 0 Then
            mad = 0
        Else
            mad = Math.Atan(Math.Sqrt((a(1) + a(2)) / a(3))) * deg
        End If
        If a(1) < 0 Then a(1) = 0

        ' madp is the plane deviation from the smallest eigenvalue. A small negative a(1) from
        ' rounding is treated as zero first.
        madp = Math.Atan(Math.Sqrt(a(1) / a(2) + a(1) / a(3))) * deg

        c = a(1) * a(1) / (a(2) * a(3))

        ' Eigenvalues become fractions of the trace, and eigenvector p is converted to degrees in
        ' Dir_d(1, p) and Dir_i(1, p).
        For p = 1 To 3
            a(p) = a(p) / h
            CX = V(1, p)
            CY = V(2, p)
            CZ = V(3, p)
            Vr(1) = CX
            Vi(1) = CY
            W1(1) = CZ
            For m = 1 To 3
                CX = Vr(m)
                CY = Vi(m)
                CZ = W1(m)
                CD_Compute(CX, CY, CZ, cinc, [cdec])
                Dir_d(m, p) = [cdec] * deg
                Dir_i(m, p) = cinc * deg
            Next
        Next


        If anch <> 1 Then
        Else
            ' The pole is the cross product of the principal eigenvector with the mean vector, so
            ' the great circle contains both.
            Vr(1) = To3 * V(2, 3) - To2 * V(3, 3)
            Vi(1) = To1 * V(3, 3) - To3 * V(1, 3)
            W1(1) = To2 * V(1, 3) - To1 * V(2, 3)
            CX = Vr(1)
            CY = Vi(1)
            CZ = W1(1)
            CD_Compute(CX, CY, CZ, cinc, [cdec])
            gcdec = [cdec] * deg
            gcinc = cinc * deg
        End If

        ' dec is the cosine of the angle between the principal direction and the start-minus-stop
        ' direction, from the spherical law of cosines.
        delta = Dir_d(1, 3) / deg - dp0

        dec = Math.Sin(Dir_i(1, 3) / deg) * Math.Sin(dp1) + Math.Cos(Dir_i(1, 3) / deg) * Math.Cos(dp1) * Math.Cos(delta)

        If Math.Abs(dec) >= 1 Then dec = 0.9999 * Math.Sign(dec)
        ' ang is arccos(dec) in degrees. Above 90 the line is reversed, so for example an angle of
        ' 120 becomes 60.
        ang = -Math.Atan(dec / Math.Sqrt(-dec * dec + 1)) * deg + 90
        If ang > 90 Then
            Dir_d(1, 3) = Dir_d(1, 3) + 180
            Dir_i(1, 3) = -Dir_i(1, 3)
        End If

        If Dir_d(1, 3) > 360 Then Dir_d(1, 3) = Dir_d(1, 3) - 360

        n = Nvec
        declination = Dir_d(1, 3)
        inclination = Dir_i(1, 3)
        p = start
        jj = stopp


    End Sub

    ''' <summary>
    ''' Converts (CX, CY, CZ) to inclination CI and declination CD in radians, with CD in [0, 2π).
    ''' </summary>
    Sub CD_Compute(ByRef CX As Double, ByRef CY As Double, ByRef CZ As Double, ByRef CI As Double, ByRef CD As Double)


        If CX <> 0 Then
            CD = Math.Atan(CY / CX)
        Else
            ' When x is zero the declination is π/2 for y ≥ 0 and 3π/2 otherwise. A vertical or
            ' zero vector keeps π/2 and gets ±π/2 inclination by the sign of z.
            CD = (3 * pi / 2)
            If CY >= 0 Then CD = CD / 3
            If CY = 0 Then
                CI = -pi / 2
                If CZ > 0 Then CI = -CI
                Exit Sub
            End If
        End If

        CI = Math.Atan(CZ / Math.Sqrt(CX ^ 2 + CY ^ 2))

        ' Quadrant correction: for example, (−1, −1) gives atan(1) + π = 225°, and (1, −1) gives
        ' −45° + 360° = 315°.
        If CX >= 0 Then
            If CX = 0 And CY < 0 Then Exit Sub
            If CY < 0 Then CD = CD + (2 * pi)
        Else
            CD = CD + pi
        End If

    End Sub


    '--------------------------------------------------
    '*** controlled analysis
    '--------------------------------------------------

    Sub pcacontrol()

        Static s As Short
        Static vlen As Short
        Dim punkta, first As Short
        Dim bet, normal, bmad, ipm3, tp6
        Dim comdec, cominc As Double
        Dim gdec, ginc, tp5, mad, madp, npts

        ' A sentinel point of zeros labelled 999 sits after the data, so a fit may end at the
        ' origin.
        X5(datlen + 1) = 0
        Y5(datlen + 1) = 0
        Z5(datlen + 1) = 0
        itt(datlen + 1) = 0
        felt(datlen + 1) = 999
        Xx(datlen + 1) = 0
        Yy(datlen + 1) = 0
        zz(datlen + 1) = 0

        vlen = datlen

        ' A manual fit starting at the last point is run unanchored, about the origin.
        If (auto_fit = False) And (sa = datlen) Then anch = 2

        ' s is the highest index the search may reach, including the origin point only when origo
        ' is set.
        If origo = True Then
            s = datlen + 1
        Else
            s = datlen
        End If

        Dim icord = 0
        Dim midpoint = 2
        Dim lin, gdd, ommit, ommit2, ommit3, gcp, sta, sto, tp1, tp4
        Dim punktb
        Dim knap As String
        punktb = 0
        tp4 = 3
        If auto_fit Then TELL = 1

retry:
        gdd = 1
        first = 1
        lin = 0
        ommit = 0
        ommit2 = 0
        ommit3 = 0
        ' In seed state (icord 0), the window is the three points around midpoint.
        If icord = 0 Then
            tp5 = midpoint + 1
            punkta = midpoint - 1

        End If

        tp1 = icord
        ' A manual fit uses sa..sb once and goes straight to recording.
        If Not auto_fit Then
            punkta = sa
            tp5 = sb
            If sb > datlen Then
                sb = datlen + 1
                tp5 = sb
            End If
        End If
        sta = punkta
        sto = tp5
        pca(sta, sto, comdec, cominc, mad, npts, gdec, ginc, madp)

        icord = tp1
        gcp = Math.Abs(mad)
        ' bet, normal, bmad and ipm3 change only on an accepted fit, so after an extension fails
        ' they still describe the last accepted range.
        If gcp <= madset Then
            bet = comdec
            normal = cominc
            bmad = gcp
            ipm3 = npts
        End If


        If Not auto_fit Then
            bet = comdec
            normal = cominc
            bmad = gcp
            ipm3 = npts
            GoTo failed
        End If

        ' icord tells which extension step made this fit: 1 means moving the start back, 2 means
        ' moving the end forward.
        If icord = 1 Then GoTo nextpt2
        If icord = 2 Then GoTo nextpt

' An unacceptable seed slides midpoint forward, and an acceptable one starts growing backwards.
nextpt1:
        icord = 0
        If gcp <= madset Then GoTo falsk1
        midpoint = midpoint + 1
        If midpoint >= s Then GoTo slu
        GoTo retry

falsk1:
        icord = 1
        If punkta <= 1 Then GoTo falsk4
        punkta = punkta - 1
        GoTo retry
' When the start extension fails it is undone, and the end is then extended.
nextpt2:
        If gcp <= madset Then GoTo falsk1
        punkta = punkta + 1
falsk4:
        icord = 2
        If tp5 >= s Then GoTo falsk2
        tp5 = tp5 + 1
        GoTo retry
' When the end extension fails it is undone, and segments with fewer than three points are not
' recorded.
nextpt:
        If gcp <= madset Then GoTo falsk4
        tp5 = tp5 - 1
        If ipm3 < 3 Then GoTo falsk3
falsk2:
        If npts >= 3 Then
            Beep()
        Else
            GoTo falsk3
        End If

' One Atell row holds the indices, the end labels, the direction, bmad and the point count of a
' segment.
failed:
        Atell(10, TELL) = punkta
        Atell(11, TELL) = tp5
        Atell(1, TELL) = felt(punkta)
        Atell(2, TELL) = felt(tp5)
        Atell(3, TELL) = bet
        Atell(4, TELL) = normal
        Atell(5, TELL) = tp6
        Atell(6, TELL) = bmad
        Atell(8, TELL) = ipm3
        ' An end on the origin sentinel is recorded as the previous label plus 9000.
        If Atell(2, TELL) = 999 Then Atell(2, TELL) = felt(tp5 - 1) + 9000
        TELL = TELL + 1
        tp4 = tp4 + 2
        If Not auto_fit Then GoTo slu
' The next search seeds at the end of the last segment.
falsk3:
        midpoint = tp5
        If midpoint >= s Then GoTo slu
        GoTo nextpt1
slu:
        knap = "on"

    End Sub

End Module
