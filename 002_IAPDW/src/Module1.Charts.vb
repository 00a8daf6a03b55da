Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports dotnetCHARTING.WinForms
Imports System.Drawing.Color

Module Module1
	''' <summary>
	''' The chart is late bound, which Option Strict Off allows, so its members are resolved only at
	''' run time.
	''' </summary>
	Public Sub SaveDotNetcharting(ByRef chart As Object, ByVal dialogname As String)
		Dim dlg As New SaveFileDialog()
		Dim FileName As String
		Dim tmp_strm As IO.MemoryStream
		Dim tmp_ret As String
		chart.ImageFormat = 7
		dlg.Title = "Save Graph to PDF file"
		dlg.Filter = "Supported Formats|*.pdf|PDFfiles (*.pdf)|*.pdf"
		dlg.CheckFileExists = False
		dlg.FileName = dialogname
		If (dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			FileName = CStr(dlg.FileName)
		Else
			FileName = ""
		End If
		dlg.Dispose()
		' An empty name means the dialog was cancelled, so nothing is written.
		If FileName = "" Then Exit Sub
		' The chart writes its output into the folder of the chosen file.
		chart.TempDirectory = IO.Path.GetDirectoryName(CStr(FileName))
		chart.FileName = (FileName)
		tmp_strm = chart.GetChartStream
		tmp_ret = chart.FileManager.SaveImage(tmp_strm)
	End Sub


	Public Sub Draw_Decay(ByVal chart1 As Object, ByVal heading As String, ByVal Clearing As Integer)
		Dim i As Integer
		Dim x As Double
		Dim myCollection As New SeriesCollection
		Dim series1 As New Series
		chart1.Visible = True
		' Any value other than 1 keeps the existing series, so the new series is added beside
		' them.
		If Clearing = 1 Then chart1.SeriesCollection.Clear()

		chart1.RefreshChart()
		chart1.Type = ChartType.Combo
		'   -------------------------------------------------------------------

		chart1.Title = "Normalized Intensity Decay"

		chart1.DefaultSeries.Type = SeriesType.Line

		' --- Set title box and legend location.
		chart1.TitleBox.Position = TitleBoxPosition.FullTop


		' --- Change series name - will be shown on legend.
		series1.Name = heading

		' The data arrays are read from index 1, so a datlen below 1 leaves the series empty.
		For i = 1 To IAPDW1.datlen


			Dim elem As New Element

			' --- The name will be shown as a label on the X axis
			elem.Name = IAPDW1.felt(i).ToString
			' Each point is scaled to the first reading, which counts as 100; with itt(1)=200 and
			' itt(i)=50 this gives 25. The / operator always divides in floating point, so a zero
			' first reading yields infinity or NaN instead of an exception.
			x = (IAPDW1.itt(i) * 100!) / IAPDW1.itt(1)


			elem.YValue = x

			series1.Elements.Add(elem)

		Next i

		' --- Add series to collection (required for charting)
		myCollection.Add(series1)
		chart1.SeriesCollection.Add(myCollection)
	End Sub

	Public Sub Draw_Unfold(ByVal chart1 As Object, ByVal heading As String, ByVal Clearing As Integer)
		Dim i As Integer
		Dim x As Double
		Dim myCollection As New SeriesCollection
		Dim series1 As New Series
		Dim series2 As New Series
		Dim tmpElm As Element
		Dim tmpElm1 As Element
		chart1.Visible = True
		If Clearing = 1 Then chart1.SeriesCollection.Clear()

		chart1.RefreshChart()
		chart1.Type = ChartType.Combo
		'   -------------------------------------------------------------------

		chart1.Title = IAPDW1.result

		chart1.DefaultSeries.Type = SeriesType.Line

		' --- Set title box and legend location.
		chart1.TitleBox.Position = TitleBoxPosition.FullTop


		chart1.XAxis.Label.Text = "% Unfolding"

		chart1.YAxis.Label.Text = "k"

		chart1.xAxis.Maximum = 100
		chart1.xAxis.Minimum = 0

		' --- Change series name - will be shown on legend.
		series1.Name = heading

		For i = 1 To 11

			tmpElm = New Element

			' --- The name will be shown as a label on the X axis
			x = (i * 10) - 10
			tmpElm.Name = x.ToString
			tmpElm.YValue = IAPDW1.tck(i)

			series1.Elements.Add(tmpElm)

		Next i

		' --- Add series to collection (required for charting)
		myCollection.Add(series1)

		For i = 1 To 11
			tmpElm1 = New Element

			' --- The name will be shown as a label on the X axis
			x = (i * 10) - 10
			tmpElm1.Name = x.ToString
			' The same value at every point draws a flat reference line across the whole axis.
			tmpElm1.YValue = IAPDW1.CriticalValue

			series2.Elements.Add(tmpElm1)

		Next i
		myCollection.Add(series2)
		chart1.SeriesCollection.Add(myCollection)
	End Sub

	Public Sub Draw_McFadden(ByVal chart1 As Object, ByVal heading As String, ByVal Clearing As Integer)
		Dim i As Integer
		Dim x As Double
		Dim myCollection As New SeriesCollection
		Dim series1 As New Series
		Dim series2 As New Series
		Dim series3 As New Series
		Dim tmpElm As Element
		Dim tmpElm1 As Element
		Dim tmpElm2 As Element
		chart1.Visible = True
		If Clearing = 1 Then chart1.SeriesCollection.Clear()

		chart1.RefreshChart()
		chart1.Type = ChartType.Combo
		'   -------------------------------------------------------------------

		chart1.Title = IAPDW1.result

		chart1.DefaultSeries.Type = SeriesType.Line

		' --- Set title box and legend location.
		chart1.TitleBox.Position = TitleBoxPosition.FullTop


		chart1.XAxis.Label.Text = "% Unfolding"

		chart1.YAxis.Label.Text = "k"

		chart1.xAxis.Maximum = 100
		chart1.xAxis.Minimum = 0

		' --- Change series name - will be shown on legend.
		series1.Name = heading

		For i = 1 To 11
			tmpElm = New Element
			x = (i - 1) * 10
			tmpElm.Name = x.ToString
			' kappaval and fval are read from index 0 to 10, unlike tck in Draw_Unfold, which is
			' read from 1 to 11.
			tmpElm.YValue = MCFOLD.kappaval(i - 1)
			series1.Elements.Add(tmpElm)
		Next i
		myCollection.Add(series1)

		For i = 1 To 11
			tmpElm1 = New Element
			x = (i - 1) * 10
			tmpElm1.Name = x.ToString
			tmpElm1.YValue = MCFOLD.fs
			series2.Elements.Add(tmpElm1)
		Next i
		myCollection.Add(series2)

		For i = 1 To 11

			tmpElm2 = New Element

			' --- The name will be shown as a label on the X axis
			x = (i - 1) * 10
			tmpElm2.Name = x.ToString
			tmpElm2.YValue = MCFOLD.fval(i - 1)


			series3.Elements.Add(tmpElm2)

		Next i
		myCollection.Add(series3)
		chart1.SeriesCollection.Add(myCollection)
	End Sub

	Public Sub FisherQQPlots(ByVal chart1 As Object, ByRef N As Integer, ByRef X() As Double, ByRef Y() As Double, ByRef heading As String, ByRef XText As String, ByRef YText As String)
		Dim i As Integer
		Dim myCollection As New SeriesCollection
		Dim series1 As New Series
		Dim series2 As New Series
		Dim tmpElm As Element
		chart1.Visible = True
		' This plot always clears old series, unlike the other charts, which clear only when
		' Clearing is 1.
		chart1.SeriesCollection.Clear()

		chart1.RefreshChart()
		chart1.Type = ChartType.Scatter
		'   -------------------------------------------------------------------

		chart1.DefaultSeries.Type = SeriesType.Spline
		' --- Set title box and legend location.
		chart1.TitleBox.Position = TitleBoxPosition.FullTop


		chart1.XAxis.Label.Text = XText

		chart1.YAxis.Label.Text = YText

		' --- Change series name - will be shown on legend.
		series1.Name = heading

		' X and Y must hold indices 1 through N, and XValue places each point by its numeric
		' position.
		For i = 1 To N


			tmpElm = New Element


			' --- The value that will be plotted in the Y axis
			tmpElm.XValue = X(i)
			tmpElm.YValue = Y(i)

			' --- Add the new element to the Elements collection of our series.
			series1.Elements.Add(tmpElm)

		Next i

		' --- Add series to collection (required for charting)
		myCollection.Add(series1)
		chart1.SeriesCollection.Add(myCollection)

	End Sub

	Public Sub Add_Object_SquareZIJ(ByRef mdraw As Object, ByRef X As Object, ByRef Y As Object, ByRef FillColor As Object)
		' --- adds a square to the MetaDraw Object
		Dim tempX(0 To 10) As Object
		Dim halfbase As Object
		Dim size As Object
		size = 50
		halfbase = 10
		' Corners lie 50 units either side of (X, Y), listed as x,y pairs and ending on the first
		' corner to close the outline. For X=100, Y=200 they are (50,150), (150,150), (150,250),
		' (50,250), (50,150).
		tempX(0) = X - size
		tempX(1) = Y - size
		tempX(2) = X + size
		tempX(3) = Y - size
		' corner 3 is (base, base) relative to corner 1
		tempX(4) = X + size
		tempX(5) = Y + size
		tempX(6) = X - size
		tempX(7) = Y + size
		tempX(8) = X - size
		tempX(9) = Y - size

		mdraw.AddObject(MetaDrawLib.C_ObjectType.eMDNTRectangles, 0, 0, 0, 0)
		' --- tell MetaDraw what properties will be defined and/or data arrays
		' --- set data
		mdraw.SetParams(0, halfbase / 2, tempX, 0)

		' --- set properties
		mdraw.FillColor = System.Drawing.ColorTranslator.FromOle(FillColor)
	End Sub


End Module
