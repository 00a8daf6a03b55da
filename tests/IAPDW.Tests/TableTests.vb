Imports System.Windows.Forms

' Demagnetization Data > Edit (frmTable) and Rapid Display (FrmSpool), on Oxford .dat files
' written here in the columns that open_file reads.
Public Class TableTests

    ' One sample: header (name right-aligned in columns 1..8, then orientation, bedding 45/30,
    ' volume, range, signal) and three steps "step intensity gdec ginc a95 cdec cinc comment".
    Private Shared Function WriteSample(ByVal name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "iapdw-table-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name & ".dat")
        System.IO.File.WriteAllText(file, name.PadLeft(8) & "  120.0 60.0   45.0  30.0  11.56  1    0" & vbCrLf &
            "0      2.0000      10.0  60.0  1.5   40.0   50.0  NRM" & vbCrLf &
            "10     1.5000      200.0 -40.0 2.0   235.0  -52.0 AF" & vbCrLf &
            "20     0.5000      200.0 -40.0 2.5   235.0  -52.0 AF" & vbCrLf)
        Return file
    End Function

    Private Shared Sub Load(ByVal file As String)
        IAPDW1.set_defaults()
        IAPDW1.Form = "o"
        IAPDW1.nf = file
        IAPDW1.open_file()
    End Sub

    ' The table shows what open_file loaded, with the stereoplot and the decay chart, and switches
    ' between core, geographic and tilt corrected (geographic turned by the bedding in Text1/Text2).
    <Fact>
    Public Sub TableShowsTheStepsInEachCoordinateSystem()
        Load(WriteSample("KV0101A1"))
        Dim f As New frmTable
        f.Show()
        Try
            Assert.Equal(3, f.grid1.Rows.Count)
            Assert.Equal("10", CStr(f.grid1.Rows(1).Cells(0).Value))
            Assert.Equal("200.0", CStr(f.grid1.Rows(1).Cells(2).Value))
            Assert.Equal("NRM", CStr(f.grid1.Rows(0).Cells(5).Value))
            Assert.True(f.MDraw.ObjectCount > 20)
            Assert.Equal(3, f.Chart1.SeriesCollection(0).Elements.Count)
            Assert.Equal(25.0, f.Chart1.SeriesCollection(0).Elements(2).YValue, 3)

            f.RadioButton1.Checked = True
            Assert.Equal(0, CInt(IAPDW1.co_system))
            Assert.Equal("235.0", CStr(f.grid1.Rows(1).Cells(2).Value))
            Assert.Equal("-52.0", CStr(f.grid1.Rows(1).Cells(3).Value))

            Assert.Equal("45", f.Text1.Text)
            Assert.Equal("30", f.Text2.Text)
            f.RadioButton3.Checked = True
            Assert.Equal("228.4", CStr(f.grid1.Rows(1).Cells(2).Value))
            Assert.Equal("-45.9", CStr(f.grid1.Rows(1).Cells(3).Value))
            Assert.True(f.grid1.Columns(2).ReadOnly)
        Finally
            f.Close()
        End Try
    End Sub

    ' A cell edited in the grid goes into the sample, and save_file writes it so that open_file
    ' reads back the edit, the bedding and the (short, so right-aligned) sample name.
    <Fact>
    Public Sub EditedCellIsSavedAndReadBack()
        Dim file As String = WriteSample("KV01")
        Load(file)
        Assert.Equal("KV01", IAPDW1.SAMPLE)
        Dim f As New frmTable
        f.Show()
        Try
            f.grid1.Rows(1).Cells(2).Value = "150"
            f.grid1_CellEndEdit(f.grid1, New DataGridViewCellEventArgs(2, 1))
            f.grid1.Rows(2).Cells(5).Value = "AF edited"
            f.grid1_CellEndEdit(f.grid1, New DataGridViewCellEventArgs(5, 2))
            Assert.Equal(150.0F, IAPDW1.DEC(2))
            f.RadioButton1.Checked = True
            f.grid1.Rows(0).Cells(3).Value = "33"
            f.grid1_CellEndEdit(f.grid1, New DataGridViewCellEventArgs(3, 0))
        Finally
            f.Close()
        End Try
        IAPDW1.nf = file
        IAPDW1.save_file()
        IAPDW1.geodec(2) = 0 : IAPDW1.coreinc(1) = 0 : IAPDW1.brike = 0
        Load(file)
        Assert.Equal(3, IAPDW1.datlen)
        Assert.Equal(150.0F, IAPDW1.geodec(2))
        Assert.Equal(33.0F, IAPDW1.coreinc(1))
        Assert.Equal(60.0F, IAPDW1.geoinc(1))
        Assert.Equal("AF edited", IAPDW1.comment(3))
        Assert.Equal(45.0F, IAPDW1.brike)
        Assert.Equal(30.0F, IAPDW1.bdip)
        Assert.Equal(120.0F, IAPDW1.rike)
        Assert.Equal("KV01", IAPDW1.SAMPLE)
    End Sub

    ' strip keeps the name between the last path separator, either kind, and the extension.
    <Fact>
    Public Sub StripTakesTheNameFromEitherKindOfPath()
        Dim a As Object = "C:\data\ab12.dat", b As Object = "/tmp/x/KV0103B.dat"
        IAPDW1.strip(a)
        IAPDW1.strip(b)
        Assert.Equal("ab12", a)
        Assert.Equal("KV0103B", b)
    End Sub

    ' Rapid display reads each picked file and draws it; Next and Previous move through them and
    ' are enabled only where there is a file to go to. A file that can't be read draws nothing and
    ' the display goes on.
    <Fact>
    Public Sub RapidDisplayMovesThroughThePickedFiles()
        Dim a As String = WriteSample("KV0101A1")
        Dim b As String = WriteSample("KV0102A1")
        IAPDW1.set_defaults()
        Dim f As New FrmSpool
        f.Show()
        Try
            f.spool_files = New String() {a, b, Path.Combine(Path.GetDirectoryName(a), "missing.dat")}
            f.spool_file = 0
            f.Command3_Click(f.Command3, EventArgs.Empty)
            Assert.Equal(b, IAPDW1.nf)
            Assert.Equal(3, IAPDW1.datlen)
            Assert.True(f.MDraw.ObjectCount > 50)
            Assert.True(f.Command2.Enabled)
            Assert.True(f.Command3.Enabled)

            f.Command3_Click(f.Command3, EventArgs.Empty)
            Assert.Equal(0, f.MDraw.ObjectCount)
            Assert.False(f.Command3.Enabled)

            f.Command2_Click(f.Command2, EventArgs.Empty)
            f.Command2_Click(f.Command2, EventArgs.Empty)
            Assert.Equal(a, IAPDW1.nf)
            Assert.True(f.MDraw.ObjectCount > 50)
            Assert.False(f.Command2.Enabled)
            Assert.Contains("File 1 of 3", f.Label1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' The Zijderveld line fit of a component saved over steps 1..60 draws its two lines (the
    ' plotted points on y = 2x and z = x) and leaves the plotted points as they were.
    <Fact>
    Public Sub LineFitOfAComponentPastStepFifty()
        IAPDW1.set_defaults()
        For t As Integer = 1 To 60
            IAPDW1.Xx(t) = 100 - t : IAPDW1.Yy(t) = 2 * (100 - t) : IAPDW1.zz(t) = 100 - t
        Next
        IAPDW1.TELL = 2 : IAPDW1.Atell(2, 1) = 0 : IAPDW1.Atell(10, 1) = 1 : IAPDW1.Atell(11, 1) = 60
        Dim zij = Global.IAPDW.My.MyProject.Forms.frmZij
        zij.MDraw.Clear()
        IAPDW1.line_fit()
        Assert.Equal(2, zij.MDraw.ObjectCount)
        Assert.Equal(198.0, CDbl(IAPDW1.Yy(1)), 3)
        Assert.Equal(80.0, CDbl(IAPDW1.Yy(60)), 3)
    End Sub

End Class
