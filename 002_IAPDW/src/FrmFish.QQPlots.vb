' Tests whether the loaded directions follow a Fisher distribution, and provides menu actions that
' edit the shared direction arrays. Fisher_QQ_Plots rotates each fDEC/fINC direction about the
' supplied mean and sorts the rotated values. It then plots them against uniform, exponential and
' normal quantiles on Chart1, Chart2 and Chart3, and its verdict rests on two numbers read back
' from QQ.exe. The menu handlers read, append, reverse or clear the module-level arrays, which are
' indexed from 1 to flen, then call reload_grid and calc_draw so the grid and drawing match the
' arrays.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmFish

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text10, Text11 and Text12 receive the mean, standard deviation and count computed in
    ''' mnuINT_Click.
    ''' </summary>
    Public WithEvents Text12 As System.Windows.Forms.TextBox
    Public WithEvents Text11 As System.Windows.Forms.TextBox
    Public WithEvents Text10 As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label

    ''' <summary>
    ''' DECM and INCM are the mean direction that every sample is rotated about before the quantiles
    ''' are taken.
    ''' </summary>
    Sub Fisher_QQ_Plots(DECM As Double, INCM As Double)
        ' Work arrays are used from index 1 to NSAMPS, so flen must not exceed 500.
        Dim ChiStar(500) As Double, ChiSq(500) As Double, Chi(500) As Double, Chi1(500) As Double
        Dim ang(500) As Double, Xang(500) As Double, Yang(500) As Double, Zang(500) As Double, chi_star_quantile(500) As Double
        Dim DZ(500) As Double, norm_quantile(500) As Double, SORTED_ANG(500) As Double, SORTED_X(500) As Double
        Dim DRAD As Double = 57.295780490442965
        Dim ff As Double, ii As Double
        Dim NSAMPS As Integer, SORTED(500) As Integer
        Dim t1 As Double, BI As Double
        Dim chi_star_sorted(500) As Double, chi_sq_sorted(500) As Double, times_sorted(500) As Double, times(500) As Double
        Dim F_avg(3) As Double, B_int(3) As Double, Correl(3) As Double
        Dim obs(50, 15) As Double, Tcal(50, 15) As Double, weight(370) As Double, grid As String, PUSH As String
        Dim I As Integer, J As Integer, K As Integer, L As Integer, UU As Integer, TT As Integer, t3 As Integer, rw As String
        Dim time_unif As Double, time_exp As Double, UNIFORM As String, EXP As String
        Dim Kpar As Integer, UNM As Long

        NSAMPS = flen
        For I = 1 To NSAMPS
            DZ(I) = (fINC(I) + 90) * PIE
            ChiStar(I) = (360 - fDEC(I)) * PIE
        Next I
        ff = (INCM + 90.0) * PIE
        ii = (360.0 - DECM) * PIE
        For I = 1 To NSAMPS
            ' Zang follows the spherical cosine rule, so it is the cosine of the angle between
            ' each sample and the mean; Xang and Yang place the sample around that pole.
            Xang(I) = System.Math.Sin(DZ(I)) * System.Math.Cos(ff) * System.Math.Cos(ChiStar(I) - ii) - System.Math.Cos(DZ(I)) * System.Math.Sin(ff)
            Yang(I) = System.Math.Sin(DZ(I)) * System.Math.Sin(ChiStar(I) - ii)
            Zang(I) = System.Math.Sin(DZ(I)) * System.Math.Sin(ff) * System.Math.Cos(ChiStar(I) - ii) + System.Math.Cos(DZ(I)) * System.Math.Cos(ff)
            ang(I) = System.Math.Atan(Yang(I) / Xang(I)) / PIE
            ' Atan(Z / Sqrt(1 - Z*Z)) is the arcsine of Zang, so subtracting it from 1.570795
            ' leaves the angular distance from the mean.
            chi_star_quantile(I) = -(System.Math.Atan(Zang(I) / System.Math.Sqrt((-Zang(I)) * Zang(I) + 1.0))) + 1.570795
            ' Atan only covers half a turn, so the signs of Xang and Yang pick the quadrant
            ' offset; a zero Xang or Yang falls through to the plain +90.
            If (Xang(I) > 0.0 And Yang(I) > 0.0) Then ang(I) = ang(I) + 90.0 : GoTo 401
            If (Xang(I) < 0.0 And Yang(I) > 0.0) Then ang(I) = ang(I) + 270.0 : GoTo 401
            If (Xang(I) > 0.0 And Yang(I) < 0.0) Then ang(I) = ang(I) + 450.0 : GoTo 401
            If (Xang(I) < 0.0 And Yang(I) < 0.0) Then ang(I) = ang(I) + 270.0 : GoTo 401
            ang(I) = ang(I) + 90.0
