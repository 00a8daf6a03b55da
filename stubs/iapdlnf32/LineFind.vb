' Stand-in for iapdlnf32.exe, the LINEFIND line and plane finder that frmZij starts (outside code,
' not to be had here), written from its caller only. frmZij's WriteToLnf writes line.inn in the
' program's folder and starts this program from there; Command1_Click then reads lnf.txt from the
' same folder, so both files are taken beside this program. line.inn holds 14 parameter lines
' (label, rho, radtol, spcon, nt, iwt, klin, incl0, ianch, inasd, rinc, ntry, critl, critp) and
' then one row per step (step, intensity, dec, inc, asd), ended by step 99999.
'
' The demagnetization path is cut into segments, each starting at the step where the one before
' ended. A segment is taken as far as its steps fit one line by principal components: each
' step's distance from the line may be no more than rho times its error (intensity x sin of its
' angular error; inasd: 1 asd, 2 sqrt(asd), 3 sqrt(asd / nt), 4 one degree; iwt: 0 the
' segment's mean error, 1 each step's error, 2 also weights the fit by it), and, with four steps
' or more, the lines through its two halves may not differ by more than critl x twice the mean
' angular error (curvature). klin = 1 asks the first step to be the strongest. The line that
' ends at the last point goes through the origin when ianch = 1, and incl0 = 1 adds the origin
' as a last point (labelled last step + 9000, as frmZij's PCA does). An end step more than spcon
' errors off its line is left to the next segment (backtracking). The steps are also fitted to a
' great circle (a plane through the origin), taken as far as their directions spread and keep
' within rho angular errors of it, with the critp curvature test; the segment is a plane when
' that reaches two steps or more further than the line.
' Lines with an a95 over radtol are left out. When no plane and no line of three steps or more is
' found, rho grows by the factor rinc, up to ntry times.
Option Strict Off
Option Explicit On

