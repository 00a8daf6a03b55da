Imports System.Windows.Forms

' Group Statistics > Fold-tests (FrmStep, MCFOLD, frmEDS): the sites of a fold with three limbs
' (strike, dip, dec, inc, alfa95, site, as a .sbc holds them), magnetized before folding at about
' 10/50 and tilted with their beds.
Public Class FoldTests

    Private Shared ReadOnly Sites() As String = {
        "0,40,321.6,43.9,5.8,S1A", "0,40,328.7,36.8,4.3,S2A", "0,40,329.9,45.7,5.3,S3A",
        "0,40,311.2,47.8,6.4,S4A", "180,35,38.3,30.3,7.2,S5B", "180,35,45.7,36.2,8.3,S6B",
        "180,35,35.5,36.6,7.4,S7B", "180,35,45.6,33.6,7,S8B", "90,20,7.1,31.2,8.3,S9C",
        "90,20,2.7,31.1,8.4,S10C", "90,20,6.4,21.4,6,S11C"}

    ' Sets the arrays as Organize > Open fills them and opens FrmStep, which shows them in its grid.
    Private Shared Function OpenStep(ByVal rows() As String) As FrmStep
        IAPDW1.set_defaults()
        IAPDW1.student_test()
        For i As Integer = 1 To rows.Length
            Dim v() As String = rows(i - 1).Split(","c)
            tcstrike(i) = CSng(Val(v(0))) : tcdip(i) = CSng(Val(v(1))) : tcdec(i) = CSng(Val(v(2)))
            tcinc(i) = CSng(Val(v(3))) : tcalfa(i) = CSng(Val(v(4))) : tcsamp(i) = v(5)
        Next
        tlen = rows.Length
        Dim f As New FrmStep
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub ClassicMcElhinnyUnfoldsInTenStepsAndIsSignificant()
        Dim f As FrmStep = OpenStep(Sites)
        f.Command1.PerformClick()
        Dim table As DataTable = CType(f.DataGridView1.DataSource, DataView).Table
        Assert.Equal(15, table.Rows.Count) ' 11 sites, MEAN, alfa95, k, R
        Assert.Equal("321.6/43.9", table.Rows(0)("0%"))
        Assert.Equal("k", table.Rows(13)("Site_Limb"))
        Assert.Equal("R", f.DataGridView1.Rows(14).Cells(0).Value)
        Assert.InRange(CDbl(tck(1)), 8.2, 8.6)
        Assert.InRange(CDbl(tck(11)), 155, 165)
        Assert.StartsWith("McElhinny Test - SIGNIFICANT", result)
        Assert.Equal(result, f.Chart1.Title)
        Assert.Equal(CSng(tck(11)), CSng(f.Chart1.SeriesCollection(0).Elements(10).YValue))
        f.Close()
    End Sub

    ' The McElhinny test's critical F (equal degrees of freedom, by 2N - 2) falls steadily to 1.39.
    <Fact>
    Public Sub McElhinnyFTableFallsSteadily()
        IAPDW1.student_test()
        For w As Integer = 2 To 100
            Assert.True(ftest(w) < ftest(w - 1), "ftest(" & w & ")")
        Next
    End Sub

    <Fact>
    Public Sub McFaddenAndJonesFindsThreeLimbsAndTheirStatistic()
        Dim f As FrmStep = OpenStep(Sites)
        f.Command2.PerformClick()
        Assert.Equal(3S, limb)
        ' kappa and f of all 11 sites at 0 and 100 % unfolding, and F(4, 16) at 95 %.
        Assert.InRange(CDbl(kappaval(0)), 8.2, 8.6)
        Assert.InRange(CDbl(kappaval(10)), 155, 165)
        Assert.InRange(CDbl(fval(0)), 89, 92.5)
        Assert.InRange(CDbl(fval(10)), 0.8, 1.1)
        Assert.Equal(3.007, CDbl(fs), 2)
        Assert.StartsWith("McFadden and Jones Test - SIGNIFICANT", result)
        Assert.Equal(result, f.Chart1.Title)
        Assert.True(fold_test)
        f.Close()
    End Sub

    ' One bedding attitude is one limb: nothing to compare, so Command2 draws nothing. A limb
    ' per site leaves no degrees of freedom and says so.
    <Fact>
    Public Sub McFaddenNeedsTwoLimbsAndMoreSitesThanLimbs()
        Dim f As FrmStep = OpenStep({"0,40,321.6,43.9,5.8,A", "0,40,328.7,36.8,4.3,B"})
        f.Command2.PerformClick()
        Assert.Equal(1S, limb)
        Assert.Equal(0, f.Chart1.SeriesCollection.Count)
        f.Close()
        f = OpenStep({"0,40,321.6,43.9,5.8,A", "180,35,38.3,30.3,7.2,B"})
        f.Command2.PerformClick()
        Assert.Equal(2S, limb)
        Assert.Equal("McFadden and Jones Test - needs more sites than limbs", result)
        f.Close()
    End Sub

    ' Plunge 90/10 typed in the boxes turns every site before unfolding: 0 % no longer shows the
    ' input direction but its plunge-corrected one.
    <Fact>
    Public Sub PlungeCorrectsTheSitesBeforeTheTest()
        Dim f As FrmStep = OpenStep(Sites)
        f.Text1.Text = "90"
        f.Text2.Text = "10"
        f.Command1.PerformClick()
        Dim d As Object = Nothing, i As Object = Nothing
        IAPDW1.TECTONIC(tcdec(9), tcinc(9), 90, 10, d, i)
        Assert.Equal(CDbl(d), XDEC(9, 1), 2)
        Assert.Equal(CDbl(i), YDEC(9, 1), 2)
        Assert.InRange(YDEC(9, 1) - tcinc(9), 9.5, 10.5)
        f.Text2.Text = ""
        f.Close()
    End Sub

    ' Edit > Add a data row: frmEDS gets dec, inc, strike, dip, alfa95 and site; OK puts them in
    ' row tlen + 1 and the grid shows it. Cancel adds nothing.
    <Fact>
    Public Sub AddDataRowThroughFrmEDS()
        Dim f As FrmStep = OpenStep(Sites)
        WithDialogs(Sub() f.mnuAdd_Click(Nothing, Nothing), Sub(d)
                                                                Dim e As frmEDS = CType(d, frmEDS)
                                                                e.Text1.Text = "12.5" : e.Text2.Text = "48" : e.Text3.Text = "90"
                                                                e.Text4.Text = "20" : e.Text5.Text = "5.5" : e.Text6.Text = "S12C"
                                                                e.cmdOK.PerformClick()
                                                            End Sub)
        Assert.Equal(0S, tcancel)
        Assert.Equal(12, tlen)
        Dim grid As DataView = CType(f.Grid1.DataSource, DataView)
        Assert.Equal(12, grid.Table.Rows.Count)
        Assert.Equal(12.5F, grid(11)("Dec"))
        Assert.Equal(90.0F, tcstrike(12))
        Assert.Equal("S12C", grid(11)("Site/Limb"))
        WithDialogs(Sub() f.mnuAdd_Click(Nothing, Nothing), Sub(d) CType(d, frmEDS).cmdCancel.PerformClick())
        Assert.Equal(1S, tcancel)
        Assert.Equal(12, tlen)
        f.Close()
    End Sub

    ' Edit > Invert data row turns the selected row to the other polarity; a grid edit reaches the
    ' arrays.
    <Fact>
    Public Sub InvertRowAndGridEditsReachTheArrays()
        Dim f As FrmStep = OpenStep(Sites)
        gridx = 11 : erow = 11 : gridy = 1
        f.mnuInv_Click(Nothing, Nothing)
        Assert.Equal(186.4F, tcdec(11), 3)
        Assert.Equal(-21.4F, tcinc(11), 3)
        f.Grid1.Rows(0).Cells("Dec").Value = 330.5F
        Assert.Equal(330.5F, tcdec(1))
        f.Close()
    End Sub

    ' Strike Test: declination against strike with linear_Regression. Here dec = 0.5 strike + 10.
    <Fact>
    Public Sub StrikeTestFitsDeclinationAgainstStrike()
        Dim f As FrmStep = OpenStep({"0,40,10,40,5,A", "60,40,40,40,5,B", "120,40,70,40,5,C", "180,30,100,40,5,D"})
        WithDialogs(Sub() f.mnuStrike_Click(Nothing, Nothing))
        Assert.Equal("Strike Test: declination = 0.500 x strike + 10.0, r = 1.000 (N = 4)", result)
        f.Close()
    End Sub

    ' Bedding Poles hands the poles of the beds to Great Circles as the steps of a sample.
    <Fact>
    Public Sub BeddingPolesGiveTheFoldAxis()
        Dim f As FrmStep = OpenStep({"0,20,1,1,5,A", "0,50,1,1,5,B", "180,30,1,1,5,C", "180,70,1,1,5,D"})
        WithDialogs(Sub() f.mnuPole_Click(Nothing, Nothing))
        Assert.Equal(4, datlen)
        Assert.Equal(270.0F, geodec(1))
        Assert.Equal(70.0F, geoinc(1))
        Assert.Equal(90.0F, geodec(3))
        f.Close()
    End Sub

    ' Stereoplot > 50 % loads the sites unfolded by half into the arrays that Fisher Plus reads.
    <Fact>
    Public Sub StereoplotLoadsTheUnfoldedSitesForFisher()
        Dim f As FrmStep = OpenStep(Sites)
        f.Command1.PerformClick()
        WithDialogs(Sub() f.stereo_unfolding(6))
        f.Close()
        Assert.Equal(XDEC(5, 6), fDEC(5))
        Assert.Equal(YDEC(5, 6), fINC(5))
        Assert.Equal(180.0F, line_strike(5))
        Assert.Equal("S5B", line_loc(5))
        Assert.Equal(0.0F, fDEC(12))
    End Sub

    ' File > Save As to a folder that is not there (a mistyped or removed one): nothing is written,
    ' and the user is told so instead of taking the sites for saved.
    <Fact>
    Public Sub SaveThatCannotWriteIsReported()
        Dim f As FrmStep = OpenStep(Sites)
        Dim file As String = Path.Combine(Path.GetTempPath(), "iapdw-missing-" & Guid.NewGuid().ToString("N"), "sites.sbc")
        Dim shown As String = ""
        WithDialogs(Sub() f.mnuSave_Click(Nothing, Nothing), file, Sub(d)
                                                                      shown = d.Text
                                                                      d.Close()
                                                                  End Sub)
        f.Close()
        Assert.Equal("Error TRAP", shown)
    End Sub

    ' Row 6 selected, then row 3 shift-clicked: Mono adds rows 3 to 5 after row 6, and the click on
    ' row 3's header (raised as Mono does, as MouseClick) takes the block 3 to 6. Edit > Invert
    ' turns those four rows and no other.
    <Fact>
    Public Sub ShiftClickedBlockIsInvertedWhole()
        Dim f As FrmStep = OpenStep(Sites)
        f.Grid1.ClearSelection()
        For Each r As Integer In {5, 2, 3, 4}
            f.Grid1.Rows(r).Selected = True
        Next
        Dim header As System.Drawing.Rectangle = f.Grid1.GetCellDisplayRectangle(-1, 2, False)
        GetType(Control).GetMethod("OnMouseClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(f.Grid1, {New MouseEventArgs(MouseButtons.Left, 1, header.X + 5, header.Y + 5, 0)})
        f.mnuInv_Click(Nothing, Nothing)
        f.Close()
        Assert.Equal(328.7F, tcdec(2))
        Assert.Equal(149.9F, tcdec(3), 3)
        Assert.Equal(-36.2F, tcinc(6))
        Assert.Equal(35.5F, tcdec(7))
    End Sub

End Class