401:        If (ang(I) > 360.0) Then ang(I) = ang(I) - 360.0
        Next I
        For I = 1 To NSAMPS
            ' For example, an angular distance of 1.0472 radians gives 1 - 0.5 = 0.5.
            ChiSq(I) = 1.0 - (System.Math.Cos(chi_star_quantile(I)))
        Next I
        For L = 1 To NSAMPS
            SORTED(L) = L
        Next L
        ' Bubble sort over indices: NSAMPS full passes leave SORTED(1) pointing at the smallest
        ' ChiSq without moving ChiSq itself.
        For K = 1 To NSAMPS
            For J = 1 To NSAMPS - 1
                UU = SORTED(J + 1)
                TT = SORTED(J)
                If ChiSq(TT) < ChiSq(UU) Then GoTo 200
                SORTED(J + 1) = TT
                SORTED(J) = UU
200:
            Next J
        Next K
        For I = 1 To NSAMPS
            ' Exponential plotting positions; with NSAMPS = 10, I = 1 gives Log(10 / 9.5) ≈
            ' 0.0513, and I = 10 gives Log(20) ≈ 3.0.
            times_sorted(I) = System.Math.Log(NSAMPS / (NSAMPS - I + 0.5))
        Next I
        For L = 1 To NSAMPS
            SORTED_ANG(L) = L
        Next L
        For K = 1 To NSAMPS
            For J = 1 To NSAMPS - 1
                UU = SORTED_ANG(J + 1)
                TT = SORTED_ANG(J)
                If ang(TT) < ang(UU) Then GoTo 202
                SORTED_ANG(J + 1) = TT
                SORTED_ANG(J) = UU
202:
            Next J
        Next K
        For I = 1 To NSAMPS
            ' Uniform plotting positions stay strictly between 0 and 1 (NSAMPS = 10 gives 0.05 …
            ' 0.95), which keeps SNormInv inside its accepted range.
            times(I) = (I - 0.5) / NSAMPS
        Next I
        For I = 1 To NSAMPS
            ' Second rotation with X and Z exchanged and Y negated; Chi1 again comes from the
            ' arcsine of Zang.
            Yang(I) = -Yang(I)
            Xang(I) = System.Math.Sin(DZ(I)) * System.Math.Sin(ff) * System.Math.Cos(ChiStar(I) - ii) + System.Math.Cos(DZ(I)) * System.Math.Cos(ff)
            Zang(I) = System.Math.Sin(DZ(I)) * System.Math.Cos(ff) * System.Math.Cos(ChiStar(I) - ii) - System.Math.Cos(DZ(I)) * System.Math.Sin(ff)
            Chi(I) = System.Math.Atan(Yang(I) / Xang(I)) / PIE
            Chi1(I) = -(System.Math.Atan(Zang(I) / System.Math.Sqrt((-Zang(I)) * Zang(I) + 1.0))) + 1.570795
        Next I
        For I = 1 To NSAMPS
            ' Values above 180 are shifted down by 360 before being scaled by PIE and by the
            ' square root of Sin(Chi1).
            If (Chi(I) > 180.0) Then Xang(I) = Chi(I) - 360.0 Else Xang(I) = Chi(I)
            Xang(I) = Xang(I) * PIE * System.Math.Sqrt(System.Math.Sin(Chi1(I)))
        Next I
        For L = 1 To NSAMPS
            SORTED_X(L) = L
        Next L
        For K = 1 To NSAMPS
            For J = 1 To NSAMPS - 1
                UU = SORTED_X(J + 1)
                TT = SORTED_X(J)
                If Xang(TT) < Xang(UU) Then GoTo 204
                SORTED_X(J + 1) = TT
                SORTED_X(J) = UU
