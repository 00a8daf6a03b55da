Imports System.Windows.Forms

' Organize > Import Michigan File (Form1): a demagnetization file (sample, field, a95, intensity,
' core dec, core inc, comment) and an orientation file (name, core strike, dip, bedding strike,
' dip) give each sample's steps in geographic coordinates; Autoconvert writes every sample as an
' Oxford .dat in the current folder. The job's own test is OrganizeTests'
' MichiganSampleIsConvertedSavedAndReadBack.
Public Class MichiganImportTests
    Implements IDisposable
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "iapdw-mi-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
        IAPDW1.Iapd_Start_Path = dir
        IAPDW1.default_Renamed()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    Private Function Put(name As String, ParamArray lines() As String) As String
        Dim p As String = Path.Combine(dir, name)
        File.WriteAllText(p, String.Join(vbCrLf, lines) & vbCrLf)
        Return p
    End Function

    ' Opens both files in the window and runs Autoconvert in the test folder; the warnings it shows
    ' are closed and their captions kept.
    Private Function OpenAndConvert(f As Form1, demag As String, orient As String) As List(Of String)
        Dim shown As New List(Of String)
        f.Show()
        WithDialogs(Sub()
                        f.mnuOpen_Click(Nothing, Nothing)
                        f.mnuOrient_Click(Nothing, Nothing)
                    End Sub, demag, orient)
        Dim cwd = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = dir
            WithDialogs(Sub() f.mnUauto_Click(Nothing, Nothing), Sub(d)
                                                                     shown.Add(d.Text)
                                                                     d.Close()
                                                                 End Sub)
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        Return shown
    End Function

    Private Shared Function StrikeIn(file As String) As Single
        IAPDW1.Form = "o"
        IAPDW1.nf = file
        IAPDW1.open_file()
        Return IAPDW1.rike
    End Function

    Private ReadOnly Demag() As String = {"AA1 0 1.5 0.0025 10.0 20.0 NRM", "BB2 0 1.0 0.004 100.0 30.0 NRM"}

    ' A blank line in the orientation file (here between the entries and at the end) is no entry:
    ' a sample looked up past it gets its own orientation, when selected and in Autoconvert.
    <Fact>
    Public Sub BlankLinesInTheOrientationFileAreSkipped()
        Dim f As New Form1
        Dim shown = OpenAndConvert(f, Put("mi.txt", Demag), Put("mo.txt", "AA1 90 90 0 0", "", "BB2 30 80 0 0", ""))
        Assert.Empty(shown)
        Assert.Equal(30.0F, StrikeIn(Path.Combine(dir, "BB2.dat")))
        f.List2.SelectedIndex = 1
        Assert.Equal("30", f.Text1.Text)
        Assert.Equal("80", f.Text2.Text)
        f.Close()
    End Sub

    ' A sample with no orientation entry is not written with the strike and dip of the sample
    ' before it: Autoconvert leaves it out and says so.
    <Fact>
    Public Sub AutoconvertLeavesOutASampleWithoutOrientation()
        Dim f As New Form1
        Dim shown = OpenAndConvert(f, Put("mi.txt", Demag), Put("mo.txt", "AA1 90 90 0 0"))
        f.Close()
        Assert.Equal({"Warning"}, shown.ToArray())
        Assert.Equal(90.0F, StrikeIn(Path.Combine(dir, "AA1.dat")))
        Assert.False(File.Exists(Path.Combine(dir, "BB2.dat")))
    End Sub

    ' A second demagnetization file replaces the sample list of the first.
    <Fact>
    Public Sub SecondDemagnetizationFileReplacesTheSamples()
        Dim f As New Form1
        f.Show()
        WithDialogs(Sub()
                        f.mnuOpen_Click(Nothing, Nothing)
                        f.mnuOpen_Click(Nothing, Nothing)
                    End Sub, Put("mi.txt", Demag), Put("mj.txt", "CC3 0 1.0 0.004 100.0 30.0 NRM"))
        Assert.Equal({"CC3"}, f.List2.Items.Cast(Of String).ToArray())
        f.Close()
    End Sub

End Class
