Imports System.Text
Imports System.Windows.Forms

' Organize menu: every file reader of Data Formats (open_file), free ASCII import through frmImp,
' frmgeo, Import Michigan File (Form1) and the settings file. Each test writes a small file of the
' reader's layout and reads it as the program does (Form, nf, open_file).
Public Class OrganizeTests
    Implements IDisposable
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "iapdw-org-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
        IAPDW1.Iapd_Start_Path = dir ' no iapdw.set there: the defaults stay
        IAPDW1.set_defaults()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    Private Function Put(name As String, ParamArray lines() As String) As String
        Dim p As String = Path.Combine(dir, name)
        File.WriteAllText(p, String.Join(vbCrLf, lines) & vbCrLf)
        Return p
    End Function

    ' A fixed-column line: pairs of (first column, text).
    Private Shared Function Cols(ParamArray p() As Object) As String
        Dim sb As New StringBuilder
        For k As Integer = 0 To p.Length - 1 Step 2
            sb.Append(" "c, CInt(p(k)) - 1 - sb.Length).Append(CStr(p(k + 1)))
        Next
        Return sb.ToString()
    End Function

    Private Shared Sub Read(form As String, file As String)
        IAPDW1.Form = form
        IAPDW1.nf = file
        IAPDW1.open_file()
    End Sub

    Private Shared Sub AssertStep(k As Integer, stp As Double, dec As Double, inc As Double, intensity As Double)
        Assert.Equal(stp, IAPDW1.felt(k), 2)
        Assert.Equal(dec, IAPDW1.geodec(k), 2)
        Assert.Equal(inc, IAPDW1.geoinc(k), 2)
        Assert.Equal(intensity, IAPDW1.itt(k), 2)
        Assert.Equal(dec, IAPDW1.DEC(k), 2)
        ' The vector that the plots draw has the intensity as its length.
        Dim len As Double = Math.Sqrt(IAPDW1.X5(k) ^ 2 + IAPDW1.Y5(k) ^ 2 + IAPDW1.Z5(k) ^ 2)
        Assert.Equal(intensity, len, 2)
    End Sub

    Private Shared ReadOnly CloseIt As Action(Of Form) = Sub(f) f.Close()

    <Fact>
    Public Sub OxfordDatGivesStepsDirectionsAndHeader()
        Dim p = Put("ox.dat",
            "    OX01  123.0  45.0   30.0  10.0  11.56    1    7",
            "0  2.5000  10.0  20.0  1.5  200.0  -30.0  NRM",
            "100  1.2500  350.5  -40.0  2.0  15.0  5.0  AF")
        Read("o", p)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 0, 10, 20, 2.5)
        AssertStep(2, 100, 350.5, -40, 1.25)
        Assert.Equal(200.0, IAPDW1.coredec(1), 2)
        Assert.Equal(-30.0, IAPDW1.coreinc(1), 2)
        Assert.Equal("AF", Trim(IAPDW1.comment(2)))
        Assert.Equal(123.0, IAPDW1.rike, 2)
        Assert.Equal(45.0, IAPDW1.dip, 2)
        Assert.Equal(30.0, IAPDW1.brike, 2)
        Assert.Equal(10.0, IAPDW1.bdip, 2)
        Assert.Equal(11.56, IAPDW1.volume, 2)
        Assert.Equal(7.0, IAPDW1.signal, 2)
        Assert.Equal("ox", IAPDW1.SAMPLE)
    End Sub

    <Fact>
    Public Sub BergenDGivesSteps()
        Dim p = Put("bg.d", "BG01", "5", "120", "30", "0 10.5 20.5 3.5 1.5", "200 190.0 -60.0 0.75 2.5")
        Read("b", p)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 0, 10.5, 20.5, 3.5)
        AssertStep(2, 200, 190, -60, 0.75)
        Assert.Equal(2.5, IAPDW1.a95(2), 2)
        Assert.Equal(120.0, IAPDW1.rike, 2)
        Assert.Equal(30.0, IAPDW1.dip, 2)
        ' A row that is not numbers fails to read; the next file opens all the same.
        Dim bad = Put("bad.d", "BG02", "5", "120", "30", "0 ten 20.5 3.5 1.5")
        Assert.ThrowsAny(Of Exception)(Sub() Read("b", bad))
        Read("b", p)
        Assert.Equal(2, IAPDW1.datlen)
    End Sub

    <Fact>
    Public Sub CeedRs3GivesStepsBeddingAndOrientationParameters()
        Dim p = Put("ce.rs3", "CEED JR6A",
            Cols(1, "CE01", 75, "  123", 80, "   45", 87, "   30", 92, "   10", 110, "  9", 113, "  0", 116, "  3"),
            "STEP")
        File.AppendAllText(p, Cols(1, "T", 3, " 100", 16, "  0.002500000", 29, "200.0", 35, "-30.0", 41, " 10.0", 47, " 20.0", 85, "heated") & vbCrLf &
                              Cols(1, "T", 3, " 450", 16, "  0.001250000", 29, " 15.0", 35, "  5.0", 41, "350.5", 47, "-40.0") & vbCrLf)
        Read("c", p)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 100, 10, 20, 2.5) ' A/m to mA/m
        AssertStep(2, 450, 350.5, -40, 1.25)
        Assert.Equal(200.0, IAPDW1.coredec(1), 2)
        Assert.Equal(-30.0, IAPDW1.coreinc(1), 2)
        Assert.Equal(123.0, IAPDW1.rike, 2)
        Assert.Equal(30.0, IAPDW1.brike, 2)
        Assert.Equal(10.0, IAPDW1.bdip, 2)
        Assert.Equal(New Short() {9, 0, 3}, New Short() {IAPDW1.IP1, IAPDW1.IP2, IAPDW1.IP3})
    End Sub

    <Fact>
    Public Sub AarhusTxtGivesStepsAfterFourHeaderLines()
        Dim p = Put("ar.txt", "Aarhus", "h2", "h3", "h4",
            Cols(1, "AR01", 30, "   20", 35, "    4.500", 46, " 123.4", 53, "  56.7"),
            Cols(1, "AR01", 30, "  300", 35, "    0.250", 46, " 300.0", 53, " -10.0"))
        Read("a", p)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 20, 123.4, 56.7, 4.5)
        AssertStep(2, 300, 300, -10, 0.25)
        Assert.Equal(300.0, IAPDW1.coredec(2), 2)
    End Sub

    ' read2g splits the bytes at line feeds; a step line is longer than 150 characters and from
    ' the tenth step on every column is one further right (the step counter has two digits).
    <Fact>
    Public Sub TwoGBinaryDatGivesTenSteps()
        Dim sb As New StringBuilder("2G SQUID header" & vbCrLf)
        For k As Integer = 1 To 10
            Dim l As String = k.ToString() & "   " & (k * 10).ToString().PadLeft(8) & "-20.0".PadLeft(7) & "15.0".PadLeft(5) & " " &
                (k * 30).ToString("0.0").PadLeft(6) & (k - 50).ToString("0.0").PadLeft(6) & New String(" "c, 21) & (k * 0.000001).ToString("0.000E+00").PadLeft(11)
            If k = 2 Then l = l.Replace("  60.0", ChrW(0) & ChrW(0) & "60.0") ' a field led by NULs
            If k = 3 Then l = l.Replace(" 15.0", "     ") ' a blank field
            sb.Append(l.PadRight(160)).Append(vbCrLf)
        Next
        Dim p = Path.Combine(dir, "g2.dat")
        File.WriteAllBytes(p, Encoding.ASCII.GetBytes(sb.ToString()))
        Read("g", p)
        Assert.Equal(10, IAPDW1.datlen)
        AssertStep(1, 10, 30, -49, 1)
        AssertStep(2, 20, 60, -48, 2)
        Assert.Equal(0.0, IAPDW1.coreinc(3), 2)
        AssertStep(9, 90, 270, -41, 9)
        AssertStep(10, 100, 300, -40, 10)
        Assert.Equal(340.0, IAPDW1.coredec(10), 2) ' -20 wraps into 0..360
        Assert.Equal(15.0, IAPDW1.coreinc(10), 2)
    End Sub

    <Fact>
    Public Sub TwoGAsciiAscGivesStepsAndHeader()
        Dim p = Put("asc.asc", "2G export", "header",
            "SQ01" & vbTab & "10.5" & vbTab & "x" & vbTab & "x" & vbTab & "123" & vbTab & "45" & vbTab & "30" & vbTab & "10" & vbTab,
            "columns",
            "SQ01" & vbTab & "0" & vbTab & "200.0" & vbTab & "-30.0" & vbTab & "10.0" & vbTab & "20.0" & vbTab & "x" & vbTab & "x" & vbTab & "2.5E-06" & vbTab,
            "SQ01" & vbTab & "150" & vbTab & "15.0" & vbTab & "5.0" & vbTab & "350.5" & vbTab & "-40.0" & vbTab & "x" & vbTab & "x" & vbTab & "1.25E-06" & vbTab)
        Read("2G", p)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 0, 10, 20, 2.5) ' emu to 10^-6
        AssertStep(2, 150, 350.5, -40, 1.25)
        Assert.Equal(15.0, IAPDW1.coredec(2), 2)
        Assert.Equal("SQ01", IAPDW1.SAMPLE)
        Assert.Equal(10.5, IAPDW1.volume, 2)
        Assert.Equal(123.0, IAPDW1.rike, 2)
        Assert.Equal(10.0, IAPDW1.bdip, 2)
    End Sub

    <Fact>
    Public Sub CaltechGivesStepsAndOrientation()
        Dim p = Put("cal01", "CAL01 site",
            Cols(1, "CAL01", 8, "  123.0", 15, " 45.0", 21, "  30.0", 27, "  10.0"),
            Cols(1, "NRM", 4, "  0", 8, " 10.0", 14, "  20.0", 32, " 2.50E-06"),
            Cols(1, "TT ", 4, "450", 8, "350.5", 14, " -40.0", 32, " 1.25E-06"))
        Read("cal", p)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 0, 10, 20, 2.5)
        AssertStep(2, 450, 350.5, -40, 1.25)
        Assert.Equal(123.0, IAPDW1.rike, 2)
        Assert.Equal(45.0, IAPDW1.dip, 2)
        Assert.Equal(30.0, IAPDW1.brike, 2)
        Assert.Equal(10.0, IAPDW1.bdip, 2)
    End Sub

    ' Form "f": open_type shows frmImp, where the layout is typed; OK imports the file chosen in
    ' frmMain's open dialog and shows the table.
    <Fact>
    Public Sub FreeAsciiIsImportedWithTheLayoutOfFrmImp()
        Dim p = Put("free.txt", "free file", "second header",
            "0, 2.5, 10.0, 20.0, 1.5", "100 1.25 350.5 -40 2.0")
        Dim layout As Action(Of Form) =
            Sub(f)
                Dim imp = CType(f, frmImp)
                Dim v() As String = {"2", "5", "1", "3", "4", "2", "5", "0", "0"}
                Dim boxes() As TextBox = {imp.Text1, imp.Text2, imp.Text3, imp.Text4, imp.Text5, imp.Text6, imp.Text7, imp.Text8, imp.Text9}
                For k As Integer = 0 To 8
                    boxes(k).Text = v(k)
                Next
                imp.Command1.PerformClick()
            End Sub
        IAPDW1.Form = "f"
        WithDialogs(AddressOf IAPDW1.open_type, layout, p, CloseIt)
        Assert.Equal(0, IAPDW1.tcancel)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 0, 10, 20, 2.5)
        AssertStep(2, 100, 350.5, -40, 1.25)
        Assert.Equal(2.0, IAPDW1.a95(2), 2)
        Assert.Equal("second header", IAPDW1.TITLE)
        ' A window that opens the file calls open_file next: it keeps what free_import read.
        IAPDW1.open_file()
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(2, 100, 350.5, -40, 1.25)
        ' Bottom lines (a count kept in iapdw.set) follow the data and are not read as steps.
        IAPDW1.bottom_lines = 2
        p = Put("foot.txt", "free file", "second header", "0 2.5 10.0 20.0 1.5", "50 2 15 25 1", "100 1.25 350.5 -40 2.0", "end of data", "3 steps")
        WithDialogs(AddressOf IAPDW1.free_import, p, CloseIt)
        Assert.Equal(3, IAPDW1.datlen)
        AssertStep(3, 100, 350.5, -40, 1.25)
        Assert.Equal(p, IAPDW1.SAMPLE)
        ' The shown table's File > Open reads a free file into that table, with no message.
        Dim table = Global.IAPDW.My.MyProject.Forms.frmTable, rows As Integer, messages As New List(Of String)
        p = Put("open.txt", "free file", "second header", "0 2.5 10.0 20.0 1.5", "100 1.25 350.5 -40 2.0", "end of data", "2 steps")
        Dim note As Action(Of Form) = Sub(f)
                                          messages.Add(f.Text)
                                          f.Close()
                                      End Sub
        WithDialogs(Sub() table.ShowDialog(),
            Sub(f)
                WithDialogs(Sub() table.mnuOpen.PerformClick(), layout, p, note)
                rows = table.grid1.Rows.Count
                f.Close()
            End Sub)
        Assert.Empty(messages)
        Assert.Equal(2, rows)
    End Sub

    <Fact>
    Public Sub FrmImpCancelImportsNothing()
        IAPDW1.datlen = 7
        IAPDW1.Form = "f"
        WithDialogs(AddressOf IAPDW1.open_type, Sub(f) CType(f, frmImp).Command2.PerformClick())
        Assert.Equal(1, IAPDW1.tcancel)
        Assert.Equal(7, IAPDW1.datlen)
        Assert.Equal(8, CInt(IAPDW1.data_lines)) ' the layout is kept
    End Sub

    ' Data Formats: a choice sets Form or coreToGeo with IP1..IP3, and is shown on reopening.
    <Fact>
    Public Sub DataFormatsChoiceIsKeptAndShownAgain()
        Dim f As New FrmForm
        f.Show()
        f.RadioButton1.Checked = True
        f.Option37.Checked = True
        f.Close()
        Assert.Equal("cal", IAPDW1.Form)
        Assert.Equal("Oxford", IAPDW1.coreToGeo)
        Assert.Equal(New Short() {12, 90, 6}, New Short() {IAPDW1.IP1, IAPDW1.IP2, IAPDW1.IP3})
        f = New FrmForm
        f.Show()
        Assert.True(f.RadioButton1.Checked)
        Assert.True(f.Option37.Checked)
        f.Option3.Checked = True
        f.Close()
        Assert.Equal("g", IAPDW1.Form)
    End Sub

    ' Define Format of the orientation frame: frmgeo gets strike and dip, shows what Rot_Conv makes
    ' of them with the IP values typed, and OK stores these as the "Free" orientation.
    <Fact>
    Public Sub FrmgeoStoresFreeOrientationParameters()
        IAPDW1.rike = 30
        IAPDW1.dip = 60
        Dim shown As String = Nothing
        Dim main = Global.IAPDW.My.MyProject.Forms.FrmForm ' the default instance, as the menu opens it
        main.Show()
        WithDialogs(Sub() main.Command3.PerformClick(),
            Sub(f)
                Dim g = CType(f, frmgeo)
                Assert.Equal(" 30", g.Text1.Text)
                Assert.Equal(" 60", g.Text2.Text)
                g.Text3.Text = "9" : g.Text4.Text = "0" : g.Text5.Text = "3"
                shown = g.Label7.Text
                g.Command1.PerformClick()
            End Sub)
        Assert.True(main.Option38.Checked)
        main.Close()
        ' strike + (6 - IP3) * 30, the dip unchanged for IP2 <> 90, rotation (IP1 - 6) * 30
        Assert.Equal("Azimuth 120.0   Tilt 60.0   Rotation 90.0", shown)
        Assert.Equal(New Short() {9, 0, 3}, New Short() {IAPDW1.IP1, IAPDW1.IP2, IAPDW1.IP3})
        Assert.Equal("Free", IAPDW1.coreToGeo)
    End Sub

    ' Import Michigan File shown, with its demagnetization and orientation files opened from its menu.
    Private Shared Function OpenMichigan(demag As String, orient As String) As Form1
        Dim f As New Form1
        f.Show()
        WithDialogs(Sub()
                        f.mnuOpen_Click(Nothing, Nothing)
                        f.mnuOrient_Click(Nothing, Nothing)
                    End Sub, demag, orient)
        Return f
    End Function

    ' Import Michigan File: core directions with the core orientation give geographic ones; Save
    ' writes an Oxford .dat that the Oxford reader reads back; Autoconvert writes every sample.
    <Fact>
    Public Sub MichiganSampleIsConvertedSavedAndReadBack()
        Dim demag = Put("mi.txt", "AA1 0 1.5 0.0025 10.0 20.0 NRM", "AA1 20 2.0 0.00125 350.0 -40.0 AF20",
                                  "BB2 0 1.0 0.004 100.0 30.0 NRM")
        Dim orient = Put("mo.txt", "AA1 90 90 0 0", "BB2 0 90 0 0")
        Dim saved = Path.Combine(dir, "AA1out.dat")
        Dim f As Form1 = OpenMichigan(demag, orient)
        Assert.Equal(2, f.List2.Items.Count)
        Assert.Equal("BB2", f.List2.Items(1))
        f.List2.SelectedIndex = 0
        ' Core axis azimuth 90, plunge 90 (Michigan IP 12/90/12): declinations turn by 90.
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 0, 100, 20, 2500)
        AssertStep(2, 20, 80, -40, 1250)
        Assert.Equal(5, f.List4.Items.Count)
        WithDialogs(Sub() f.Command1.PerformClick(), saved)
        Read("o", saved)
        Assert.Equal(2, IAPDW1.datlen)
        AssertStep(1, 0, 100, 20, 2500)
        AssertStep(2, 20, 80, -40, 1250)
        Assert.Equal(10.0, IAPDW1.coredec(1), 2)
        Assert.Equal(90.0, IAPDW1.rike, 2)
        Dim cwd = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = dir
            f.mnUauto_Click(Nothing, Nothing)
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        f.Close()
        Read("o", Path.Combine(dir, "BB2.dat"))
        Assert.Equal(1, IAPDW1.datlen)
        AssertStep(1, 0, 100, 30, 4000)
        Assert.True(File.Exists(Path.Combine(dir, "AA1.dat")))
    End Sub

    ' Import Michigan File, its gaps: a blank line in the orientation file (between the entries and
    ' at the end) is no entry, so a sample looked up past it gets its own orientation, when selected
    ' and in Autoconvert; a sample with no entry is left out of Autoconvert with a warning, not
    ' written with the strike of the sample before it; a second demagnetization file replaces the
    ' sample list of the first.
    <Fact>
    Public Sub MichiganOrientationGapsAndASecondFile()
        Dim demag = Put("mi.txt", "AA1 0 1.5 0.0025 10.0 20.0 NRM", "BB2 0 1.0 0.004 100.0 30.0 NRM")
        Dim convert = Function(orient As String) As List(Of String)
                          Dim shown As New List(Of String)
                          Dim f As Form1 = OpenMichigan(demag, orient)
                          Dim cwd = Environment.CurrentDirectory
                          Try
                              Environment.CurrentDirectory = dir
                              WithDialogs(Sub() f.mnUauto_Click(Nothing, Nothing), Sub(d As Form)
                                                                                       shown.Add(d.Text)
                                                                                       d.Close()
                                                                                   End Sub)
                          Finally
                              Environment.CurrentDirectory = cwd
                          End Try
                          f.List2.SelectedIndex = 1
                          shown.Add(f.Text1.Text & "/" & f.Text2.Text)
                          f.Close()
                          Return shown
                      End Function
        Assert.Equal({"30/80"}, convert(Put("mo.txt", "AA1 90 90 0 0", "", "BB2 30 80 0 0", "")).ToArray())
        Read("o", Path.Combine(dir, "BB2.dat"))
        Assert.Equal(30.0, IAPDW1.rike, 2)
        File.Delete(Path.Combine(dir, "BB2.dat"))
        Assert.Equal("Warning", convert(Put("mo.txt", "AA1 90 90 0 0"))(0))
        Assert.False(File.Exists(Path.Combine(dir, "BB2.dat")))
        Dim g As New Form1
        g.Show()
        WithDialogs(Sub()
                        g.mnuOpen_Click(Nothing, Nothing)
                        g.mnuOpen_Click(Nothing, Nothing)
                    End Sub, demag, Put("mj.txt", "CC3 0 1.0 0.004 100.0 30.0 NRM"))
        Assert.Equal({"CC3"}, g.List2.Items.Cast(Of String).ToArray())
        g.Close()
    End Sub

    ' Exit writes iapdw.set in the program's folder; the next start reads it from there, whatever
    ' the current folder is.
    <Fact>
    Public Sub SettingsAreWrittenAndReadInTheProgramFolder()
        IAPDW1.Form = "2G"
        IAPDW1.coreToGeo = "Free"
        IAPDW1.IP1 = 9
        IAPDW1.data_lines = 5
        IAPDW1.save_defaults()
        Assert.True(File.Exists(Path.Combine(dir, "iapdw.set")))
        Dim cwd = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = Path.GetTempPath()
            IAPDW1.set_defaults()
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        Assert.Equal("2G", IAPDW1.Form)
        Assert.Equal("Free", IAPDW1.coreToGeo)
        Assert.Equal(9, IAPDW1.IP1)
        Assert.Equal(5, CInt(IAPDW1.data_lines))
        Assert.Equal("PLOT TO FILE", IAPDW1.hport)
    End Sub
End Class
