' Tests a set of directions (fDEC and fINC, FLEN rows) against a Fisher distribution about a given
' mean, and edits that shared set. Fisher_QQ_Plots turns each direction into coordinates about the
' mean and builds three quantile plots: azimuth against uniform, 1 − cos of angular distance
' against exponential, and a scaled deviation against normal through SNormInv. It also writes the
' data for QQ.exe, waits for it, and reads back two statistic lines to label the result. The menu
' handlers average line_mad, invert selected rows, clear the set or append a .gsl file, then
' refresh through reload_grid and calc_draw.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports IAPDW.IAPDW1
Partial Friend Class FrmFish
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Text10, Text11 and Text12 show the mean, standard deviation and count from mnuINT_Click.
	''' </summary>
	Public WithEvents Text12 As System.Windows.Forms.TextBox
	Public WithEvents Text11 As System.Windows.Forms.TextBox
	Public WithEvents Text10 As System.Windows.Forms.TextBox
	Public WithEvents Label11 As System.Windows.Forms.Label

	''' <summary>
	''' DECM and INCM are the mean direction in degrees; the plots are drawn on Chart1, Chart2 and
	''' Chart3.
	''' </summary>
	Sub Fisher_QQ_Plots(ByVal DECM As Double, ByVal INCM As Double)
Dim NSAMPS As Integer
Dim i As Integer
' Rows run from 1 to NSAMPS, so FLEN must stay at 500 or below to fit these arrays.
Dim INCR(500) As Double
Dim INC_QQ As Double
Dim DEC_QQ As Double
Dim ALPHA(500) As Double
Dim BETA(500) As Double
Dim JV(500) As Double
Dim QD(500) As Double
Dim THETA(500) As Double
Dim PHI(500) As Double
Dim EXP_QUANTILE(500) As Double
Dim DECR(500) As Double
Dim UNIF_QUANTILE(500) As Double
Dim III As Integer
Dim III1 As Integer
Dim III2 As Integer
Dim IA As Integer
Dim IB As Integer
Dim QD_ORDER(500) As Integer
Dim THETA_ORDER(500) As Double
Dim ALPHA_ORDER(500) As Double
Dim inc_Renamed(500) As Double
Dim inct(500) As Double
Dim NORM_QUANTILE(500) As Double
Dim X_PLOT(500) As Double
Dim Y_PLOT(500) As Double
Dim SLOPE(3) As Double
Dim INTERCEPT(3) As Double
Dim KPAR As Integer
Dim pline As String
Dim BUFFER As String
Dim THETA_NP As Double
Dim me_line As String
Dim mu_line As String
Dim CORREL(3) As Double
NSAMPS = FLEN
For i = 1 To NSAMPS
' Inclination is shifted by 90 and declination is mirrored (360 − dec) before PIE converts degrees
' to radians; dividing by PIE later brings Atan results back to degrees.
INCR(i) = (fINC(i) + 90) * PIE
DECR(i) = (360 - fDEC(i)) * PIE
Next i

INC_QQ = (INCM + 90) * PIE
DEC_QQ = (360 - DECM) * PIE

For i = 1 To NSAMPS
' ALPHA, BETA and JV are the direction's components in a frame whose pole is the mean, so JV is
' the cosine of the angle from the mean.
ALPHA(i) = System.Math.Sin((INCR(i))) * System.Math.Cos(INC_QQ) * System.Math.Cos((DECR(i) - DEC_QQ)) - System.Math.Cos((INCR(i))) * System.Math.Sin(INC_QQ)
BETA(i) = System.Math.Sin((INCR(i))) * System.Math.Sin((DECR(i) - DEC_QQ))
JV(i) = System.Math.Sin((INCR(i))) * System.Math.Sin(INC_QQ) * System.Math.Cos((DECR(i) - DEC_QQ)) + System.Math.Cos((INCR(i))) * System.Math.Cos(INC_QQ)
THETA(i) = System.Math.Atan((BETA(i) / ALPHA(i))) / PIE
' −atan(x/√(1−x²)) + π/2 equals arccos(x), so PHI is the angular distance from the mean in
' radians.
PHI(i) = -System.Math.Atan((JV(i) / System.Math.Sqrt(-JV(i) * JV(i) + 1))) + 1.570795
' Atan only gives −90..90, so the signs of ALPHA and BETA choose the offset that places THETA in
' 0..360; for example ALPHA=1 and BETA=−1 gives −45+450=405, and the wrap below turns that into
' 45.
If ALPHA(i) > 0 And BETA(i) > 0 Then THETA(i) = THETA(i) + 90: GoTo iline433
If ALPHA(i) < 0 And BETA(i) > 0 Then THETA(i) = THETA(i) + 270: GoTo iline433
If ALPHA(i) > 0 And BETA(i) < 0 Then THETA(i) = THETA(i) + 450: GoTo iline433
If ALPHA(i) < 0 And BETA(i) < 0 Then THETA(i) = THETA(i) + 270: GoTo iline433
THETA(i) = THETA(i) + 90
iline433:
If THETA(i) > 360 Then THETA(i) = THETA(i) - 360
Next i

For i = 1 To NSAMPS
' For Fisher data 1 − cos(PHI) should follow an exponential law, which is what the second plot
' compares against.
QD(i) = (1 - System.Math.Cos(PHI(i)))
Next i

For III1 = 1 To NSAMPS
QD_ORDER(III1) = III1
Next III1

' Only the indices are sorted. QD keeps its order, and QD_ORDER(k) is the row with the k-th smallest
' value.
For III = 1 To NSAMPS
For III2 = 1 To NSAMPS - 1
IA = QD_ORDER(III2 + 1)
IB = QD_ORDER(III2)
If (QD(IB) < QD(IA)) Then GoTo line6
QD_ORDER(III2 + 1) = IB
QD_ORDER(III2) = IA
line6:
Next III2
Next III

For i = 1 To NSAMPS
' This is −ln(1 − (i−0.5)/N); with N=4 it runs from ln(4/3.5)≈0.134 at i=1 to ln(4/0.5)≈2.079 at
' i=4.
EXP_QUANTILE(i) = System.Math.Log(NSAMPS / (NSAMPS - i + 0.5))
Next i

For III1 = 1 To NSAMPS
THETA_ORDER(III1) = III1
Next III1

' Same index-only sort as QD_ORDER, ranking rows by azimuth THETA.
For III = 1 To NSAMPS
For III2 = 1 To NSAMPS - 1
IA = THETA_ORDER(III2 + 1)
IB = THETA_ORDER(III2)
If (THETA(IB) < THETA(IA)) Then GoTo line11

THETA_ORDER(III2 + 1) = IB
THETA_ORDER(III2) = IA

line11:
Next III2
Next III

For i = 1 To NSAMPS
' Plotting positions (i−0.5)/N always lie strictly between 0 and 1, so SNormInv never throws for
' them.
UNIF_QUANTILE(i) = (i - 0.5) / NSAMPS
Next i

For i = 1 To NSAMPS
BETA(i) = -BETA(i)
' A second frame: ALPHA now takes the expression JV had, BETA is negated, and inct is the arccos
' of the former ALPHA expression.
ALPHA(i) = System.Math.Sin((INCR(i))) * System.Math.Sin(INC_QQ) * System.Math.Cos((DECR(i) - DEC_QQ)) + System.Math.Cos((INCR(i))) * System.Math.Cos(INC_QQ)
JV(i) = System.Math.Sin((INCR(i))) * System.Math.Cos(INC_QQ) * System.Math.Cos((DECR(i) - DEC_QQ)) - System.Math.Cos((INCR(i))) * System.Math.Sin(INC_QQ)
inc_Renamed(i) = System.Math.Atan(BETA(i) / ALPHA(i)) / PIE
inct(i) = -System.Math.Atan(JV(i) / System.Math.Sqrt(-JV(i) * JV(i) + 1)) + 1.570795
Next i

For i = 1 To NSAMPS
If inc_Renamed(i) > 180 Then ALPHA(i) = inc_Renamed(i) - 360 Else ALPHA(i) = inc_Renamed(i)
   ' The azimuth in degrees is converted to radians and scaled by √sin(inct), and ALPHA is then
   ' reused to hold this value for the normal plot.
   ALPHA(i) = ALPHA(i) * PIE * (System.Math.Sqrt(System.Math.Sin(inct(i))))
Next i

For III1 = 1 To NSAMPS
ALPHA_ORDER(III1) = III1
Next III1

For III = 1 To NSAMPS
For III2 = 1 To NSAMPS - 1
IA = ALPHA_ORDER(III2 + 1)
IB = ALPHA_ORDER(III2)
If (ALPHA(IB) < ALPHA(IA)) Then GoTo line1
ALPHA_ORDER(III2 + 1) = IB
ALPHA_ORDER(III2) = IA
line1:
Next III2
Next III

For III = 1 To NSAMPS
NORM_QUANTILE(III) = SNormInv(UNIF_QUANTILE(III))
Next III

Dim theta_iq As Double
For III = 1 To NSAMPS
theta_iq = THETA_ORDER(III)
THETA_NP = THETA(CInt(theta_iq)) / 360
X_PLOT(III) = UNIF_QUANTILE(III)
Y_PLOT(III) = THETA_NP

Next III

' File channel 1 is reused for the exchange with QQ.exe: first the count, then one
' declination/inclination pair per line.
FileOpen(1, Iapd_Start_Path & "\fdata.dat", OpenMode.Output)
PrintLine(1, NSAMPS)
For i = 1 To NSAMPS
PrintLine(1, fDEC(i), fINC(i))
Next i
FileClose(1)

Dim JOBB As Long
    ' Shell is told to wait, so QQ.dat is read only after QQ.exe has exited.
    JOBB = Shell(Iapd_Start_Path & "\QQ.exe", AppWinStyle.MinimizedFocus, True)

FileOpen(1, Iapd_Start_Path & "\QQ.dat", OpenMode.Input)
 ' The first line of QQ.dat is the exponential (me) statistic and the second is the uniform (mu)
 ' statistic; they label Chart2 and Chart1.
 me_line = LineInput(1)
mu_line = LineInput(1)

FileClose(1)

             BUFFER = mu_line
    linear_Regression(NSAMPS, X_PLOT, Y_PLOT, CORREL(1), SLOPE(1), INTERCEPT(1))
    Call FisherQQPlots(Chart1, NSAMPS, X_PLOT, Y_PLOT, BUFFER, "Uniform quantile", "Data quantile")
For i = 1 To NSAMPS
IA = QD_ORDER(i)
X_PLOT(i) = EXP_QUANTILE(i)
Y_PLOT(i) = QD(IA)
' This overwrites the shared line_from for each row with its rank by QD, and line_to is later
' overwritten with its rank by ALPHA.
line_from(IA) = i
Next i

pline = me_line

    Call FisherQQPlots(Chart2, NSAMPS, X_PLOT, Y_PLOT, pline, "Exponential quantile", "Data quantile")
Dim mu_stat As Double, me_stat As Double
' The statistic is read from the 10 characters starting at position 5 of each returned line.
mu_stat = Val(Mid(mu_line, 5, 10))
me_stat = Val(Mid(me_line, 5, 10))
' The result is Fisherian only when both statistics are below their thresholds; if either fails,
' it is not.
If (mu_stat < 1.207) And (me_stat < 1.094) Then
FisherResult.Text = BUFFER & "  " & pline & "   *FISHERIAN*"
Else
FisherResult.Text = BUFFER & "  " & pline & "   *NOT Fisherian*"
End If
For i = 1 To NSAMPS
III = ALPHA_ORDER(i)
THETA_NP = ALPHA(III)
X_PLOT(i) = NORM_QUANTILE(i)
Y_PLOT(i) = THETA_NP
line_to(III) = i
Next i

linear_Regression(NSAMPS, X_PLOT, Y_PLOT, CORREL(3), SLOPE(3), INTERCEPT(3))
 ' k is the square of the reciprocal slope, truncated: a slope of 0.25 gives 4² = 16.
 KPAR = Int(((1 / SLOPE(3)) ^ 2))
BUFFER = "Two-variable plot (k=" + KPAR.ToString() + ")"

Call FisherQQPlots(Chart3, NSAMPS, X_PLOT, Y_PLOT, BUFFER, "Theoretical ND quantile (Q(i))", "Sample quantile (t(i))")

Call reload_grid()

End Sub
   ''' <summary>
   ''' Inverse of the standard normal cumulative distribution, using piecewise rational
   ''' approximations. The tails use q = √(−2 ln p), and the upper tail mirrors the lower one
   ''' through 1 − p. For example, p = 0.5 gives q = 0, which returns 0.
   ''' </summary>
   Function SNormInv(ByVal p As Double) As Double
        If (p > 0) And (p < 0.02425) Then
            'rational approximation for the lower region
            Dim q As Double = System.Math.Sqrt(-2 * System.Math.Log(p))
            Return (((((-7.784894002430293E-03 * q - 3.223964580411365E-01) * q - 2.400758277161838) * q - 2.549732539343734) * q + 4.374664141464968) * q + 2.938163982698783) / ((((7.784695709041462E-03 * q + 3.224671290700398E-01) * q + 2.445134137142996) * q + 3.754408661907416) * q + 1)
        ElseIf (p >= 0.02425) AndAlso (p <= 0.97575) Then
            'rational approximation for the central region
            Dim q As Double = p - 0.5
            Dim r As Double = q * q
            Return (((((-3.969683028665376E+01 * r + 2.209460984245205E+02) * r - 2.759285104469687E+02) * r + 1.383577518672690E+02) * r - 3.066479806614716E+01) * r + 2.506628277459239) * q / (((((-5.447609879822406E+01 * r + 1.615858368580409E+02) * r - 1.556989798598866E+02) * r + 6.680131188771972E+01) * r - 1.328068155288572E+01) * r + 1)
        ElseIf (p > 0.97575) AndAlso (p < 1) Then
            'rational approximation for the upper region
            Dim q As Double = Math.Sqrt(-2 * Math.Log(1 - p))
            Return -(((((-7.784894002430293E-03 * q - 3.223964580411365E-01) * q - 2.400758277161838) * q - 2.549732539343734) * q + 4.374664141464968) * q + 2.938163982698783) / ((((7.784695709041462E-03 * q + 3.224671290700398E-01) * q + 2.445134137142996) * q + 3.754408661907416) * q + 1)
        End If
        ' Reached only when p is 0, 1 or outside that range, since each inner branch returns.
        Throw New System.ArgumentOutOfRangeException()
    End Function
	
	
	Sub mnuGC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
	End Sub
	
	Sub mnuINT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuINT.Click
		
		Dim Flag As Object
		Dim delta As Single
		Dim n As Short
		Dim i As Short
		Dim stdev As Single
		Dim mean As Single
		Dim M2 As Single
		
		mean = 0
		M2 = 0
		
		TELL = erow - frow + 1
		
		n = 0
		For i = 1 To FLEN
			If line_mad(i) > 0 Then
				' Only rows with a positive line_mad for which filter_line sets Flag to True are
				' counted.
				Call filter_line(Flag, i)
				If Flag = True Then
					n = n + 1
					' Running mean and sum of squared deviations in one pass: values 2 then 4 give
					' mean 2, M2 0, then mean 3 and M2 2, so stdev = √(2/1) ≈ 1.41.
					delta = line_mad(i) - mean
					mean = mean + delta / n
					M2 = M2 + delta * (line_mad(i) - mean)
				End If
			End If
		Next i
		
		
		stdev = System.Math.Sqrt(M2 / (n - 1))
		' The value is rounded to one decimal by Format, and Trim removes the leading space that
		' Str adds to positive numbers.
		Text10.Text = Trim(Str(CDbl(VB6.Format(mean, "0.0"))))
		Text11.Text = Trim(Str(CDbl(VB6.Format(stdev, "0.0"))))
		Text12.Text = Trim(Str(n))
		
	End Sub
	
	Sub mnuInv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInv.Click
		
		Dim first As Integer
		Dim last As Integer
		Dim tmp As Object
		Dim n As Integer
		
		If gridx > 0 Then
			first = gridx
			last = erow
			' The selection may have been made bottom-up, so the bounds are swapped to loop
			' upward.
			If last < first Then
				tmp = last
				last = first
				first = tmp
			End If
			For n = first To last
				fDEC(n) = fDEC(n) + 180
				' The direction is reversed to its antipode: 270° becomes 450 and wraps to 90°,
				' and the inclination changes sign.
				If fDEC(n) > 360 Then fDEC(n) = fDEC(n) - 360
				fINC(n) = fINC(n) * -1
			Next n
			Call reload_grid()
			Call calc_draw()
		Else
			tmp = "Select a line first"
			MsgBox(tmp, MsgBoxStyle.Information, "Information")
		End If
		
	End Sub
	
	Sub mnuKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnukey.Click
		' Every per-row array is cleared, so nothing from the previous set survives.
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
	
	Sub mnuMerge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMerge.Click
		
		Dim msg As String
		Dim i_fish As Object
		Dim c As Object
		Dim p As Object
		Dim r As Object
		Try
			
			OpenFileDialog1.Filter = "Demagnetization Files (*.gsl)|*.gsl"
			OpenFileDialog1.FilterIndex = 1
			
			OpenFileDialog1.FileName = "*.gsl"
			
			If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Try
			filename_iap = OpenFileDialog1.FileName
			
			filename_iap = Trim(filename_iap)
			FileOpen(1, filename_iap, OpenMode.Input)
			
			' New rows are appended after the current last row, so an existing set is kept and
			' extended.
			i_fish = flen + 1
			Do While Not EOF(1)
				
				' Each record is 14 comma-separated fields read in this fixed order; a short
				' record makes Input fail and lands in the Catch.
				Input(1, samp(i_fish))
				Input(1, line_loc(i_fish))
				Input(1, line_from(i_fish))
				Input(1, line_to(i_fish))
				Input(1, line_comp(i_fish))
				Input(1, fDEC(i_fish))
				Input(1, fINC(i_fish))
				Input(1, line_mad(i_fish))
				Input(1, line_strike(i_fish))
				Input(1, line_dip(i_fish))
				Input(1, line_comm(i_fish))
				Input(1, stat_n(i_fish))
				Input(1, stat_r(i_fish))
				Input(1, stat_k(i_fish))
				i_fish = i_fish + 1
			Loop 
			' i_fish has moved one past the last row read, so flen becomes the index of the last
			' row.
			flen = i_fish - 1
			FileClose(1)
			If flen <> 0 Then
				Call reload_grid()
				Call calc_draw()
			End If
			Me.Text = "Fisher file: " & filename_iap

			i_fish = Len(Trim(filename_iap))
			' Going backwards, the first p where a backslash is found from p onward is the last
			' backslash; for "data\site1.gsl" (length 14, backslash at 5), Mid(6, 14−5−4) gives
			' "site1" with the 4-character extension dropped.
			For p = i_fish To 1 Step -1
				r = InStr(p, filename_iap, "\")
				If r <> 0 Then
					Text16.Text = Trim(Mid(filename_iap, p + 1, i_fish - p - 4))
					Exit For
				End If
			Next p
			Label11.Text = msg
		Catch 
			' Channel 1 may still be open from the failed read, so it is closed before the error
			' is reported.
			FileClose(1)
			MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error TRAP")
		End Try
		
		' This runs after success, cancel or error, so the old plots and verdict are always hidden
		' once a merge has been attempted.
		CheckBox1.Checked = False
		Chart1.Visible = False
		Chart2.Visible = False
		Chart3.Visible = False
		
		FisherResult.Visible = False
		F_Test = False
	End Sub
	
    Sub mnuNrm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNrm.Click
        ' The form is shown modally, so this handler returns only after FrmNrm is closed.
        FrmNrm.ShowDialog()
	End Sub
End Class
