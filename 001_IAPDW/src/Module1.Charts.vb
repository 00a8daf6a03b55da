' Builds line, scatter and marker drawings on chart objects from module-level arrays, and exports
' a chart to a PDF file. Each Draw routine and FisherQQPlots follows the same path: make the chart
' visible, possibly clear its series, refresh it, set its type and labels, fill one or more Series
' with Element points, then add them through a SeriesCollection. The chart parameters are typed
' Object, so their property and method calls are resolved at run time rather than checked when
' compiling. Module-level values such as datlen, itt, felt, tck, kappaval, fval, fs, CriticalValue
' and result must be filled before a Draw routine runs. Add_Object_SquareZIJ instead adds a filled
' square outline to a MetaDrawLib drawing.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.Drawing
Imports dotnetCHARTING.WinForms

Partial Module Module1
    Sub SaveDotNetcharting(ByRef chart As Object, ByVal dialogname As String)
        Dim SaveDialog1 As New System.Windows.Forms.SaveFileDialog
        Dim saved As String
        ' The PDF format is set before the dialog opens, so the chart is switched to PDF even if
        ' the user cancels.
        chart.ImageFormat = dotnetCHARTING.WinForms.ImageFormat.PDF
        SaveDialog1.Title = "Save Graph to PDF file"
        SaveDialog1.Filter = "Supported Formats|*.pdf|PDFfiles (*.pdf)|*.pdf"

        SaveDialog1.CheckFileExists = False
        SaveDialog1.FileName = dialogname
        If SaveDialog1.ShowDialog() = DialogResult.OK Then
            saved = SaveDialog1.FileName
        Else
            saved = ""
        End If
        SaveDialog1.Dispose()
        ' An empty name means the dialog was cancelled, so nothing is written.
        If saved = "" Then Exit Sub
        ' The chart's temporary directory and file name both point at the chosen path, so the
        ' output lands where the user picked.
        chart.TempDirectory = System.IO.Path.GetDirectoryName(saved)
        chart.FileName = saved
        Dim fn As String
        Dim strm As System.IO.MemoryStream
        ' The chart is rendered into a memory stream, which is then passed to the chart's file
        ' manager for saving.
        strm = chart.GetChartStream
        fn = chart.FileManager.SaveImage(strm)
    End Sub


    Sub Draw_Decay(ByVal chart1 As Object, ByVal heading As String, ByVal Clearing As Integer)

        Dim SeriesCol As New SeriesCollection
        Dim Series0 As New Series
        chart1.Visible = True
        ' Any Clearing value other than 1 keeps the existing series, so several decays can be
        ' overlaid on one chart.
        If Clearing = 1 Then chart1.SeriesCollection.Clear()
        chart1.RefreshChart()
        chart1.Type = ChartType.Combo
        chart1.Title = "Normalized Intensity Decay"
        chart1.DefaultSeries.Type = SeriesType.Line
        chart1.TitleBox.Position = TitleBoxPosition.BottomRight
        Series0.Name = heading
        Dim Punkt As Element
        Dim i As Integer
        Dim IA As Double

        ' Points run from index 1 through datlen, and index 0 is never read.
        For i = 1 To datlen

            Punkt = New Element
            Punkt.Name = felt(i).ToString

            ' Each value is scaled so that itt(1) is 100 percent. For example, itt(1)=400 and
            ' itt(5)=100 give 25.
            IA = itt(i) * 100 / itt(1)
            Punkt.YValue = IA
            Series0.Elements.Add(Punkt)
        Next
        SeriesCol.Add(Series0)
        chart1.SeriesCollection.Add(SeriesCol)

    End Sub
    Sub Draw_Unfold(ByVal chart1 As Object, ByVal heading As String, ByVal Clearing As Integer)

        Dim SeriesCol As New SeriesCollection
        Dim Series0 As New Series
        Dim Series1 As New Series
        chart1.Visible = True
        If Clearing = 1 Then chart1.SeriesCollection.Clear()
        chart1.RefreshChart()
        chart1.Type = ChartType.Combo
        chart1.Title = result
        chart1.DefaultSeries.Type = SeriesType.Line
        chart1.TitleBox.Position = TitleBoxPosition.BottomRight
        chart1.XAxis.Label.Text = "% Unfolding"
        chart1.YAxis.Label.Text = "k"
        chart1.xAxis.Maximum = 100
        chart1.xAxis.Minimum = 0
        Series0.Name = heading
        Dim Punkt As Element
        Dim Pst As String
        Dim i As Integer
        Dim Punkt1 As Element
        Dim Pst1 As String
        ' Eleven points are named 0, 10, and so on up to 100, matching the 0 to 100 axis range.
        ' The name for i is (i*10)-10, so i=4 gives "30". tck is read from index 1 to 11.
        For i = 1 To 11
            Punkt = New Element
            Pst = CStr((i * 10) - 10)
            Punkt.Name = Pst
            Punkt.YValue = tck(i)
            Series0.Elements.Add(Punkt)
        Next
        SeriesCol.Add(Series0)
        ' The second series repeats CriticalValue at every point, which draws a horizontal
        ' reference line across the same categories.
        For i = 1 To 11
            Punkt1 = New Element
            Pst1 = CStr((i * 10) - 10)
            Punkt1.Name = Pst1
            Punkt1.YValue = CriticalValue
            Series1.Elements.Add(Punkt1)
        Next

        SeriesCol.Add(Series1)
        chart1.SeriesCollection.Add(SeriesCol)

    End Sub
    Sub Draw_McFadden(ByVal chart1 As Object, ByVal heading As String, ByVal Clearing As Integer)

        Dim SeriesCol As New SeriesCollection
        Dim Series0 As New Series
        Dim Series1 As New Series
        Dim Series2 As New Series
        chart1.Visible = True
        If Clearing = 1 Then chart1.SeriesCollection.Clear()
        chart1.RefreshChart()
        chart1.Type = ChartType.Combo
        chart1.Title = result
        chart1.DefaultSeries.Type = SeriesType.Line
        chart1.TitleBox.Position = TitleBoxPosition.BottomRight
        chart1.XAxis.Label.Text = "% Unfolding"
        chart1.YAxis.Label.Text = "k"
        chart1.xAxis.Maximum = 100
        chart1.xAxis.Minimum = 0

        Series0.Name = heading
        Dim Punkt As Element
        Dim i As Integer
        Dim Punkt2 As Element
        ' Arrays here are read at indices 0 to 10 through (i-1), unlike Draw_Unfold, which reads
        ' tck at 1 to 11.
        For i = 1 To 11
            Punkt = New Element
            Punkt.Name = CStr((i - 1) * 10)
            Punkt.YValue = kappaval(i - 1)
            Series0.Elements.Add(Punkt)
        Next
        SeriesCol.Add(Series0)
        ' Series1 holds the single value fs at all eleven points, which gives a flat line. Series1
        ' and Series2 get no Name, unlike Series0.
        For i = 1 To 11
            Punkt = New Element
            Punkt.Name = CStr((i - 1) * 10)
            Punkt.YValue = fs
            Series1.Elements.Add(Punkt)
        Next

        SeriesCol.Add(Series1)

        For i = 1 To 11
            Punkt2 = New Element
            Punkt2.Name = CStr((i - 1) * 10)
            Punkt2.YValue = fval(i - 1)
            Series2.Elements.Add(Punkt2)
        Next
        SeriesCol.Add(Series2)
        chart1.SeriesCollection.Add(SeriesCol)

    End Sub
    ''' <summary>
    ''' Unlike the Draw routines, this always clears the chart first and plots X and Y pairs as
    ''' numeric coordinates rather than named categories.
    ''' </summary>
    Sub FisherQQPlots(ByVal chart1 As Object, ByRef N As Integer, ByRef X() As Double, ByRef Y() As Double, ByRef heading As String, ByRef XText As String, ByRef YText As String)

        Dim SeriesCol As New SeriesCollection
        Dim Series0 As New Series
        Dim Series1 As New Series
        chart1.Visible = True

        chart1.SeriesCollection.Clear()

        chart1.RefreshChart()
        chart1.Type = ChartType.Scatter
        chart1.DefaultSeries.Type = SeriesType.Spline
        chart1.TitleBox.Position = TitleBoxPosition.BottomRight
        chart1.XAxis.Label.Text = XText
        chart1.YAxis.Label.Text = YText
        Series0.Name = heading
        Dim Punkt As Element
        Dim Count As Integer

        ' X and Y are read from index 1 through N, so each array needs at least N+1 slots.
        For Count = 1 To N
            Punkt = New Element
            Punkt.XValue = X(Count)

            Punkt.YValue = Y(Count)
            Series0.Elements.Add(Punkt)
        Next
        SeriesCol.Add(Series0)
        chart1.SeriesCollection.Add(SeriesCol)

    End Sub

    Sub Add_Object_SquareZIJ(ByRef mdraw As Object, ByRef X As Object, ByRef Y As Object, ByRef FillColor As Object)
        Dim r As Object
        Dim ht As Object
        Dim pt_arr(10) As Object
        r = 50
        ht = 10

        ' Even indices hold x values and odd indices hold y values, one pair per corner in turn.
        pt_arr(0) = ((X) - (r))
        pt_arr(1) = ((Y) - (r))
        pt_arr(2) = ((X) + (r))
        pt_arr(3) = ((Y) - (r))
        pt_arr(4) = ((X) + (r))
        pt_arr(5) = ((Y) + (r))
        pt_arr(6) = ((X) - (r))
        pt_arr(7) = ((Y) + (r))
        pt_arr(8) = ((X) - (r))
        pt_arr(9) = ((Y) - (r))

        mdraw.AddObject( _
        MetaDrawLib.C_ObjectType.ot_SOLID, 0, 0, 0, 0)
        ' The marker is a closed outline of five corners with half-side r (50), so it is 100
        ' units wide. For X=200 and Y=300 it runs from (150,250) to (250,350) and returns to
        ' (150,250). Only indices 0 to 9 of pt_arr are filled.
        mdraw.SetParams(0, (ht / 2), pt_arr, 0)
        ' FillColor is treated as an OLE colour value and converted to a .NET Color before it is
        ' assigned.
        mdraw.FillColor = System.Drawing.ColorTranslator.FromOle(FillColor)

    End Sub

End Module
