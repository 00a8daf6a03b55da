' The Utilities forms: each box filled as a user would, the Calculate button's handler called,
' and the result checked against values worked out apart from the program (standard formulas,
' or the sun's position by the equation of time for the sun compass).
Public Class UtilitiesTests

    Public Sub New()
        ' As set_defaults sets them at start.
        IAPDW1.pi = System.Math.Atan(1) * 4
        IAPDW1.PIE = IAPDW1.pi / 180
    End Sub

    Private Shared Sub Near(expected As Double, box As System.Windows.Forms.TextBox, Optional tol As Double = 0.06)
        Assert.InRange(Val(box.Text), expected - tol, expected + tol)
    End Sub

    Private Shared Sub Fill(f As System.Windows.Forms.Form, ParamArray values() As String)
        For a As Integer = 0 To values.Length - 1
            If f.Controls("Text" & (a + 1)) IsNot Nothing Then f.Controls("Text" & (a + 1)).Text = values(a)
        Next
    End Sub

    ' Pole from p = atan2(2, tan I), sin(plat) = sin(slat)cos p + cos(slat)sin p cos D, and
    ' dp = a95/2 (1 + 3cos^2 p), dm = a95 sin p / cos I.
    <Fact>
    Public Sub VgpOfADirectionAtASite()
        Dim f As New frmVGP
        Fill(f, " 20", " 60", " 5", "45", "10")
        f.Command1_Click(Nothing, Nothing)
        Near(74.84, f.Text6) : Near(108.66, f.Text7) : Near(5.71, f.Text8) : Near(7.56, f.Text9)
        Assert.Equal("45", f.Text4.Text)
    End Sub

    ' A normal direction (negative inclination) at a southern site gives a pole near the north
    ' pole; a reversed one at a northern site one near the south pole.
    <Fact>
    Public Sub VgpOfNegativeInclinationsLiesInTheRightHemisphere()
        Dim f As New frmVGP
        Fill(f, "10", "-59.2", "5", "-40", "150")
        f.Command1_Click(Nothing, Nothing)
        Near(82.34, f.Text6) : Near(243.13, f.Text7) : Near(5.6, f.Text8) : Near(7.48, f.Text9)
        Fill(f, "190", "-55", "4", "40", "20")
        f.Command1_Click(Nothing, Nothing)
        Near(-80.93, f.Text6) : Near(316.35, f.Text7)
    End Sub

    ' tan(plat) = tan(I)/2, for I and for I -/+ alfa95.
    <Fact>
    Public Sub PalaeolatitudeAndItsRange()
        Dim f As New frmPal
        Fill(f, "60", "5")
        f.Command1_Click(Nothing, Nothing)
        Near(40.89, f.Text3) : Near(35.53, f.Text4) : Near(47.0, f.Text5)
    End Sub

    ' Checked against a rotation of the direction about the strike line by the dip, the bed
    ' dipping to the right of the strike, which brings a down-dip line to the horizontal.
    <Fact>
    Public Sub BeddingCorrectionRotatesAboutTheStrike()
        Dim f As New frmBed
        Fill(f, "30", "40", "60", "30")
        f.Command1_Click(Nothing, Nothing)
        Near(59.11, f.Text5) : Near(48.43, f.Text6)
    End Sub

    ' Group 2 inverted: angle between the means, critical angle
    ' cos gc = 1 - (N-R1-R2)(R1+R2)/(R1 R2) (20^(1/(N-2)) - 1), and the common-mean test.
    <Fact>
    Public Sub ReversalTestOfTwoGroups()
        Dim f As New frmRev
        Fill(f, "10", "50", "10", "9.8", "45", "185", "-45", "12", "11.7", "36.7")
        f.Command1_Click(Nothing, Nothing)
        Near(6.03, f.Text11) : Near(9.99, f.Text12)
        Assert.Equal("Share a common mean at 95% confidence", f.Text13.Text)
        Fill(f, "10", "50", "10", "9.9", "90", "220", "-20", "12", "11.9", "110")
        f.Command1_Click(Nothing, Nothing)
        Near(38.27, f.Text11) : Near(6.27, f.Text12)
        Assert.Equal("Do NOT share a common mean at 95% confidence", f.Text13.Text)
        ' Two groups of one polarity: the inverted mean is opposite the first, 180 degrees off,
        ' also where the dot product rounds past -1; a perfect reversal (rounding past 1) is 0.
        Fill(f, "10", "50", "10", "9.8", "45", "10", "50", "12", "11.7", "36.7")
        f.Command1_Click(Nothing, Nothing)
        Near(180, f.Text11)
        Fill(f, "0", "-77.6", "10", "9.8", "45", "0", "-77.6", "12", "11.7", "36.7")
        f.Command1_Click(Nothing, Nothing)
        Near(180, f.Text11)
        Fill(f, "0", "83.2", "10", "9.8", "45", "180", "-83.2", "12", "11.7", "36.7")
        f.Command1_Click(Nothing, Nothing)
        Assert.Equal("0.0", f.Text11.Text)
    End Sub

    ' Weights 1/e^2: mean 98.667, error 1/sqrt(1/4 + 1/16 + 1) = 0.873, MSWD 2.667/2.
    <Fact>
    Public Sub AgeStatisticsWeightedMeanAndMswd()
        Dim f As New FRMAGES
        f.Text1.Text = "100 2" & vbCrLf & "104, 4" & vbCrLf & vbCrLf & "98" & vbTab & "1"
        f.Command1_Click(Nothing, Nothing)
        Near(98.667, f.Text2, 0.006) : Near(0.873, f.Text3, 0.006) : Near(1.333, f.Text4, 0.006)
    End Sub

    ' 2024-06-21 09:30 UT at 60.39 N 5.32 E: the sun stands at azimuth 133.82 (worked out from the
    ' equation of time and the hour angle); the shadow points to 313.82, the line 30 degrees on.
    <Fact>
    Public Sub SunCompassGivesSunAndSampleAzimuth()
        Dim f As New FrmSun
        Fill(f, "60.39", "5.32", "2024", "6", "21", "9", "30", "30")
        f.Command1_Click(Nothing, Nothing)
        Near(133.82, f.Text9, 0.07) : Near(343.82, f.Text10, 0.07)
        Fill(f, "-33.9", "18.4", "2023", "11", "5", "15", "10", "-100")
        f.Command1_Click(Nothing, Nothing)
        Near(267.38, f.Text9, 0.07) : Near(347.38, f.Text10, 0.07)
    End Sub

    ' An empty box or a word gives the message and no result, in every form.
    <Fact>
    Public Sub BadEntryGivesAMessageAndNoResult()
        Dim forms() As System.Windows.Forms.Form = {New frmVGP, New frmPal, New frmBed, New frmRev, New FRMAGES, New FrmSun}
        Dim results() As String = {"Text6", "Text3", "Text5", "Text11", "Text2", "Text9"}
        For a As Integer = 0 To 5
            Fill(forms(a), "10", "abc", "10", "10", "10", "10", "10", "10", "10", "10")
            CallByName(forms(a), "Command1_Click", CallType.Method, Nothing, Nothing)
            Assert.StartsWith("Input Error", forms(a).Controls("lblMsg").Text)
            Assert.Equal("", forms(a).Controls(results(a)).Text)
        Next
        Dim ages As New FRMAGES
        ages.Text1.Text = "100 2" & vbCrLf & "104 0"
        ages.Command1_Click(Nothing, Nothing)
        Assert.StartsWith("Input Error", ages.lblMsg.Text)
        ages.Text1.Text = "100 2"
        ages.Command1_Click(Nothing, Nothing)
        Assert.StartsWith("Input Error", ages.lblMsg.Text)
    End Sub

End Class
