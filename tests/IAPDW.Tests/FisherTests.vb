Imports System.Windows.Forms

' Group Statistics > Fisher Plus (FrmFish): the Fisher mean and its filters, the edits and means of
' the Edit and calculate menu, the Fisher distribution test through QQ.exe, and the NRM scan.
Public Class FisherTests

    ' Fills the rows as File > Open does from a .gsl (14 fields a record) and leaves the filters open.
    Private Shared Sub SetRows(ByVal rows(,) As Object)
        IAPDW1.set_defaults()
        Array.Clear(IAPDW1.samp, 0, IAPDW1.samp.Length)
        IAPDW1.sitefilter = "" : IAPDW1.compfilter = "" : IAPDW1.AlfaFilter = ""
        IAPDW1.folding = False
        For i As Integer = 0 To rows.GetUpperBound(0)
            IAPDW1.samp(i + 1) = "S" & (i + 1)
            IAPDW1.line_loc(i + 1) = rows(i, 0)
            IAPDW1.line_comp(i + 1) = rows(i, 1)
            IAPDW1.fDEC(i + 1) = rows(i, 2)
            IAPDW1.fINC(i + 1) = rows(i, 3)
            IAPDW1.line_mad(i + 1) = rows(i, 4)
            IAPDW1.line_comm(i + 1) = rows(i, 5)
            IAPDW1.line_strike(i + 1) = 0 : IAPDW1.line_dip(i + 1) = 0
        Next
        IAPDW1.flen = rows.GetLength(0)
    End Sub

    ' Four directions about dec 30 inc 45 of site A (ChRM), and one far off of site B (LT).
    Private Shared ReadOnly Sites(,) As Object = {
        {"A", "ChRM", 30, 40, 2, "100"}, {"A", "ChRM", 30, 50, 3, "120"}, {"A", "ChRM", 40, 45, 4, "140"},
        {"A", "ChRM", 20, 45, 9, "160"}, {"B", "LT", 200, -20, 5, "x"}}

    Private Shared Function ShownForm() As FrmFish
        Dim f As New FrmFish
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub LoadShowsTheFisherMeanOfTheRows()
        SetRows(New Object(,) {{"A", "ChRM", 30, 40, 2, ""}, {"A", "ChRM", 30, 50, 3, ""}, {"A", "ChRM", 40, 45, 4, ""}, {"A", "ChRM", 20, 45, 9, ""}})
        Dim f As FrmFish = ShownForm()
        Try
            Assert.Equal("30", f.Text1.Text)
            Assert.Equal(45.0, Val(f.Text2.Text), 0)
            Assert.Equal("4", f.Text3.Text)
            Assert.InRange(Val(f.Text4.Text), 3.95, 4.0)      ' R
            Assert.InRange(Val(f.Text5.Text), 100, 300)       ' k
            Assert.InRange(Val(f.Text6.Text), 4, 9)           ' alfa95
            Assert.Equal(26.6, Val(f.Text7.Text), 0)          ' palaeolatitude of inc 45
            Assert.Equal(4, CType(f.grid1.DataSource, System.Data.DataView).Count)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' Site and component filters match the row's text inside the filter; alfa keeps rows strictly below.
    <Fact>
    Public Sub SiteComponentAndAlfaFiltersChooseTheRowsOfTheMean()
        SetRows(Sites)
        Dim f As FrmFish = ShownForm()
        Try
            Assert.Equal("5", f.Text3.Text)
            f.Text14.Text = "ChRM"
            Assert.Equal("4", f.Text3.Text)
            Assert.Equal("30", f.Text1.Text)
            f.Text14.Text = "" : f.Text13.Text = "B"
            Assert.Equal("1", f.Text3.Text)
            Assert.Equal("200", f.Text1.Text)
            f.Text13.Text = "" : f.TextBox1.Text = "4"
            Assert.Equal("2", f.Text3.Text)
        Finally
            f.Text13.Text = "" : f.Text14.Text = "" : f.TextBox1.Text = ""
            f.Dispose()
        End Try
    End Sub

    ' Invert turns the rows picked by their headers (gridx..erow) to the antipode; 180 goes to 360.
    <Fact>
    Public Sub InvertTurnsTheSelectedRowsAndSortOrdersThem()
        SetRows(New Object(,) {{"A", "C", 10, 40, 2, ""}, {"A", "C", 180, 30, 2, ""}, {"A", "C", 200, -45, 2, ""}})
        Dim f As FrmFish = ShownForm()
        Try
            IAPDW1.gridx = 3 : IAPDW1.erow = 2
            f.mnuInv.PerformClick()
            Assert.Equal(10.0F, IAPDW1.fDEC(1))
            Assert.Equal(360.0F, IAPDW1.fDEC(2)) : Assert.Equal(-30.0F, IAPDW1.fINC(2))
            Assert.Equal(20.0F, IAPDW1.fDEC(3)) : Assert.Equal(45.0F, IAPDW1.fINC(3))
            Assert.Equal("3", f.Text3.Text)
            ' Sort orders the rows by sample name, every field of a row going with it.
            IAPDW1.samp(1) = "C" : IAPDW1.samp(3) = "A"
            IAPDW1.line_loc(3) = "B" : IAPDW1.line_strike(3) = 45 : IAPDW1.line_comm(3) = "80" : IAPDW1.stat_n(3) = 6
            f.mnuSort.PerformClick()
            Assert.Equal({"A", "C", "S2"}, {IAPDW1.samp(1), IAPDW1.samp(2), IAPDW1.samp(3)})
            Assert.Equal(20.0F, IAPDW1.fDEC(1))
            Assert.Equal({"B", "A"}, {IAPDW1.line_loc(1), IAPDW1.line_loc(2)})
            Assert.Equal(45.0F, IAPDW1.line_strike(1)) : Assert.Equal("80", IAPDW1.line_comm(1)) : Assert.Equal(6S, IAPDW1.stat_n(1))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' Rows chosen from the last up (a shift-click above) are inverted as one block, all of them.
    <Fact>
    Public Sub InvertTakesABlockChosenFromTheBottomUp()
        SetRows(New Object(,) {{"A", "C", 10, 40, 2, ""}, {"A", "C", 20, 30, 2, ""}, {"A", "C", 30, 20, 2, ""}})
        Dim f As FrmFish = ShownForm()
        Try
            f.grid1.ClearSelection()
            For Each r As Integer In {2, 0, 1}
                f.grid1.Rows(r).Selected = True
            Next
            WithDialogs(Sub() f.mnuInv.PerformClick())
            Assert.Equal({-40.0F, -30.0F, -20.0F}, {IAPDW1.fINC(1), IAPDW1.fINC(2), IAPDW1.fINC(3)})
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SwitchDipToPlungeAndIndividualBedding()
        SetRows(New Object(,) {{"A", "C", 10, -30, 2, ""}, {"A", "C", 50, 20, 2, ""}})
        IAPDW1.line_strike(2) = 0 : IAPDW1.line_dip(2) = 90
        Dim f As FrmFish = ShownForm()
        Try
            f.SwitchDipTOPlungeToolStripMenuItem.PerformClick()
            Assert.Equal(-60.0F, IAPDW1.fINC(1))
            Assert.Equal(20.0F, IAPDW1.fINC(2))
            ' A vertical bed struck north: a horizontal direction at dec 90 stands up to the vertical.
            IAPDW1.fDEC(2) = 90 : IAPDW1.fINC(2) = 0
            f.mnuBedI.PerformClick()
            Assert.Equal(90.0, Math.Abs(IAPDW1.fINC(2)), 0)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' An edited cell goes back into the arrays and the mean.
    <Fact>
    Public Sub EditingACellChangesTheMean()
        SetRows(New Object(,) {{"A", "C", 10, 40, 2, ""}, {"A", "C", 10, 50, 2, ""}})
        Dim f As FrmFish = ShownForm()
        Try
            f.grid1.Rows(1).Cells("Dec").Value = 30.0F
            Application.DoEvents()
            Assert.Equal(30.0F, IAPDW1.fDEC(2))
            Assert.Equal(19.1, Val(f.Text1.Text), 1)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' Susceptibility is the mean of the numeric comments, Q divides alfa by comment/4pi times 0.5,
    ' intensity is the mean of alfa; all of the filtered rows.
    <Fact>
    Public Sub IntensitySusceptibilityAndQRatioMeans()
        SetRows(Sites)
        Dim f As FrmFish = ShownForm()
        Try
            f.mnuSus1.PerformClick()
            Assert.Equal({"130", "25.8", "4"}, {f.Text10.Text, f.Text11.Text, f.Text12.Text})
            f.Text14.Text = "ChRM"
            f.mnuINT.PerformClick()
            Assert.Equal({"4.5", "3.1", "4"}, {f.Text10.Text, f.Text11.Text, f.Text12.Text})
            IAPDW1.line_comm(1) = "12.56636" : IAPDW1.line_comm(2) = "12.56636"
            IAPDW1.line_comm(3) = "" : IAPDW1.line_comm(4) = ""
            f.mnuQ.PerformClick()
            Assert.Equal({"5", "1.4", "2"}, {f.Text10.Text, f.Text11.Text, f.Text12.Text})
        Finally
            f.Text14.Text = ""
            f.Dispose()
        End Try
    End Sub

    ' Fold-tests' stereoplot fills the arrays and shows the form again: the new rows are shown,
    ' not the ones of the earlier showing.
    <Fact>
    Public Sub ShownAgainFromTheFoldTestItShowsTheNewRows()
        Dim f As New FrmFish
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               f.Close()
                           End Sub
        Try
            SetRows(Sites)
            t.Start() : f.ShowDialog()
            SetRows(New Object(,) {{"", "", 100, 10, 2, ""}, {"", "", 100, 20, 2, ""}})
            IAPDW1.folding = True : IAPDW1.tlen = 2
            t.Start() : f.ShowDialog()
            Assert.Equal(100.0F, IAPDW1.fDEC(1))
            Assert.Equal("100", f.Text1.Text)
            Assert.Equal("2", f.Text3.Text)
        Finally
            IAPDW1.folding = False
            f.Dispose()
        End Try
    End Sub

    ' The Fisher distribution test writes fdata.dat, runs QQ.exe beside the program and reads QQ.dat.
    Private Shared Function FisherTest(ByVal rows(,) As Object) As String
        IAPDW1.Iapd_Start_Path = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        SetRows(rows)
        Dim f As FrmFish = ShownForm()
        Try
            f.CheckBox1.Checked = True
            Assert.True(f.Chart1.Visible And f.Chart2.Visible And f.Chart3.Visible)
            Assert.Equal(rows.GetLength(0), f.Chart3.SeriesCollection(0).Elements.Count)
            Return f.FisherResult.Text
        Finally
            f.Dispose()
        End Try
    End Function

    ' Directions drawn from a Fisher distribution (k 40) pass; a ring 30 degrees about the mean does not.
    <Fact>
    Public Sub FisherDistributionTestTellsFisherianSets()
        Dim rnd As New Random(7)
        Dim n As Integer = 40
        Dim fisherian(n - 1, 5) As Object, split(n - 1, 5) As Object
        For i As Integer = 0 To n - 1
            Dim colat As Double = Math.Acos(1 + Math.Log(1 - rnd.NextDouble() * (1 - Math.Exp(-80))) / 40)
            Dim lon As Double = rnd.NextDouble() * 2 * Math.PI
            ' About a mean pointing down (inc 90): inclination 90 - colatitude, declination the longitude.
            fisherian(i, 2) = CSng(lon * 180 / Math.PI) : fisherian(i, 3) = CSng(90 - colat * 180 / Math.PI)
            split(i, 2) = CSng(i * 9) : split(i, 3) = CSng(60 + rnd.NextDouble())
            For c As Integer = 0 To 5 Step 5
                fisherian(i, c) = "" : split(i, c) = ""
            Next
            fisherian(i, 1) = "" : split(i, 1) = "" : fisherian(i, 4) = 1 : split(i, 4) = 1
        Next
        Dim result As String = FisherTest(fisherian)
        Assert.Matches("^Mu: +[0-9.]+  Me: +[0-9.]+   \*FISHERIAN\*$", result)
        Assert.EndsWith("*NOT Fisherian*", FisherTest(split))
    End Sub

    ' File > NRM scan reads every file of the folder that fits the pattern and writes its first
    ' step as a 14-line .gsl record.
    <Fact>
    Public Sub NrmScanWritesARecordForEachFile()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "nrmscan" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim keep As String = Directory.GetCurrentDirectory()
        For Each s As String In {"N01", "N02"}
            File.WriteAllText(Path.Combine(dir, s & ".dat"), s.PadRight(8) & "    120    30      0     0  11.56    1    0" & vbCrLf &
                "0 0.0025 " & If(s = "N01", "350.5", "4.5") & " 55.5 0 10.0 40.0 nrm" & vbCrLf & "10 0.001 1 2 0 3 4 af" & vbCrLf)
        Next
        IAPDW1.Form = "o"
        Dim f As New FrmNrm
        Try
            f.Show()
            f.Dir1.Path = dir
            f.Text1.Text = "*.dat"
            f.Command1.PerformClick()
            Dim gsl() As String = File.ReadAllLines(Path.Combine(dir, "NRM.gsl"))
            Assert.Equal(28, gsl.Length)
            Dim a As Integer = Array.IndexOf(gsl, "N01"), b As Integer = Array.IndexOf(gsl, "N02")
            Assert.Equal({"NRM", "350.5", "55.5", "0.0025"}, {gsl(a + 4), gsl(a + 5).Trim(), gsl(a + 6).Trim(), gsl(a + 7).Trim()})
            Assert.Equal("4.5", gsl(b + 5).Trim())
        Finally
            f.Dispose()
            Directory.SetCurrentDirectory(keep)
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' Q ratio and susceptibility of a single counted record: its mean, and no spread.
    <Fact>
    Public Sub QRatioAndSusceptibilityOfOneRecordHaveNoSpread()
        SetRows(New Object(,) {{"A", "ChRM", 30, 40, 2, "12.56636"}})
        Dim f As FrmFish = ShownForm()
        Try
            f.mnuQ.PerformClick()
            Assert.Equal({"4", "0", "1"}, {f.Text10.Text, f.Text11.Text, f.Text12.Text})
            f.mnuSus1.PerformClick()
            Assert.Equal({"12.6", "0", "1"}, {f.Text10.Text, f.Text11.Text, f.Text12.Text})
        Finally
            f.Dispose()
        End Try
    End Sub

    ' A .gsl that ends inside a record: Open keeps the records before it, Merge keeps the rows it had
    ' and frees the file for the next merge; both say so. Saves into a missing folder say so too.
    <Fact>
    Public Sub FilesThatFailToReadOrWriteAreReported()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "fishio" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim rec As String = String.Join(vbCrLf, {"S1", "A", "0", "10", "ChRM", "30", "40", "2", "0", "0", "100", "0", "0", "0"}) & vbCrLf
        Dim good As String = Path.Combine(dir, "good.gsl"), bad As String = Path.Combine(dir, "bad.gsl")
        File.WriteAllText(good, rec)
        File.WriteAllText(bad, rec & "S2" & vbCrLf & "A" & vbCrLf & "0" & vbCrLf)
        Dim titles As New List(Of String)
        Dim note As Action(Of Form) = Sub(d)
                                          titles.Add(d.Text)
                                          d.Close()
                                      End Sub
        SetRows(Sites)
        Dim f As FrmFish = ShownForm()
        Try
            WithDialogs(Sub() f.mnuOpen.PerformClick(), bad, note)
            Assert.Equal(1, IAPDW1.flen)
            Assert.Equal(30.0F, IAPDW1.fDEC(1))
            WithDialogs(Sub() f.mnuMerge.PerformClick(), bad, note)
            Assert.Equal(1, IAPDW1.flen)
            WithDialogs(Sub() f.mnuMerge.PerformClick(), good, note)
            Assert.Equal(2, IAPDW1.flen)
            Assert.Equal({"Error TRAP", "Error TRAP"}, titles)
            WithDialogs(Sub() f.Command2.PerformClick(), Path.Combine(dir, "none", "m.gsl"), note)
            WithDialogs(Sub() f.mnufold.PerformClick(), Path.Combine(dir, "none", "m.sbc"), note)
            Assert.Equal({"Error TRAP", "Error TRAP", "Error TRAP", "Error TRAP"}, titles)
        Finally
            f.Dispose()
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
