' Demagnetization Data > Linefind (Zijderveld) and Great Circles: the steps of a sample set as
' open_file sets them, the form's handlers called as its buttons call them, LINEFIND run through
' the program's own Shell of iapdlnf32.exe, and the modal dialogs (frmMan, frmPlane, Frmlf)
' answered as a user would.
Imports System.Reflection
Imports System.Windows.Forms

Public Class ZijderveldTests

    Private Shared ReadOnly Steps() As Single = {0, 5, 10, 15, 20, 25, 30, 40, 50, 60, 70}

    Public Sub New()
        IAPDW1.pi = Math.Atan(1) * 4
        IAPDW1.PIE = IAPDW1.pi / 180
        ' Scale and centre of the Zijderveld plot as frmZij_Load sets them.
        IAPDW1.proj = 180 : IAPDW1.fac = 30 : IAPDW1.xcenter = 4000 : IAPDW1.ycenter = 4000
        IAPDW1.Iapd_Start_Path = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        ' LINEFIND parameters as set_defaults sets them.
        IAPDW1.lnfrho = 2.5 : IAPDW1.lnfRADTOL = 20 : IAPDW1.lnfspcon = 1.64 : IAPDW1.lnfnt = 4
        IAPDW1.lnfiwt = 1 : IAPDW1.lnfklin = 0 : IAPDW1.lnfincl0 = 1 : IAPDW1.lnfIANCH = 1
        IAPDW1.lnfinasd = 1 : IAPDW1.lnfrinc = 1.2 : IAPDW1.lnfntry = 10 : IAPDW1.lnfCRITL = 2
        IAPDW1.lnfCRITP = 2 : IAPDW1.suppress = 1
        IAPDW1.TELL = 1 : IAPDW1.cplanes = 1
    End Sub

    Private Shared Function Vec(d As Double, i As Double, m As Double) As Double()
        d *= Math.PI / 180 : i *= Math.PI / 180
        Return {m * Math.Cos(i) * Math.Cos(d), m * Math.Cos(i) * Math.Sin(d), m * Math.Sin(i)}
    End Function

    ' Sets step t as open_file does, from its vector, with an a95 of 1 degree.
    Private Shared Sub SetStep(t As Integer, label As Single, v() As Double)
        Dim m As Double = Math.Sqrt(v(0) ^ 2 + v(1) ^ 2 + v(2) ^ 2)
        IAPDW1.felt(t) = label : IAPDW1.itt(t) = CSng(m) : IAPDW1.a95(t) = 1
        IAPDW1.DEC(t) = CSng((Math.Atan2(v(1), v(0)) * 180 / Math.PI + 360) Mod 360)
        IAPDW1.INC(t) = CSng(Math.Asin(v(2) / m) * 180 / Math.PI)
        IAPDW1.X5(t) = CSng(v(0)) : IAPDW1.Y5(t) = CSng(v(1)) : IAPDW1.Z5(t) = CSng(v(2))
        IAPDW1.datlen = t
    End Sub

    ' Two components: a soft one (dec 200, inc -30) removed by step 20, then a hard one (dec 10,
    ' inc 50) removed towards the origin.
    Private Shared Sub TwoComponents()
        Dim A() As Double = Vec(10, 50, 10), B() As Double = Vec(200, -30, 6)
        For t As Integer = 1 To Steps.Length
            Dim s As Double = Steps(t - 1)
            Dim fb As Double = Math.Max(0, 1 - s / 20), fa As Double = If(s <= 20, 1, 1 - (s - 20) / 55)
            SetStep(t, CSng(s), {fa * A(0) + fb * B(0), fa * A(1) + fb * B(1), fa * A(2) + fb * B(2)})
        Next
    End Sub

    ' Directions that turn along the great circle whose pole is dec 120, inc 30.
    Private Shared Sub AlongAGreatCircle()
        Dim p() As Double = Vec(120, 30, 1)
        Dim a() As Double = {p(1), -p(0), 0}
        Dim n As Double = Math.Sqrt(a(0) ^ 2 + a(1) ^ 2)
        a(0) /= n : a(1) /= n
        Dim b() As Double = {p(1) * a(2) - p(2) * a(1), p(2) * a(0) - p(0) * a(2), p(0) * a(1) - p(1) * a(0)}
        For k As Integer = 0 To 7
            Dim th As Double = (10 + 12 * k) * Math.PI / 180
            SetStep(k + 1, 10 * k, {(Math.Cos(th) * a(0) + Math.Sin(th) * b(0)) * (8 - k), (Math.Cos(th) * a(1) + Math.Sin(th) * b(1)) * (8 - k), (Math.Cos(th) * a(2) + Math.Sin(th) * b(2)) * (8 - k)})
        Next
    End Sub

    Private Shared Sub Fire(f As Object, handler As String)
        f.GetType().GetMethod(handler, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Nothing, EventArgs.Empty})
    End Sub

    Private Shared ReadOnly Property Zij As frmZij
        Get
            Return Global.IAPDW.My.MyProject.Forms.frmZij
        End Get
    End Property

    Private Shared Sub Near(expected As Double, actual As Object, Optional tol As Double = 0.3)
        Assert.InRange(CDbl(actual), expected - tol, expected + tol)
    End Sub

    ' LINEFIND Auto RUN (Rho 1.0): line.inn written, iapdlnf32.exe run from the program's folder,
    ' its lnf.txt read back into the lines table; DETAILS shows that file.
    <Fact>
    Public Sub LinefindRunReadsTheLinesBack()
        TwoComponents()
        IAPDW1.lnfrho = 1
        Fire(Zij, "Command1_Click")
        Assert.Equal(" 1 ", File.ReadAllLines(Path.Combine(IAPDW1.Iapd_Start_Path, "line.inn"))(1))
        Assert.Equal(3, CInt(IAPDW1.TELL))
        Assert.Equal(1, CInt(IAPDW1.Atell(10, 1))) : Assert.Equal(5, CInt(IAPDW1.Atell(11, 1)))
        Near(200, IAPDW1.Atell(3, 1)) : Near(-30, IAPDW1.Atell(4, 1))
        Assert.Equal(20, CInt(IAPDW1.Atell(2, 1)))
        ' The last line runs into the origin, labelled last step + 9000.
        Near(10, IAPDW1.Atell(3, 2)) : Near(50, IAPDW1.Atell(4, 2))
        Assert.Equal(9070, CInt(IAPDW1.Atell(2, 2)))
        Assert.Equal(2, Zij.grid1.Rows.Count)
        Dim d As New frmLNFResult
        Fire(d, "frmLNFResult_Load")
        Assert.Contains("   1TO  5", d.Text1.Text)
    End Sub

    ' A curved path gives a plane (its pole) in the planes table; the two-step line that follows
    ' it is kept only when 2-point lines are not suppressed.
    <Fact>
    Public Sub LinefindPlanesAndTwoPointLines()
        AlongAGreatCircle()
        Fire(Zij, "Command1_Click")
        Assert.Equal(2, CInt(IAPDW1.cplanes))
        Near(120, IAPDW1.ctell(3, 1)) : Near(30, IAPDW1.ctell(4, 1))
        Assert.Equal(1, Zij.grid2.Rows.Count)
        Assert.Equal(1, CInt(IAPDW1.TELL))
        IAPDW1.suppress = 0
        Fire(Zij, "Command1_Click")
        Assert.Equal(2, CInt(IAPDW1.TELL))
        Assert.Equal(8, CInt(IAPDW1.Atell(10, 1)))
        ' Planes Delete of the selected row.
        ClickRowHeader(Zij.grid2, 0)
        Fire(Zij, "Command8_Click")
        Assert.Equal(1, CInt(IAPDW1.cplanes))
        Assert.Equal(0, Zij.grid2.Rows.Count)
    End Sub

    ' PARAMETERS: what Frmlf sets reaches line.inn and so LINEFIND (here: the origin left out).
    <Fact>
    Public Sub ParametersReachLinefind()
        TwoComponents()
        Dim p As Frmlf = Global.IAPDW.My.MyProject.Forms.Frmlf
        Fire(p, "Frmlf_Load")
        p.Check32.Checked = False
        Fire(p, "Command1_Click")
        Fire(Zij, "Command1_Click")
        Assert.Equal(" 0 ", File.ReadAllLines(Path.Combine(IAPDW1.Iapd_Start_Path, "line.inn"))(7))
        Assert.Equal(70, CInt(IAPDW1.Atell(2, CInt(IAPDW1.TELL) - 1)))
    End Sub

    ' Lines Delete: the rows after the deleted one move up, with the fitted ends that lnf_fit
    ' draws.
    <Fact>
    Public Sub DeletingALineMovesTheRest()
        TwoComponents()
        Fire(Zij, "Command1_Click")
        Dim x2 As Object = IAPDW1.xtell(1, 2)
        IAPDW1.gridx = 1 : IAPDW1.erow = 1 : IAPDW1.gridy = 1
        Fire(Zij, "Command9_Click")
        Assert.Equal(2, CInt(IAPDW1.TELL))
        Near(10, IAPDW1.Atell(3, 1))
        Assert.Equal(x2, IAPDW1.xtell(1, 1))
        Assert.Equal(1, Zij.grid1.Rows.Count)
    End Sub

    ' PCA Auto follows the Mad setting: the two components at 5, all the steps as one line
    ' (MAD over 5) only at a larger one.
    <Fact>
    Public Sub PcaAutoHonoursTheMadSetting()
        TwoComponents()
        IAPDW1.anch = 1 : IAPDW1.origo = False : IAPDW1.vect = 0 : IAPDW1.madset = 5
        Fire(Zij, "Command4_Click")
        Assert.Equal(3, CInt(IAPDW1.TELL))
        Near(200, IAPDW1.Atell(3, 1), 1) : Near(10, IAPDW1.Atell(3, 2), 1)
        Assert.Equal("MAD", Zij.grid1.Columns(4).HeaderText)
        IAPDW1.madset = 90
        Fire(Zij, "Command4_Click")
        Assert.Equal(2, CInt(IAPDW1.TELL))
        Assert.Equal(1, CInt(IAPDW1.Atell(10, 1))) : Assert.Equal(11, CInt(IAPDW1.Atell(11, 1)))
    End Sub

    ' Manual RUN: frmMan picks steps 0 to 20 by their labels; the fit covers just those.
    <Fact>
    Public Sub ManualRunFitsTheStepsChosenInFrmMan()
        TwoComponents()
        IAPDW1.anch = 1 : IAPDW1.origo = False : IAPDW1.vect = 0
        WithDialogs(Sub() Fire(Zij, "Command7_Click"), Sub(d As frmMan)
                                                            d.Combo1.SelectedIndex = 0
                                                            d.Combo2.SelectedIndex = 4
                                                            Fire(d, "Command1_Click")
                                                        End Sub)
        Assert.Equal(1, CInt(IAPDW1.sa)) : Assert.Equal(5, CInt(IAPDW1.sb))
        Assert.Equal(5, CInt(IAPDW1.Atell(11, 1)))
        Near(200, IAPDW1.Atell(3, 1)) : Near(-30, IAPDW1.Atell(4, 1))
    End Sub

    ' Calculate > Great Circle: the steps chosen in frmMan fitted to a plane; its pole and the
    ' plane (pole dec + 90, 90 - pole inc) shown.
    <Fact>
    Public Sub GreatCircleFitsTheChosenSteps()
        AlongAGreatCircle()
        Dim g As New frmGreat
        WithDialogs(Sub() g.mnuCalc_Click(Nothing, Nothing), Sub(d As frmMan)
                                                                  d.Combo1.SelectedIndex = 0
                                                                  d.Combo2.SelectedIndex = 7
                                                                  Fire(d, "Command1_Click")
                                                              End Sub)
        Near(120, Val(g.Text1.Text)) : Near(30, Val(g.Text2.Text))
        Near(210, Val(g.Text4.Text)) : Near(60, Val(g.Text5.Text))
        Assert.True(g.mnuSave.Enabled)
    End Sub

    ' Keyboard input of plane: frmPlane's strike and dip become greatdec and greatinc.
    <Fact>
    Public Sub KeyboardPlaneSetsGreatdecAndGreatinc()
        Dim g As New frmGreat
        WithDialogs(Sub() g.mnudraw_Click(Nothing, Nothing), Sub(d As frmPlane)
                                                                  d.Text1.Text = "30"
                                                                  d.Text2.Text = "40"
                                                                  Fire(d, "Command1_Click")
                                                              End Sub)
        Assert.Equal(30.0F, IAPDW1.greatdec) : Assert.Equal(40.0F, IAPDW1.greatinc)
    End Sub

    ' Intersection Point: three planes through dec 30, inc 20 (their poles at right angles to it)
    ' meet there.
    <Fact>
    Public Sub IntersectionOfPlanesThroughOneDirection()
        Dim d() As Double = Vec(30, 20, 1)
        Dim a() As Double = {-d(1), d(0), 0}
        Dim n As Double = Math.Sqrt(a(0) ^ 2 + a(1) ^ 2)
        a(0) /= n : a(1) /= n
        Dim b() As Double = {d(1) * a(2) - d(2) * a(1), d(2) * a(0) - d(0) * a(2), d(0) * a(1) - d(1) * a(0)}
        IAPDW1.flen = 3
        For k As Integer = 1 To 3
            Dim th As Double = k * 50 * Math.PI / 180
            Dim p() As Double = {Math.Cos(th) * a(0) + Math.Sin(th) * b(0), Math.Cos(th) * a(1) + Math.Sin(th) * b(1), Math.Cos(th) * a(2) + Math.Sin(th) * b(2)}
            IAPDW1.fDEC(k) = CSng((Math.Atan2(p(1), p(0)) * 180 / Math.PI + 360) Mod 360)
            IAPDW1.fINC(k) = CSng(Math.Asin(p(2)) * 180 / Math.PI)
        Next
        IAPDW1.datlen = 0
        Dim g As New frmGreat
        g.mnuInter_Click(Nothing, Nothing)
        Near(30, Val(g.Text1.Text)) : Near(20, Val(g.Text2.Text))
    End Sub

    ' Six steps along the great circle whose pole is dec 120, inc 30, then six along the one whose
    ' pole is dec 20, inc -40.
    Private Shared Sub AlongTwoGreatCircles()
        Dim poles()() As Double = {Vec(120, 30, 1), Vec(20, -40, 1)}
        For c As Integer = 0 To 1
            Dim p() As Double = poles(c)
            Dim a() As Double = {p(1), -p(0), 0}
            Dim n As Double = Math.Sqrt(a(0) ^ 2 + a(1) ^ 2)
            a(0) /= n : a(1) /= n
            Dim b() As Double = {p(1) * a(2) - p(2) * a(1), p(2) * a(0) - p(0) * a(2), p(0) * a(1) - p(1) * a(0)}
            For k As Integer = 0 To 5
                Dim th As Double = (10 + 15 * k) * Math.PI / 180, m As Double = 14 - 6 * c - k
                SetStep(6 * c + k + 1, 60 * c + 10 * k, {(Math.Cos(th) * a(0) + Math.Sin(th) * b(0)) * m, (Math.Cos(th) * a(1) + Math.Sin(th) * b(1)) * m, (Math.Cos(th) * a(2) + Math.Sin(th) * b(2)) * m})
            Next
        Next
    End Sub

    ' A click on the header of row r of frmZij's table, as its RowHeaderMouseClick handler takes it.
    Private Shared Sub ClickRowHeader(grid As DataGridView, r As Integer)
        grid.ClearSelection()
        grid.Rows(r).Selected = True
        GetType(frmZij).GetMethod(grid.Name & "_RowHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Zij, New Object() {grid, Nothing})
    End Sub

    ' Each Delete removes the rows chosen in its own table, once: clicked again, or after rows
    ' were chosen in the other table, it asks for a selection and removes nothing.
    <Fact>
    Public Sub DeleteTakesOnlyAFreshSelectionInItsOwnTable()
        AlongTwoGreatCircles()
        IAPDW1.suppress = 0
        Fire(Zij, "Command1_Click")
        Assert.Equal(3, CInt(IAPDW1.TELL)) : Assert.Equal(3, CInt(IAPDW1.cplanes))
        WithDialogs(Sub()
                        ClickRowHeader(Zij.grid1, 0)
                        Fire(Zij, "Command8_Click")
                        Fire(Zij, "Command9_Click")
                        Fire(Zij, "Command9_Click")
                        ClickRowHeader(Zij.grid2, 0)
                        Fire(Zij, "Command8_Click")
                        Fire(Zij, "Command8_Click")
                    End Sub)
        Assert.Equal(2, CInt(IAPDW1.TELL)) : Assert.Equal(2, CInt(IAPDW1.cplanes))
        Assert.Equal(110, CInt(IAPDW1.Atell(1, 1)))
        Near(200, IAPDW1.ctell(3, 1)) : Near(40, IAPDW1.ctell(4, 1))
        ' A block chosen from its last row up (a shift-click above) is deleted whole.
        Fire(Zij, "Command1_Click")
        WithDialogs(Sub()
                        Zij.grid1.ClearSelection()
                        Zij.grid1.Rows(1).Selected = True
                        Zij.grid1.Rows(0).Selected = True
                        GetType(frmZij).GetMethod("grid1_RowHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Zij, New Object() {Zij.grid1, Nothing})
                        Fire(Zij, "Command9_Click")
                    End Sub)
        Assert.Equal(1, CInt(IAPDW1.TELL))
    End Sub

    ' Great Circles: a plane file with a record that does not read (a dec of "abc"), opened or
    ' appended to by Save Plane, leaves file number 1 free, so the next plane file opens.
    <Fact>
    Public Sub PlaneFileReadErrorsLeaveTheFileNumberFree()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "iapdw-great-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim bad As String = Path.Combine(dir, "bad.chc"), good As String = Path.Combine(dir, "good.chc")
        File.WriteAllText(bad, "0 50 120.0 30.0 0.1 S1" & vbCrLf & "60 110 abc 40.0 0.1 S1" & vbCrLf)
        File.WriteAllText(good, "0 50 120.0 30.0 0.1 S1" & vbCrLf & "60 110 200.0 40.0 0.1 S1" & vbCrLf)
        AlongAGreatCircle()
        Dim g As New frmGreat
        WithDialogs(Sub() g.mnuOpen_Click(Nothing, Nothing), bad, Nothing)
        IAPDW1.flen = 0
        WithDialogs(Sub() g.mnuOpen_Click(Nothing, Nothing), good, Nothing)
        Assert.Equal(2, IAPDW1.flen)
        WithDialogs(Sub() g.mnuCalc_Click(Nothing, Nothing), Sub(d As frmMan) Fire(d, "Command1_Click"))
        WithDialogs(Sub() g.mnuSave_Click(Nothing, Nothing), bad, Nothing)
        IAPDW1.flen = 0
        WithDialogs(Sub() g.mnuOpen_Click(Nothing, Nothing), good, Nothing)
        Assert.Equal(2, IAPDW1.flen)
        Assert.Equal(2, g.grid1.Rows.Count)
    End Sub

End Class