Module LineFind
    Const RAD As Double = Math.PI / 180
    Dim P(,) As Double        ' P(i, 0..2): north, east and down components of point i
    Dim lab(), sd(), sig() As Double ' step label, angular error (degrees), error of the point
    Dim n As Integer          ' points, the origin included when incl0 = 1
    Dim rho, radtol, spcon, critl, critp, rinc As Double
    Dim nt, iwt, klin, incl0, ianch, inasd, ntry As Integer

    Function Main() As Integer
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        ' frmZij names this program with a backslash before its name, which Mono keeps in the path.
        Dim folder As String = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar))
        Dim v As New List(Of Double)
        For Each s As String In File.ReadAllLines(Path.Combine(folder, "line.inn"))
            For Each w As String In s.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                v.Add(Val(w))
            Next
        Next
        rho = v(1) : radtol = v(2) : spcon = v(3) : nt = v(4) : iwt = v(5) : klin = v(6) : incl0 = v(7)
        ianch = v(8) : inasd = v(9) : rinc = v(10) : ntry = v(11) : critl = v(12) : critp = v(13)
        Dim steps As Integer = 0
        Do While 14 + 5 * steps + 4 < v.Count AndAlso v(14 + 5 * steps) <> 99999
            steps += 1
        Loop
        n = steps + If(incl0 = 1, 1, 0)
        ReDim P(n, 2), lab(n), sd(n), sig(n)
        Dim least As Double = Double.MaxValue
        For i As Integer = 1 To steps
            Dim k As Integer = 14 + 5 * (i - 1)
            Dim m As Double = v(k + 1), d As Double = v(k + 2) * RAD, c As Double = v(k + 3) * RAD
            lab(i) = v(k)
            P(i, 0) = m * Math.Cos(c) * Math.Cos(d) : P(i, 1) = m * Math.Cos(c) * Math.Sin(d) : P(i, 2) = m * Math.Sin(c)
            Select Case inasd
                Case 2 : sd(i) = Math.Sqrt(v(k + 4))
                Case 3 : sd(i) = Math.Sqrt(v(k + 4) / Math.Max(nt, 1))
                Case 4 : sd(i) = 1
                Case Else : sd(i) = v(k + 4)
            End Select
            sig(i) = m * Math.Sin(sd(i) * RAD)
            If sig(i) > 0 Then least = Math.Min(least, sig(i))
        Next
        If incl0 = 1 Then lab(n) = lab(steps) + 9000 : sd(n) = sd(steps)
        For i As Integer = 1 To n
            If sig(i) <= 0 Then sig(i) = If(least < Double.MaxValue, least, 1)
        Next

        Dim lines As New List(Of String), planes As New List(Of String)
        For t As Integer = 0 To Math.Max(ntry, 0)
            lines.Clear() : planes.Clear()
            If Segment(lines, planes) Or rinc <= 1 Then Exit For
            rho = rho * rinc
        Next
        Dim txt As New List(Of String)
        txt.Add(" LINEFIND stand-in (iapdlnf32): " & steps & " steps read from line.inn")
        txt.Add(String.Format(" rho {0:0.00}  radtol {1}  spcon {2}  nt {3}  iwt {4}  klin {5}  incl0 {6}  ianch {7}  inasd {8}  critl {9}  critp {10}", rho, radtol, spcon, nt, iwt, klin, incl0, ianch, inasd, critl, critp))
        txt.Add(" LINES: first and last step, their labels, dec, inc, a95, fitted ends x1 y1 z1 x2 y2 z2")
        txt.AddRange(lines)
        txt.Add(" PLANES: first and last step, their labels, pole dec, pole inc, mad")
        txt.AddRange(planes)
        File.WriteAllText(Path.Combine(folder, "lnf.txt"), String.Join(vbCrLf, txt) & vbCrLf)
        Return 0
    End Function

    ' Cuts the points into lines and planes; True when a plane or a line of three points or more
    ' was kept.
    Function Segment(ByVal lines As List(Of String), ByVal planes As List(Of String)) As Boolean
        Dim a As Integer = 1, b, c As Integer, u(2), ctr(2), a95 As Double, kept As Boolean
        Do While a < n
            b = a + 1
            Do While b < n AndAlso IsLine(a, b + 1) : b += 1 : Loop
            c = a + 1
            Do While c < n AndAlso Norm(c + 1) > 0 AndAlso IsPlane(a, c + 1) : c += 1 : Loop
            If c - a >= 2 And c >= b + 2 Then
                Dim pole(2), mad As Double
                PlaneFit(a, c, pole, mad)
                planes.Add(Row(a, c, pole, mad))
                a = c : kept = True
            ElseIf b - a >= 2 Then
                If b < n And b - a >= 3 Then
                    LineFit(a, b, False, u, ctr, a95)
                    If Dist(b, u, ctr) / sig(b) > spcon Then b -= 1
                End If
                If AddLine(lines, a, b) Then kept = True
                a = b
            Else
                AddLine(lines, a, a + 1)
                a += 1
            End If
        Loop
        Return kept
    End Function

    Function IsLine(ByVal a As Integer, ByVal b As Integer) As Boolean
        Dim u(2), ctr(2), u2(2), a95 As Double
        If LineFit(a, b, ianch = 1 And b = n, u, ctr, a95) > rho Then Return False
        If klin = 1 Then
            For i As Integer = a + 1 To b
                If Norm(i) > Norm(a) Then Return False
            Next
        End If
        If b - a < 3 Then Return True
        Dim m As Integer = (a + b) \ 2
        LineFit(a, m, False, u, ctr, a95)
        LineFit(m, b, ianch = 1 And b = n, u2, ctr, a95)
        Return Angle(u, u2) <= critl * 2 * MeanSd(a, b)
    End Function

    Function IsPlane(ByVal a As Integer, ByVal b As Integer) As Boolean
        Dim pole(2), pole2(2), mad As Double
        If PlaneFit(a, b, pole, mad) > rho Then Return False
        If b - a < 3 Then Return True
        Dim m As Integer = (a + b) \ 2
        PlaneFit(a, m, pole, mad)
        PlaneFit(m, b, pole2, mad)
        Return Math.Min(Angle(pole, pole2), 180 - Angle(pole, pole2)) <= critp * 2 * MeanSd(a, b)
    End Function

    ' Writes the line a..b unless its a95 is over radtol; True when it has three points or more.
    Function AddLine(ByVal lines As List(Of String), ByVal a As Integer, ByVal b As Integer) As Boolean
        Dim u(2), ctr(2), a95 As Double
        LineFit(a, b, ianch = 1 And b = n, u, ctr, a95)
        If a95 > radtol Then Return False
        Dim s As String = Row(a, b, u, a95)
        For Each i As Integer In New Integer() {a, b}
            Dim t As Double = 0
            For j As Integer = 0 To 2 : t += (P(i, j) - ctr(j)) * u(j) : Next
            For j As Integer = 0 To 2 : s &= (ctr(j) + t * u(j)).ToString("0.00000E+00").PadLeft(13) : Next
        Next
        lines.Add(s)
        Return b - a >= 2
    End Function

    ' The columns that frmZij reads: 1-4 and 7-9 first and last step, 11-20 and 23-32 their
    ' labels, 33-38 dec, 40-45 inc, 47-52 the fit's angle.
    Function Row(ByVal a As Integer, ByVal b As Integer, ByVal u() As Double, ByVal stat As Double) As String
        Dim dec As Double = Math.Atan2(u(1), u(0)) / RAD
        If dec < 0 Then dec += 360
        Return a.ToString().PadLeft(4) & "TO" & b.ToString().PadLeft(3) & " " & lab(a).ToString("0.###").PadLeft(10) & "  " &
            lab(b).ToString("0.###").PadLeft(10) & dec.ToString("0.0").PadLeft(6) & " " &
            (Math.Asin(Math.Max(-1, Math.Min(1, u(2)))) / RAD).ToString("0.0").PadLeft(6) & " " & stat.ToString("0.0").PadLeft(6)
    End Function

    ' Fits a line to the points a..b: direction u (from the first point towards the last one's
    ' opposite, as the demagnetization removes it), centre ctr and a95; returns the largest
    ' distance of a point from it over the point's error.
    Function LineFit(ByVal a As Integer, ByVal b As Integer, ByVal anchored As Boolean, ByRef u() As Double, ByRef ctr() As Double, ByRef a95 As Double) As Double
        Dim w, sw As Double, M(2, 2), lam(2), vec(2, 2) As Double
        ReDim ctr(2)
        If Not anchored Then
            For i As Integer = a To b
                w = Weight(i) : sw += w
                For j As Integer = 0 To 2 : ctr(j) += w * P(i, j) : Next
            Next
            For j As Integer = 0 To 2 : ctr(j) /= sw : Next
        End If
        For i As Integer = a To b
            w = Weight(i)
            For j As Integer = 0 To 2
                For k As Integer = 0 To 2 : M(j, k) += w * (P(i, j) - ctr(j)) * (P(i, k) - ctr(k)) : Next
            Next
        Next
        Eigen(M, lam, vec)
        ReDim u(2)
        Dim sgn As Double = 0
        For j As Integer = 0 To 2 : u(j) = vec(j, 0) : sgn += (P(a, j) - P(b, j)) * u(j) : Next
        If sgn < 0 Then u(0) = -u(0) : u(1) = -u(1) : u(2) = -u(2)
        Dim dof As Integer = Math.Max(b - a + 1 - If(anchored, 1, 2), 1)
        a95 = If(lam(0) > 0, Math.Atan(2.45 * Math.Sqrt(Math.Max(lam(1) + lam(2), 0) / (2 * dof * lam(0)))) / RAD, 0)
        Dim T As Double = 0, mean As Double = MeanSig(a, b)
        For i As Integer = a To b
            T = Math.Max(T, Dist(i, u, ctr) / If(iwt = 0, mean, sig(i)))
        Next
        Return T
    End Function

    ' Fits a great circle to the directions of the points a..b (the origin left out): pole with a
    ' positive inclination, mad; returns the largest angle of a point off the circle over the
    ' point's angular error.
    Function PlaneFit(ByVal a As Integer, ByVal b As Integer, ByRef pole() As Double, ByRef mad As Double) As Double
        Dim M(2, 2), lam(2), vec(2, 2), w As Double, cnt As Integer
        For i As Integer = a To b
            If Norm(i) = 0 Then Continue For
            w = If(iwt = 2, 1 / sd(i) ^ 2, 1) : cnt += 1
            For j As Integer = 0 To 2
                For k As Integer = 0 To 2 : M(j, k) += w * P(i, j) * P(i, k) / Norm(i) ^ 2 : Next
            Next
        Next
        Eigen(M, lam, vec)
        Dim mean As Double = MeanSd(a, b)
        ' Directions that spread no wider than their errors lie on no one great circle.
        If cnt < 3 OrElse Math.Sqrt(Math.Max(lam(1), 0) / lam(0)) < Math.Sin(2 * mean * RAD) Then Return Double.MaxValue
        ReDim pole(2)
        For j As Integer = 0 To 2 : pole(j) = If(vec(2, 2) < 0, -vec(j, 2), vec(j, 2)) : Next
        mad = If(lam(1) > 0, Math.Atan(Math.Sqrt(Math.Max(lam(2), 0) / lam(1) + Math.Max(lam(2), 0) / lam(0))) / RAD, 0)
        Dim T As Double = 0
        For i As Integer = a To b
            If Norm(i) = 0 Then Continue For
            Dim dot As Double = 0
            For j As Integer = 0 To 2 : dot += P(i, j) * pole(j) / Norm(i) : Next
            T = Math.Max(T, Math.Asin(Math.Min(1, Math.Abs(dot))) / RAD / If(iwt = 0, mean, sd(i)))
        Next
        Return T
    End Function

    Function Weight(ByVal i As Integer) As Double
        Return If(iwt = 2, 1 / sig(i) ^ 2, 1)
    End Function

    Function Norm(ByVal i As Integer) As Double
        Return Math.Sqrt(P(i, 0) ^ 2 + P(i, 1) ^ 2 + P(i, 2) ^ 2)
    End Function

    ' Distance of point i from the line through ctr along u.
    Function Dist(ByVal i As Integer, ByVal u() As Double, ByVal ctr() As Double) As Double
        Dim t As Double = 0, s As Double = 0
        For j As Integer = 0 To 2 : t += (P(i, j) - ctr(j)) * u(j) : Next
        For j As Integer = 0 To 2 : s += (P(i, j) - ctr(j) - t * u(j)) ^ 2 : Next
        Return Math.Sqrt(s)
    End Function

    Function Angle(ByVal u() As Double, ByVal v() As Double) As Double
        Return Math.Acos(Math.Max(-1, Math.Min(1, u(0) * v(0) + u(1) * v(1) + u(2) * v(2)))) / RAD
    End Function

    Function MeanSig(ByVal a As Integer, ByVal b As Integer) As Double
        Dim s As Double = 0
        For i As Integer = a To b : s += sig(i) : Next
        Return s / (b - a + 1)
    End Function

    Function MeanSd(ByVal a As Integer, ByVal b As Integer) As Double
        Dim s As Double = 0
        For i As Integer = a To b : s += sd(i) : Next
        Return s / (b - a + 1)
    End Function

    ' Eigenvalues (largest first) and eigenvectors (columns of vec) of the symmetric 3 x 3 matrix
    ' M, by Jacobi rotations.
    Sub Eigen(ByVal M(,) As Double, ByRef lam() As Double, ByRef vec(,) As Double)
        Dim A(2, 2), V(2, 2) As Double
        For j As Integer = 0 To 2
            V(j, j) = 1
            For k As Integer = 0 To 2 : A(j, k) = M(j, k) : Next
        Next
        For sweep As Integer = 1 To 50
            If A(0, 1) ^ 2 + A(0, 2) ^ 2 + A(1, 2) ^ 2 <= 1.0E-30 * (A(0, 0) ^ 2 + A(1, 1) ^ 2 + A(2, 2) ^ 2) Then Exit For
            For p As Integer = 0 To 1
                For q As Integer = p + 1 To 2
                    If A(p, q) = 0 Then Continue For
                    Dim th As Double = (A(q, q) - A(p, p)) / (2 * A(p, q))
                    Dim t As Double = If(th >= 0, 1, -1) / (Math.Abs(th) + Math.Sqrt(th * th + 1))
                    Dim c As Double = 1 / Math.Sqrt(t * t + 1), s As Double = t * c
                    For k As Integer = 0 To 2
                        Dim x As Double = A(k, p), y As Double = A(k, q)
                        A(k, p) = c * x - s * y : A(k, q) = s * x + c * y
                    Next
                    For k As Integer = 0 To 2
                        Dim x As Double = A(p, k), y As Double = A(q, k)
                        A(p, k) = c * x - s * y : A(q, k) = s * x + c * y
                    Next
                    For k As Integer = 0 To 2
                        Dim x As Double = V(k, p), y As Double = V(k, q)
                        V(k, p) = c * x - s * y : V(k, q) = s * x + c * y
                    Next
                Next
            Next
        Next
        Dim order() As Integer = {0, 1, 2}
        Array.Sort(New Double() {-A(0, 0), -A(1, 1), -A(2, 2)}, order)
        ReDim lam(2), vec(2, 2)
        For j As Integer = 0 To 2
            lam(j) = A(order(j), order(j))
            For k As Integer = 0 To 2 : vec(k, j) = V(k, order(j)) : Next
        Next
    End Sub
End Module
