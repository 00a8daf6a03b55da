Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Module MCFOLD

    ' This contains a number of fold test routines
    Dim n(200) As Object ' array for numbers of sites in formation
    Public fs As Object
    Dim r(200) As Object ' array for vector resultant of each formation
    Public kappaval(200) As Object
    Public fval(200) As Object

    ' calculates fisher stats

    Public Sub fish(ByRef n As Object, ByRef mdec As Object, ByRef minc As Object, ByRef alfa As Object, ByRef kappa As Object, ByRef r As Object, ByRef X As Object, ByRef Y As Object, ByRef Z As Object)
        Dim C As Object
        C = Sqrt(X * X + Y * Y)

        ' When all vectors coincide, n equals r and the divisor is zero, so kappa takes 99999
        ' instead.
        If n - r = 0 Then kappa = 99999! Else kappa = (n - 1) / (n - r)
        Dim a As Object
        Dim alim As Object
        a = 0.05
        If r = n Then alfa = 0 : GoTo skipalfa
        ' This is the cosine of the 95% cone at a = 0.05; e.g. n=2, r=1.9 gives 1-(0.1/1.9)*19 =
        ' 0, so alfa is 90.
        alim = 1 - (((n - r) / r) * (((1 / a) ^ (1 / (n - 1))) - 1))
        If Abs(alim) > 1 Then alfa = 180 : GoTo skipalfa
        ' This equals arccos(alim); the next line turns radians into degrees.
        alfa = 1.570796 - Atan(alim / Sqrt(1 - (alim * alim)))
        alfa = (alfa * 90) / 1.570796
skipalfa:
        mdec = Atan(Y / X) / PIE
        ' Atan alone spans only -90 to 90, so these shifts set the quadrant from the signs of X
        ' and Y.
        If (X < 0 And Y <= 0) Then mdec = mdec + 180
        If (X < 0 And Y > 0) Then mdec = mdec + 180
        If (X >= 0 And Y < 0) Then mdec = mdec + 360
        minc = Atan(Z / C) / PIE
    End Sub

    ' orthogonal
    Public Sub ortho(ByRef dc As Object, ByRef ic As Object, ByRef X As Object, ByRef Y As Object, ByRef Z As Object)
        ' Components of a unit vector, so X²+Y²+Z² is 1.
        X = Cos(dc * PIE) * Cos(ic * PIE)
        Y = Sin(dc * PIE) * Cos(ic * PIE)
        Z = Sin(ic * PIE)
    End Sub

    ' McFadden and Jones (1981) fold test on the steps that unfold left in XDEC/YDEC (columns 1
    ' to 11 for 0 to 100 %). Sites with the same bedding strike and dip form one limb (formation).
    ' For each step: kappaval is the precision of all N sites, and
    ' fval = (N - L)(sum of the limbs' r - R) / ((L - 1)(N - sum of the limbs' r)), with L = limb.
    ' fs is the 95 % point of F with 2(L - 1) and 2(N - L) degrees of freedom.
    Public Sub initial_stat()
        Dim first(300), t, f, s As Integer
        Dim X, Y, Z, sx, sy, sz, dx, dy, dz, sumr, rall, mdec, minc, alfa As Object
        limb = 0
        For t = 1 To tlen
            For f = 1 To limb
                If tcstrike(t) = tcstrike(first(f)) And tcdip(t) = tcdip(first(f)) Then Exit For
            Next f
            If f > limb Then limb = f : first(f) = t : n(f) = 0
            n(f) = n(f) + 1
        Next t
        If limb < 2 Then Exit Sub
        For s = 0 To 10
            sumr = 0 : sx = 0 : sy = 0 : sz = 0
            For f = 1 To limb
                X = 0 : Y = 0 : Z = 0
                For t = 1 To tlen
                    If tcstrike(t) = tcstrike(first(f)) And tcdip(t) = tcdip(first(f)) Then
                        ortho(XDEC(t, s + 1), YDEC(t, s + 1), dx, dy, dz)
                        X = X + dx : Y = Y + dy : Z = Z + dz
                    End If
                Next t
                r(f) = Sqrt(X * X + Y * Y + Z * Z)
                sumr = sumr + r(f)
                sx = sx + X : sy = sy + Y : sz = sz + Z
            Next f
            rall = Sqrt(sx * sx + sy * sy + sz * sz)
            fish(tlen, mdec, minc, alfa, kappaval(s), rall, sx, sy, sz)
            ' As in fish: when every limb's sites coincide the divisor is zero, so fval takes 99999.
            If tlen - sumr <= 0 Then fval(s) = 99999! Else fval(s) = (tlen - limb) * (sumr - rall) / ((limb - 1) * (tlen - sumr))
        Next s
        fs = f_crit(limb - 1, tlen - limb)
        ' The limbs' means differ before unfolding (f above fs at 0 %): the fold test is significant.
        If tlen <= limb Then
            result = "McFadden and Jones Test - needs more sites than limbs"
        ElseIf fval(0) > fs Then
            result = "McFadden and Jones Test - SIGNIFICANT (p=0.05):CR=" & VB.Format(fs, "0.00")
        Else
            result = "McFadden and Jones Test - NOT SIGNIFICANT (p=0.05):CR=" & VB.Format(fs, "0.00")
        End If
    End Sub

    ' Upper 95 % point of F with 2a and 2b degrees of freedom (a, b whole numbers), found by halving:
    ' P(F <= x) = sum for j = a to a + b - 1 of C(a + b - 1, j) p^j (1 - p)^(a + b - 1 - j), p = ax / (ax + b).
    Public Function f_crit(ByVal a As Integer, ByVal b As Integer) As Double
        Dim lo, hi, x, p, c, cdf As Double
        Dim j As Integer
        If b < 1 Then Return 0
        lo = 0 : hi = 1000
        Do While hi - lo > 0.00001
            x = (lo + hi) / 2
            p = a * x / (a * x + b)
            cdf = 0 : c = 1
            For j = 0 To a + b - 1
                If j >= a Then cdf = cdf + c * p ^ j * (1 - p) ^ (a + b - 1 - j)
                c = c * (a + b - 1 - j) / (j + 1)
            Next j
            If cdf < 0.95 Then lo = x Else hi = x
        Loop
        Return (lo + hi) / 2
    End Function

End Module