204:
            Next J
        Next K
        For I = 1 To NSAMPS
            norm_quantile(I) = SNormInv(times(I))
        Next I
        ' Chart1 pairs each uniform plotting position with the I-th smallest azimuth divided by
        ' 360.
        For I = 1 To NSAMPS
            BI = SORTED_ANG(I)
            t1 = ang(BI) / 360.0
            chi_sq_sorted(I) = times(I)
            chi_star_sorted(I) = t1
        Next I

        ' The count line and the dec/inc pairs are written for QQ.exe; Shell with Wait = True
        ' blocks until it exits, so QQ.dat is complete before it is read.
        FileOpen(1, "c:\iapd2014\fdata.dat", OpenMode.Output)
        PrintLine(1, NSAMPS)
        For I = 1 To NSAMPS
            PrintLine(1, fDEC(I), fINC(I))
        Next I
        FileClose(1)
        UNM = Shell("c:\iapd2014\QQ.exe", AppWinStyle.MinimizedFocus, True)

        FileOpen(1, "c:\iapd2014\QQ.dat", OpenMode.Input)
        ' QQ.dat is read as two lines: the first labels Chart2 and the second labels Chart1.
        EXP = LineInput(1)
        UNIFORM = LineInput(1)
        FileClose(1)
        rw = UNIFORM
        Call linear_Regression(NSAMPS, chi_sq_sorted, chi_star_sorted, B_int(1), F_avg(1), Correl(1))
        Call FisherQQPlots(Chart1, NSAMPS, chi_sq_sorted, chi_star_sorted, rw, "Uniform quantile", "Data quantile")
        ' Chart2 pairs exponential positions with ChiSq in ascending order; line_from records each
        ' sample's rank, overwriting values loaded from file.
        For I = 1 To NSAMPS
            UU = SORTED(I)
            chi_sq_sorted(I) = times_sorted(I)
            chi_star_sorted(I) = ChiSq(UU)
            line_from(UU) = I
        Next
        PUSH = EXP
        Call FisherQQPlots(Chart2, NSAMPS, chi_sq_sorted, chi_star_sorted, PUSH, "Exponential quantile", "Data quantile")
        ' Characters 5 to 14 of each QQ.dat line are parsed as numbers; the verdict needs the
        ' second line's value below 1.207 and the first line's below 1.094.
        time_exp = Val(Mid(UNIFORM, 5, 10))
        time_unif = Val(Mid(EXP, 5, 10))
        If ((time_exp < 1.207) And (time_unif < 1.094)) Then
            FisherResult.Text = rw & "  " & PUSH & "   *FISHERIAN*"
        Else
            FisherResult.Text = rw & "  " & PUSH & "   *NOT Fisherian*"
        End If
        ' Chart3 pairs normal quantiles with the sorted scaled Xang values, and line_to records
        ' each sample's rank.
        For I = 1 To NSAMPS
            t3 = SORTED_X(I)
            t1 = Xang(t3)
            chi_sq_sorted(I) = norm_quantile(I)
            chi_star_sorted(I) = t1
            line_to(t3) = I
        Next I
        Call linear_Regression(NSAMPS, chi_sq_sorted, chi_star_sorted, B_int(3), F_avg(3), Correl(3))
        ' Kpar is the integer part of the squared reciprocal of F_avg(3); for example 0.1 gives
        ' 100.
        Kpar = Int((1.0 / F_avg(3)) ^ 2)
        grid = "Two-variable plot (k=" & Kpar.ToString & ")"
        Call FisherQQPlots(Chart3, NSAMPS, chi_sq_sorted, chi_star_sorted, grid, "Theoretical ND quantile (Q(i))", "Sample quantile (t(i))")
        Call reload_grid()
    End Sub

    ''' <summary>
    ''' Piecewise rational approximation split at 0.02425 and 0.97575: the tails use Sqrt(-2 Log p),
    ''' and the upper tail negates the lower formula applied to 1 - p, so results are antisymmetric
    ''' about 0.5. p = 0.5 gives q = 0 and a result of 0, and p outside (0, 1) throws.
    ''' </summary>
    Function SNormInv(ByVal p As Double) As Double
        Dim q As Double, r As Double
        If (p > 0.0 AndAlso p < 0.02425) Then
            q = System.Math.Sqrt(-2.0 * System.Math.Log(p))
            r = (((((-7.784894002430293E-03 * q - 3.223964580411365E-01) * q - 2.400758277161838E+00) * q - 2.549732539343734E+00) * q + 4.374664141464968E+00) * q + 2.938163982698783E+00) / ((((7.784695709041462E-03 * q + 3.224671290700398E-01) * q + 2.445134137142996E+00) * q + 3.754408661907416E+00) * q + 1.0)
        ElseIf (p >= 0.02425 AndAlso p <= 0.97575) Then
            q = p - 0.5
            r = q * q
            r = (((((-3.969683028665376E+01 * r + 2.209460984245205E+02) * r - 2.759285104469687E+02) * r + 1.38357751867269E+02) * r - 3.066479806614716E+01) * r + 2.506628277459239E+00) * q / (((((-5.447609879822406E+01 * r + 1.615858368580409E+02) * r - 1.556989798598866E+02) * r + 6.680131188771972E+01) * r - 1.328068155288572E+01) * r + 1.0)
        ElseIf (p > 0.97575 AndAlso p < 1.0) Then
            q = System.Math.Sqrt(-2.0 * System.Math.Log(1.0 - p))
            r = -(((((-7.784894002430293E-03 * q - 3.223964580411365E-01) * q - 2.400758277161838E+00) * q - 2.549732539343734E+00) * q + 4.374664141464968E+00) * q + 2.938163982698783E+00) / ((((7.784695709041462E-03 * q + 3.224671290700398E-01) * q + 2.445134137142996E+00) * q + 3.754408661907416E+00) * q + 1.0)
        Else
            Throw New System.ArgumentOutOfRangeException()
        End If
        SNormInv = r
    End Function

    Public Sub mnuGC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Public Sub mnuINT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuINT.Click
        ' Running mean and sum of squared deviations (M2) are updated one accepted line at a time,
        ' so no second pass is needed.
        Dim delta As Single, mean As Single = 0, M2 As Single = 0
        Dim filt As Object = Nothing
        TELL = erow - frow + 1
        Dim n As Short = 0
        For x As Short = 1 To flen
            If line_mad(x) > 0 Then
                Dim newval As Object = x
                ' newval is passed as an Object and copied back into the loop variable x, so
                ' filter_line can change which row is read next; only rows where filt is True are
                ' counted.
                Call filter_line(filt, newval)
                x = newval
                If filt = True Then
                    n += 1
                    delta = line_mad(x) - mean
                    mean += delta / n
                    M2 += delta * (line_mad(x) - mean)
                End If
            End If
        Next
        Dim stdev As Single = Math.Sqrt(M2 / (n - 1))
        ' Formatting to "0.0" and back through CDbl rounds to one decimal, and Trim removes the
        ' leading space Str adds to non-negative numbers; 3.14159 shows as "3.1".
        Text10.Text = Trim(Str(CDbl(VB6.Format(mean, "0.0"))))
        Text11.Text = Trim(Str(CDbl(VB6.Format(stdev, "0.0"))))
        Text12.Text = Trim(Str(n))
    End Sub

    Public Sub mnuInv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInv.Click
        Dim y As Integer, temp1 As Integer, temp As Integer
        Dim strg As Object
        If gridx > 0 Then
            temp = gridx
            temp1 = erow
            ' Swapping makes the loop run from the smaller to the larger of the selected row and
            ' erow.
            If temp1 < temp Then y = temp1 : temp1 = temp : temp = y
            For y = temp To temp1
                ' Each direction becomes its opposite: dec 200 / inc 30 becomes 20 / -30. A sum of
                ' exactly 360 is left as 360.
                fDEC(y) = fDEC(y) + 180
                If fDEC(y) > 360 Then fDEC(y) = fDEC(y) - 360
                fINC(y) = fINC(y) * (-1)
            Next
            Call reload_grid()
            Call calc_draw()
        Else
            strg = "Select a line first"
            MsgBox(strg, MsgBoxStyle.Information, "Information")
        End If
    End Sub

    Public Sub mnuKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnukey.Click
        Array.Clear(fDEC, 0, fDEC.Length)
        Array.Clear(fINC, 0, fINC.Length)
        Array.Clear(line_from, 0, line_from.Length)
        Array.Clear(line_to, 0, line_to.Length)
        Array.Clear(line_mad, 0, line_mad.Length)
        Array.Clear(samp, 0, samp.Length)
        Array.Clear(line_loc, 0, line_loc.Length)
        Array.Clear(line_strike, 0, line_strike.Length)
        Array.Clear(line_dip, 0, line_dip.Length)
        Array.Clear(line_comp, 0, line_comp.Length)
        Array.Clear(line_comm, 0, line_comm.Length)
        Array.Clear(stat_n, 0, stat_n.Length)
        Array.Clear(stat_r, 0, stat_r.Length)
        Array.Clear(stat_k, 0, stat_k.Length)
        ' flen is reset to 1 rather than 0, leaving one empty row for the grid.
        flen = 1
        CheckBox1.Checked = False
        Chart1.Visible = False
        Chart2.Visible = False
        Chart3.Visible = False
        FisherResult.Visible = False
        F_Test = False
        Call reload_grid()
        Call calc_draw()
    End Sub

    Private Sub mnulist_Click()
    End Sub

    Public Sub mnuMerge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMerge.Click
        Dim slength, n As Object
        Dim m99 As String
        Dim lo As Object, lastslash As Object
        Try
            ' common dialog
            OpenFileDialog1.Filter = "Demagnetization Files (*.gsl)|*.gsl"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = "*.gsl"
            ' If the dialog is cancelled nothing is read, and the charts are still hidden below.
            If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Try
            filename_iap = OpenFileDialog1.FileName
            filename_iap = Trim(filename_iap)
            FileOpen(1, filename_iap, OpenMode.Input)
            ' a additional file is opened without clearing the arrays
            n = flen + 1
            Do While Not EOF(1)
                ' Each record holds 14 fields in this fixed order; a short final record raises an
                ' error that the Catch reports.
                Input(1, samp(n))
                Input(1, line_loc(n))
                Input(1, line_from(n))
                Input(1, line_to(n))
                Input(1, line_comp(n))
                Input(1, fDEC(n))
                Input(1, fINC(n))
                Input(1, line_mad(n))
                Input(1, line_strike(n))
                Input(1, line_dip(n))
                Input(1, line_comm(n))
                Input(1, stat_n(n))
                Input(1, stat_r(n))
                Input(1, stat_k(n))
                n += 1
            Loop
            flen = n - 1
            FileClose(1)
            If flen <> 0 Then
                Call reload_grid()
                Call calc_draw()
            End If
            Me.Text = "Fisher file: " & filename_iap
            slength = Len(Trim(filename_iap))
            ' Scanning backwards, InStr first succeeds when lo reaches the last backslash; the Mid
            ' call then drops the last 4 characters. For example "C:\d\ab.gsl" has length 11 and
            ' its last slash at 5, so Mid(…, 6, 2) gives "ab".
            For lo = slength To 1 Step -1
                lastslash = InStr(lo, filename_iap, "\")
                If lastslash <> 0 Then
                    Text16.Text = Trim(Mid(filename_iap, lo + 1, slength - lo - 4))
                    Exit For
                End If
            Next
            Label11.Text = m99
        Catch exc As Exception
            ' Closing the file here releases file number 1 for the next FileOpen after a read
            ' error.
            FileClose(1)
            MsgBox(exc.Message, MsgBoxStyle.OkOnly, "Error TRAP")
        End Try
        ' Charts and the verdict are hidden after every merge attempt, because they describe the
        ' data as it was before.
        CheckBox1.Checked = False
        Chart1.Visible = False
        Chart2.Visible = False
        Chart3.Visible = False
        FisherResult.Visible = False
        F_Test = False
    End Sub

    Public Sub mnuNrm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNrm.Click
        ' The form is shown modally, so this handler returns only after FrmNrm closes.
        FrmNrm.ShowDialog()
    End Sub

End Class
