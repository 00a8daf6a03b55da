' Stand-in for QQ.exe, the outside program that FrmFish.Fisher_QQ_Plots runs for the Fisher
' distribution test. It reads fdata.dat beside itself (a line with the count N, then one line
' "dec inc" in degrees for each direction) and writes QQ.dat beside itself, two lines that the
' form reads by columns (the value in characters 5 to 14):
'   line 1  "Me: " and the exponential statistic of the colatitudes about the mean (limit 1.094),
'   line 2  "Mu: " and the uniform statistic of the declinations about the mean (limit 1.207).
' Me is the modified Kolmogorov-Smirnov statistic of 1 - cos(colatitude) against an exponential
' law of the sample mean, (D - 0.2/N)(sqrt(N) + 0.26 + 0.5/sqrt(N)); Mu is the modified Kuiper
' statistic of longitude/360 against a uniform law, V(sqrt(N) - 0.567 + 1.623/sqrt(N)).
Option Strict On
Option Explicit On

Module QQ
    Sub Main()
        ' The folder of this program; the caller names it with "\" (as on Windows), also under Mono.
        Dim self As String = Reflection.Assembly.GetExecutingAssembly().Location
        Dim folder As String = IO.Path.GetDirectoryName(self.Replace("\"c, IO.Path.DirectorySeparatorChar))
        Dim lines() As String = IO.File.ReadAllLines(IO.Path.Combine(folder, "fdata.dat"))
        Dim n As Integer = CInt(Val(lines(0)))
        Dim dec(n - 1), inc(n - 1) As Double
        For i As Integer = 0 To n - 1
            Dim cols() As String = lines(i + 1).Split(New Char() {" "c, ControlChars.Tab, ","c}, StringSplitOptions.RemoveEmptyEntries)
            dec(i) = Val(cols(0)) * Math.PI / 180
            inc(i) = Val(cols(1)) * Math.PI / 180
        Next i

        ' The mean direction (sum of the unit vectors).
        Dim sx, sy, sz As Double
        For i As Integer = 0 To n - 1
            sx += Math.Cos(inc(i)) * Math.Cos(dec(i))
            sy += Math.Cos(inc(i)) * Math.Sin(dec(i))
            sz += Math.Sin(inc(i))
        Next i
        Dim r As Double = Math.Sqrt(sx * sx + sy * sy + sz * sz)
        Dim m() As Double = {sx / r, sy / r, sz / r}
        ' Two unit vectors square to the mean, from which the longitudes are measured.
        Dim a() As Double = If(Math.Abs(m(2)) < 0.9, New Double() {0, 0, 1}, New Double() {1, 0, 0})
        Dim e1() As Double = Cross(m, a)
        Dim l As Double = Math.Sqrt(Dot(e1, e1))
        e1 = New Double() {e1(0) / l, e1(1) / l, e1(2) / l}
        Dim e2() As Double = Cross(m, e1)

        Dim colat(n - 1), lon(n - 1) As Double
        For i As Integer = 0 To n - 1
            Dim v() As Double = {Math.Cos(inc(i)) * Math.Cos(dec(i)), Math.Cos(inc(i)) * Math.Sin(dec(i)), Math.Sin(inc(i))}
            colat(i) = 1 - Math.Min(1, Dot(v, m))
            Dim phi As Double = Math.Atan2(Dot(v, e2), Dot(v, e1))
            If phi < 0 Then phi += 2 * Math.PI
            lon(i) = phi / (2 * Math.PI)
        Next i

        Dim rn As Double = Math.Sqrt(n)
        Dim me_ As Double = (ExpD(colat) - 0.2 / n) * (rn + 0.26 + 0.5 / rn)
        Dim mu As Double = KuiperV(lon) * (rn - 0.567 + 1.623 / rn)
        IO.File.WriteAllLines(IO.Path.Combine(folder, "QQ.dat"), New String() {
            "Me: " & me_.ToString("0.0000", Globalization.CultureInfo.InvariantCulture).PadLeft(10),
            "Mu: " & mu.ToString("0.0000", Globalization.CultureInfo.InvariantCulture).PadLeft(10)})
    End Sub

    ''' <summary>Kolmogorov-Smirnov distance of the values from an exponential law of their mean.</summary>
    Function ExpD(ByVal x() As Double) As Double
        Dim s() As Double = CType(x.Clone(), Double())
        Array.Sort(s)
        Dim mean As Double = 0
        For Each v As Double In s
            mean += v / s.Length
        Next v
        Dim d As Double = 0
        For i As Integer = 0 To s.Length - 1
            Dim f As Double = If(mean > 0, 1 - Math.Exp(-s(i) / mean), 1)
            d = Math.Max(d, Math.Max((i + 1) / s.Length - f, f - i / s.Length))
        Next i
        Return d
    End Function

    ''' <summary>Kuiper's V (largest distance above plus largest below) of values in 0..1 from a uniform law.</summary>
    Function KuiperV(ByVal u() As Double) As Double
        Dim s() As Double = CType(u.Clone(), Double())
        Array.Sort(s)
        Dim dPlus, dMinus As Double
        For i As Integer = 0 To s.Length - 1
            dPlus = Math.Max(dPlus, (i + 1) / s.Length - s(i))
            dMinus = Math.Max(dMinus, s(i) - i / s.Length)
        Next i
        Return dPlus + dMinus
    End Function

    Function Dot(ByVal p() As Double, ByVal q() As Double) As Double
        Return p(0) * q(0) + p(1) * q(1) + p(2) * q(2)
    End Function

    Function Cross(ByVal p() As Double, ByVal q() As Double) As Double()
        Return New Double() {p(1) * q(2) - p(2) * q(1), p(2) * q(0) - p(0) * q(2), p(0) * q(1) - p(1) * q(0)}
    End Function
End Module
