' Stand-in for the commercial chart control dotnetCHARTING.WinForms (not to be had here), written
' from the program's callers only (frmstep.designer.vb, frmstep.vb, FrmFish, Module1.4.vb). It has
' just the types and members those files use. Chart is a Windows Forms control that keeps its
' SeriesCollection and paints the series with plain GDI+: lines (or curves) with point markers,
' scaled to the data range, over simple axes with the title, axis labels and legend it was given.
' GetChartStream renders the same picture to a bitmap and FileManager.SaveImage writes it to the
' file that FileName names. The data written is always PNG, whatever the extension or the
' ImageFormat asked for (Module1.4 asks for PDF and names a .pdf file: it gets PNG content).
' The licence string (Application) is only stored. Most box, shadow, time and 3D settings that
' the designer sets are kept and not used.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO

Namespace dotnetCHARTING.WinForms

    Public Enum ChartType
        Combo = 0
        Scatter = 1
    End Enum

    ''' <summary>How a series is drawn between its points (Line: straight; Spline: a curve).</summary>
    Public Enum SeriesType
        Line = 0
        Spline = 1
    End Enum

    ''' <summary>Where the chart's title goes: Default puts it above the plot.</summary>
    Public Enum TitleBoxPosition
        [Default] = 0
        BottomRight = 1
    End Enum

    ''' <summary>Kept only; the stand-in always writes PNG data.</summary>
    Public Enum ImageFormat
        Png = 0
        PDF = 1
    End Enum

    ' The designer sets these by number only (CType(n, ...)); they are stored and not used.
    Public Enum BoxCorner
        Square = 0
        Cut = 1
    End Enum

    Public Enum ShadingEffectMode
        None = 0
    End Enum

    Public Enum LegendBoxPosition
        [Default] = 0
    End Enum

    Public Enum TimeInterval
        [Default] = 0
    End Enum

    ''' <summary>A fill colour (and a shading mode, kept only).</summary>
    Public Class ChartBackground
        Public Property Color As Color = Color.Empty
        Public Property ShadingEffectMode As ShadingEffectMode
    End Class

    ''' <summary>A line's colour; Length is a tick mark's length in pixels.</summary>
    Public Class ChartLine
        Public Property Color As Color = Color.Empty
        Public Property Length As Integer = 3
    End Class

    ''' <summary>A text with its font, colour and alignment (Nothing/Empty: the chart's own).</summary>
    Public Class ChartLabel
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property Color As Color = Color.Empty
        Public Property Alignment As StringAlignment = StringAlignment.Near
    End Class

    Public Class ChartShadow
        Public Property Color As Color = Color.Empty
        Public Property Depth As Integer
        Public Property ExpandBy As Single
    End Class

    Public Class BoxHeaderOptions
        Public Property Background As New ChartBackground
        Public Property Label As New ChartLabel
        Public Property Line As New ChartLine
        Public Property Shadow As New ChartShadow
    End Class

    ''' <summary>The chart's outer box (Chart.Box); kept only.</summary>
    Public Class Annotation
        Public Property Background As New ChartBackground
        Public Property DynamicSize As Boolean
        Public Property Header As New BoxHeaderOptions
        Public Property InteriorLine As New ChartLine
        Public Property Line As New ChartLine
        Public Property Padding As Integer
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>3D settings (Chart.View3D); kept only.</summary>
    Public Class View3D
    End Class

    Public Class LegendEntry
        Public Property DividerLine As New ChartLine
        Public Property LabelStyle As New ChartLabel
        Public Property Name As String = ""
        Public Property Value As String = ""
        Public Property SortOrder As Integer
        Public Property Visible As Boolean = True
    End Class

    Public Class SubValue
        Public Property Line As New ChartLine
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>One point of a series. Name labels the point on a category axis.</summary>
    Public Class Element
        Private m_x As Double
        Private m_hasX As Boolean

        Public Property Name As String = ""
        Public Property YValue As Double
        Public Property DefaultSubValue As New SubValue
        Public Property LegendEntry As New LegendEntry

        ''' <summary>The point's x. While it was never set, the point sits at its index in the series
        ''' and the x axis shows the element names.</summary>
        Public Property XValue As Double
            Get
                Return m_x
            End Get
            Set(ByVal value As Double)
                m_x = value
                m_hasX = True
            End Set
        End Property

        Friend ReadOnly Property HasXValue As Boolean
            Get
                Return m_hasX
            End Get
        End Property
    End Class

    Public Class ElementCollection
        Implements IEnumerable(Of Element)

        Private ReadOnly m_items As New List(Of Element)

        Public Sub Add(ByVal element As Element)
            If element IsNot Nothing Then m_items.Add(element)
        End Sub

        Public Sub Clear()
            m_items.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Element
            Get
                Return m_items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Element) Implements IEnumerable(Of Element).GetEnumerator
            Return m_items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public Class Series
        Private m_type As SeriesType
        Private m_hasType As Boolean

        Public Property Name As String = ""
        Public ReadOnly Property Elements As New ElementCollection

        ''' <summary>While it was never set, a series is drawn as the chart's DefaultSeries.Type.</summary>
        Public Property [Type] As SeriesType
            Get
                Return m_type
            End Get
            Set(ByVal value As SeriesType)
                m_type = value
                m_hasType = True
            End Set
        End Property

        Friend ReadOnly Property HasType As Boolean
            Get
                Return m_hasType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A list of series. A series is held once: adding one that is already in the list does
    ''' nothing, so the callers' pattern of adding a growing collection again after each new series
    ''' leaves each series in the chart once. Adding another SeriesCollection adds its series.
    ''' </summary>
    Public Class SeriesCollection
        Implements IEnumerable(Of Series)

        Private ReadOnly m_items As New List(Of Series)
        Friend Owner As Chart

        Public Sub Add(ByVal series As Series)
            If series Is Nothing OrElse m_items.Contains(series) Then Exit Sub
            m_items.Add(series)
            Changed()
        End Sub

        Public Sub Add(ByVal series As SeriesCollection)
            If series Is Nothing Then Exit Sub
            For Each s As Series In series.m_items.ToArray()
                Add(s)
            Next
        End Sub

        Public Sub Clear()
            m_items.Clear()
            Changed()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Series
            Get
                Return m_items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Series) Implements IEnumerable(Of Series).GetEnumerator
            Return m_items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class TimeIntervalAdvanced
        Public Property Start As Date
        Public Property TimeSpan As TimeSpan
        Public Property Unit As TimeInterval
    End Class

    Public Class AxisTick
        Public Property GridLine As New ChartLine
        Public Property Line As New ChartLine
    End Class

    ''' <summary>An axis: its label, and fixed limits (NaN, the start value, means from the data).
    ''' The limits apply where the points have x values; on a category axis (names only) they
    ''' are not used.</summary>
    Public Class ChartAxis
        Public Property Label As New ChartLabel
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property DefaultTick As New AxisTick
        Public Property ZeroTick As New AxisTick
        Public Property TimeInterval As TimeInterval
        Public Property TimeIntervalAdvanced As New TimeIntervalAdvanced
        Public Property MinorTimeIntervalAdvanced As New TimeIntervalAdvanced

        Public Sub New()
            DefaultTick.GridLine.Color = Color.LightGray
        End Sub
    End Class

    Public Class LegendBox
        Public Property Background As New ChartBackground
        Public Property CornerBottomRight As BoxCorner
        Public Property DefaultEntry As New LegendEntry
        Public Property Header As New BoxHeaderOptions
        Public Property HeaderEntry As New LegendEntry
        Public Property InteriorLine As New ChartLine
        Public Property Line As New ChartLine
        Public Property Padding As Integer = 4
        Public Property Position As LegendBoxPosition
        Public Property Visible As Boolean = True
    End Class

    Public Class ChartTitleBox
        Public Property Background As New ChartBackground
        Public Property Header As New BoxHeaderOptions
        Public Property InteriorLine As New ChartLine
        Public Property Label As New ChartLabel
        Public Property Line As New ChartLine
        Public Property Position As TitleBoxPosition
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>The plot area with its axes, legend and title box.</summary>
    Public Class ChartArea
        Public Property Background As New ChartBackground
        Public Property CornerTopLeft As BoxCorner
        Public Property DefaultElement As New Element
        Public Property InteriorLine As New ChartLine
        Public Property Label As New ChartLabel
        Public Property LegendBox As New LegendBox
        Public Property Line As New ChartLine
        Public Property Shadow As New ChartShadow
        Public Property StartDateOfYear As Date
        Public Property TitleBox As New ChartTitleBox
        Public Property XAxis As New ChartAxis
        Public Property YAxis As New ChartAxis
    End Class

    ''' <summary>Writes a chart image (Chart.FileManager).</summary>
    Public Class FileManager
        Private ReadOnly m_chart As Chart

        Friend Sub New(ByVal chart As Chart)
            m_chart = chart
        End Sub

        ''' <summary>Writes the stream (a picture from GetChartStream; Nothing: the chart as it is
        ''' now) to the chart's FileName, taken in TempDirectory when it is not a full path, and
        ''' returns the path written. The data is PNG whatever the extension.</summary>
        Public Function SaveImage(ByVal stream As Stream) As String
            Dim target As String = m_chart.SavePath()
            Dim own As Boolean = stream Is Nothing
            If own Then stream = m_chart.GetChartStream()
            Try
                If stream.CanSeek Then stream.Position = 0
                Using fs As New FileStream(target, FileMode.Create, FileAccess.Write)
                    stream.CopyTo(fs)
                End Using
            Finally
                If own Then stream.Dispose()
            End Try
            Return target
        End Function
    End Class

    ''' <summary>The chart control.</summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {
            Color.FromArgb(0, 90, 200), Color.FromArgb(200, 30, 30), Color.FromArgb(0, 140, 60),
            Color.FromArgb(230, 130, 0), Color.FromArgb(120, 50, 160), Color.FromArgb(0, 140, 140),
            Color.FromArgb(140, 80, 30), Color.FromArgb(90, 90, 90)}

        Private ReadOnly m_series As New SeriesCollection
        Private ReadOnly m_fileManager As FileManager
        Private m_title As String = ""
        Private m_boldFont As Font
        Private m_initialising As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            m_series.Owner = Me
            m_fileManager = New FileManager(Me)
            Background.Color = Color.White
            NoDataLabel.Text = "No Data"
        End Sub

        ' ---- settings (stored; those the picture uses are named in Render) ----

        ''' <summary>The licence string; stored only.</summary>
        Public Property Application As String = ""
        Public Property Background As New ChartBackground
        Public Property Box As New Annotation
        Public ReadOnly Property ChartArea As New ChartArea
        Public Property DataGrid As Object
        Public Property DefaultElement As New Element
        Public Property DefaultSeries As New Series
        Public Property DefaultShadow As New ChartShadow
        Public Property LegacyMode As Boolean
        Public Property NoDataLabel As New ChartLabel
        Public Property StartDateOfYear As Date
        Public Property View3D As New View3D
        Public Property [Type] As ChartType
        Public Property ImageFormat As ImageFormat = ImageFormat.Png
        Public Property TempDirectory As String = ""
        Public Property FileName As String = ""

        Public Property Title As String
            Get
                Return m_title
            End Get
            Set(ByVal value As String)
                m_title = If(value, "")
                Invalidate()
            End Set
        End Property

        ''' <summary>The series drawn; adding or clearing repaints the chart.</summary>
        Public ReadOnly Property SeriesCollection As SeriesCollection
            Get
                Return m_series
            End Get
        End Property

        ''' <summary>The chart area's title box.</summary>
        Public ReadOnly Property TitleBox As ChartTitleBox
            Get
                Return ChartArea.TitleBox
            End Get
        End Property

        ''' <summary>The chart area's x axis.</summary>
        Public ReadOnly Property XAxis As ChartAxis
            Get
                Return ChartArea.XAxis
            End Get
        End Property

        ''' <summary>The chart area's y axis.</summary>
        Public ReadOnly Property YAxis As ChartAxis
            Get
                Return ChartArea.YAxis
            End Get
        End Property

        Public ReadOnly Property FileManager As FileManager
            Get
                Return m_fileManager
            End Get
        End Property

        ''' <summary>Repaints the chart from its series and settings.</summary>
        Public Sub RefreshChart()
            Invalidate()
        End Sub

        ''' <summary>The picture as painted on screen (control size), as PNG data.</summary>
        Public Function GetChartStream() As MemoryStream
            Dim w As Integer = Math.Max(Width, 1)
            Dim h As Integer = Math.Max(Height, 1)
            Dim ms As New MemoryStream
            Using bmp As New Bitmap(w, h)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Render(g, New Rectangle(0, 0, w, h))
                End Using
                bmp.Save(ms, Global.System.Drawing.Imaging.ImageFormat.Png)
            End Using
            ms.Position = 0
            Return ms
        End Function

        Friend Function SavePath() As String
            Dim folder As String = TempDirectory
            If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then folder = Path.GetTempPath()
            Dim target As String = FileName
            If String.IsNullOrEmpty(target) Then target = If(String.IsNullOrEmpty(Name), "chart", Name)
            If Not Path.IsPathRooted(target) Then target = Path.Combine(folder, target)
            If Path.GetExtension(target) = "" Then target &= "." & ImageFormat.ToString().ToLowerInvariant()
            Return target
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_initialising = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_initialising = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_initialising Then Exit Sub
            Render(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso m_boldFont IsNot Nothing Then
                m_boldFont.Dispose()
                m_boldFont = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

        ' ---- drawing ----

        Private Shared Function Pick(ByVal c As Color, ByVal fallback As Color) As Color
            If c.IsEmpty Then Return fallback
            Return c
        End Function

        Private Function BoldFont() As Font
            If m_boldFont Is Nothing Then m_boldFont = New Font(Font, FontStyle.Bold)
            Return m_boldFont
        End Function

        Private Shared Function IsFinite(ByVal v As Double) As Boolean
            Return Not (Double.IsNaN(v) OrElse Double.IsInfinity(v))
        End Function

        Private Shared Function NiceStep(ByVal raw As Double) As Double
            If Not IsFinite(raw) OrElse raw <= 0 Then Return 1
            Dim p As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim f As Double = raw / p
            If f <= 1 Then
                f = 1
            ElseIf f <= 2 Then
                f = 2
            ElseIf f <= 5 Then
                f = 5
            Else
                f = 10
            End If
            Return f * p
        End Function

        ''' <summary>An axis range from the data and the fixed limits (NaN: none), widened to whole
        ''' steps where it is not fixed, with about five steps.</summary>
        Private Shared Sub AxisRange(ByVal dataMin As Double, ByVal dataMax As Double,
                                     ByVal fixedMin As Double, ByVal fixedMax As Double,
                                     ByRef lo As Double, ByRef hi As Double, ByRef stepSize As Double)
            Dim haveMin As Boolean = IsFinite(fixedMin)
            Dim haveMax As Boolean = IsFinite(fixedMax)
            lo = If(haveMin, fixedMin, dataMin)
            hi = If(haveMax, fixedMax, dataMax)
            If hi < lo Then
                Dim t As Double = lo : lo = hi : hi = t
            End If
            If hi = lo Then
                Dim padding As Double = If(lo = 0, 1, Math.Abs(lo) * 0.1)
                lo -= padding
                hi += padding
            End If
            If Not IsFinite(hi - lo) Then
                stepSize = Double.NaN
                Exit Sub
            End If
            stepSize = NiceStep((hi - lo) / 5)
            If Not haveMin Then lo = Math.Floor(lo / stepSize + 0.000000001) * stepSize
            If Not haveMax Then hi = Math.Ceiling(hi / stepSize - 0.000000001) * stepSize
            If hi <= lo Then hi = lo + stepSize
        End Sub

        Private Shared Function Ticks(ByVal lo As Double, ByVal hi As Double, ByVal stepSize As Double) As List(Of Double)
            Dim list As New List(Of Double)
            If Not IsFinite(stepSize) OrElse stepSize <= 0 Then Return list
            Dim first As Double = Math.Ceiling(lo / stepSize - 0.000000001) * stepSize
            Dim k As Integer = 0
            Do While k < 1000
                Dim v As Double = first + k * stepSize
                If v > hi + stepSize * 0.000000001 Then Exit Do
                If Math.Abs(v) < stepSize * 0.000000001 Then v = 0
                list.Add(v)
                k += 1
            Loop
            Return list
        End Function

        Private Shared Function TickText(ByVal v As Double, ByVal stepSize As Double) As String
            Dim decimals As Integer = 0
            If IsFinite(stepSize) AndAlso stepSize > 0 Then
                decimals = CInt(Math.Max(0, Math.Ceiling(-Math.Log10(stepSize) - 0.000000001)))
            End If
            If decimals > 10 OrElse Math.Abs(v) >= 1.0E+15 Then Return v.ToString("G6")
            Return v.ToString("F" & decimals)
        End Function

        ''' <summary>
        ''' Paints the chart into the rectangle: Background.Color behind everything, the title
        ''' (TitleBox.Label font/colour; above the plot, or at the bottom right for BottomRight),
        ''' the plot area (ChartArea.Background.Color, ChartArea.Line.Color border), grid lines at the
        ''' ticks (DefaultTick.GridLine.Color; ZeroTick.GridLine.Color for zero when set), tick marks
        ''' (DefaultTick.Line.Length), tick values, the axis label texts, each series as a line or a
        ''' curve (its Type, else DefaultSeries.Type) through its finite points with a marker at
        ''' each point, and a legend of the named series along the bottom (LegendBox.Visible).
        ''' When no point has an x value, the x axis is a category axis: point i of each series is
        ''' at slot i, labelled with the element names. With no finite point NoDataLabel is shown.
        ''' </summary>
        Friend Sub Render(ByVal g As Graphics, ByVal area As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(Pick(Background.Color, Color.White))
                g.FillRectangle(b, area)
            End Using
            If area.Width < 20 OrElse area.Height < 20 Then Exit Sub

            Dim textFont As Font = If(ChartArea.Label.Font, Font)
            Dim titleFont As Font = If(TitleBox.Label.Font, BoldFont())
            Dim titleColor As Color = Pick(TitleBox.Label.Color, Color.Black)
            Dim fontH As Integer = CInt(Math.Ceiling(textFont.GetHeight(g)))
            Const pad As Integer = 6

            ' -- gather the points --
            Dim seriesList As New List(Of Series)(m_series)
            Dim categoryMode As Boolean = True
            Dim maxCount As Integer = 0
            For Each s As Series In seriesList
                maxCount = Math.Max(maxCount, s.Elements.Count)
                For Each el As Element In s.Elements
                    If el.HasXValue Then categoryMode = False
                Next
            Next
            Dim xMin As Double = Double.PositiveInfinity, xMax As Double = Double.NegativeInfinity
            Dim yMin As Double = Double.PositiveInfinity, yMax As Double = Double.NegativeInfinity
            Dim hasData As Boolean = False
            For Each s As Series In seriesList
                For i As Integer = 0 To s.Elements.Count - 1
                    Dim el As Element = s.Elements(i)
                    Dim x As Double = If(el.HasXValue, el.XValue, i)
                    If IsFinite(x) AndAlso IsFinite(el.YValue) Then
                        hasData = True
                        xMin = Math.Min(xMin, x) : xMax = Math.Max(xMax, x)
                        yMin = Math.Min(yMin, el.YValue) : yMax = Math.Max(yMax, el.YValue)
                    End If
                Next
            Next

            ' -- title at the top --
            Dim top As Integer = area.Top + pad
            Dim title As String = If(TitleBox.Visible, m_title, "")
            Dim titleAtBottom As Boolean = (TitleBox.Position = TitleBoxPosition.BottomRight)
            Dim titleSize As SizeF = If(title = "", SizeF.Empty, g.MeasureString(title, titleFont))
            If title <> "" AndAlso Not titleAtBottom Then
                Using b As New SolidBrush(titleColor)
                    g.DrawString(title, titleFont, b, area.Left + (area.Width - titleSize.Width) / 2, top)
                End Using
                top += CInt(Math.Ceiling(titleSize.Height)) + pad
            End If

            ' -- bottom row: legend (left) and a bottom-right title --
            Dim legendItems As New List(Of Integer)
            If ChartArea.LegendBox.Visible Then
                For i As Integer = 0 To seriesList.Count - 1
                    If Not String.IsNullOrEmpty(seriesList(i).Name) Then legendItems.Add(i)
                Next
            End If
            Dim legendFont As Font = If(ChartArea.LegendBox.DefaultEntry.LabelStyle.Font, textFont)
            Dim rowH As Integer = 0
            If legendItems.Count > 0 Then rowH = CInt(Math.Ceiling(legendFont.GetHeight(g))) + 4
            If title <> "" AndAlso titleAtBottom Then rowH = Math.Max(rowH, CInt(Math.Ceiling(titleSize.Height)))
            Dim rowTop As Integer = area.Bottom - pad - rowH
            Dim bottom As Integer = If(rowH > 0, rowTop - pad, area.Bottom - pad)

            If Not hasData Then
                Dim noData As String = If(NoDataLabel.Text, "")
                Dim sz As SizeF = g.MeasureString(noData, textFont)
                Using b As New SolidBrush(Pick(NoDataLabel.Color, Color.Black))
                    g.DrawString(noData, If(NoDataLabel.Font, textFont), b,
                                 area.Left + (area.Width - sz.Width) / 2, top + (bottom - top - sz.Height) / 2)
                End Using
                DrawBottomTitle(g, area, title, titleAtBottom, titleFont, titleColor, titleSize, rowTop, rowH, pad)
                Exit Sub
            End If

            ' -- axis ranges --
            Dim xLo, xHi, xStep, yLo, yHi, yStep As Double
            If categoryMode Then
                xLo = -0.5 : xHi = maxCount - 0.5 : xStep = 1
            Else
                AxisRange(xMin, xMax, XAxis.Minimum, XAxis.Maximum, xLo, xHi, xStep)
            End If
            AxisRange(yMin, yMax, YAxis.Minimum, YAxis.Maximum, yLo, yHi, yStep)
            If Not IsFinite(xHi - xLo) OrElse Not IsFinite(yHi - yLo) OrElse xHi <= xLo OrElse yHi <= yLo Then Exit Sub
            Dim yTicks As List(Of Double) = Ticks(yLo, yHi, yStep)
            Dim xTicks As List(Of Double)
            If categoryMode Then
                xTicks = New List(Of Double)
                For i As Integer = 0 To maxCount - 1
                    xTicks.Add(i)
                Next
            Else
                xTicks = Ticks(xLo, xHi, xStep)
            End If

            ' -- layout --
            Dim xTickLen As Integer = Math.Max(0, XAxis.DefaultTick.Line.Length)
            Dim yTickLen As Integer = Math.Max(0, YAxis.DefaultTick.Line.Length)
            Dim xLabelText As String = If(XAxis.Label.Text, "")
            Dim yLabelText As String = If(YAxis.Label.Text, "")
            Dim xLabelFont As Font = If(XAxis.Label.Font, textFont)
            Dim yLabelFont As Font = If(YAxis.Label.Font, textFont)
            If xLabelText <> "" Then bottom -= CInt(Math.Ceiling(xLabelFont.GetHeight(g))) + 2
            bottom -= fontH + xTickLen + 2
            Dim maxTickW As Single = 0
            For Each v As Double In yTicks
                maxTickW = Math.Max(maxTickW, g.MeasureString(TickText(v, yStep), textFont).Width)
            Next
            Dim left As Integer = area.Left + pad
            If yLabelText <> "" Then left += CInt(Math.Ceiling(yLabelFont.GetHeight(g))) + 4
            left += CInt(Math.Ceiling(maxTickW)) + yTickLen + 2
            Dim right As Integer = area.Right - pad - 10
            top += fontH \ 2 ' room for half of the top tick value
            Dim plot As New Rectangle(left, top, right - left, bottom - top)
            If plot.Width < 10 OrElse plot.Height < 10 Then Exit Sub

            Dim mapX As Func(Of Double, Single) = Function(v) CSng(plot.Left + (v - xLo) / (xHi - xLo) * plot.Width)
            Dim mapY As Func(Of Double, Single) = Function(v) CSng(plot.Bottom - (v - yLo) / (yHi - yLo) * plot.Height)

            ' -- plot area, grid, ticks --
            Using b As New SolidBrush(Pick(ChartArea.Background.Color, Color.White))
                g.FillRectangle(b, plot)
            End Using
            Dim textBrush As New SolidBrush(Color.Black)
            Try
                ' category labels are thinned so they do not overlap
                Dim every As Integer = 1
                If categoryMode AndAlso maxCount > 0 Then
                    Dim widest As Single = 0
                    For i As Integer = 0 To maxCount - 1
                        widest = Math.Max(widest, g.MeasureString(CategoryName(seriesList, i), textFont).Width)
                    Next
                    Dim slot As Double = plot.Width / maxCount
                    If slot > 0 Then every = Math.Max(1, CInt(Math.Ceiling((widest + 4) / slot)))
                End If
                Using gridPen As New Pen(Pick(XAxis.DefaultTick.GridLine.Color, Color.LightGray)),
                      tickPen As New Pen(Pick(XAxis.DefaultTick.Line.Color, Color.Gray))
                    For k As Integer = 0 To xTicks.Count - 1
                        If categoryMode AndAlso k Mod every <> 0 Then Continue For
                        Dim v As Double = xTicks(k)
                        Dim px As Single = mapX(v)
                        If px < plot.Left - 0.5 OrElse px > plot.Right + 0.5 Then Continue For
                        g.DrawLine(gridPen, px, plot.Top, px, plot.Bottom)
                        g.DrawLine(tickPen, px, plot.Bottom, px, plot.Bottom + xTickLen)
                        Dim s As String = If(categoryMode, CategoryName(seriesList, CInt(v)), TickText(v, xStep))
                        Dim sz As SizeF = g.MeasureString(s, textFont)
                        g.DrawString(s, textFont, textBrush, px - sz.Width / 2, plot.Bottom + xTickLen + 1)
                    Next
                End Using
                Using gridPen As New Pen(Pick(YAxis.DefaultTick.GridLine.Color, Color.LightGray)),
                      tickPen As New Pen(Pick(YAxis.DefaultTick.Line.Color, Color.Gray))
                    For Each v As Double In yTicks
                        Dim py As Single = mapY(v)
                        If py < plot.Top - 0.5 OrElse py > plot.Bottom + 0.5 Then Continue For
                        g.DrawLine(gridPen, plot.Left, py, plot.Right, py)
                        g.DrawLine(tickPen, plot.Left - yTickLen, py, plot.Left, py)
                        Dim s As String = TickText(v, yStep)
                        Dim sz As SizeF = g.MeasureString(s, textFont)
                        g.DrawString(s, textFont, textBrush, plot.Left - yTickLen - 1 - sz.Width, py - sz.Height / 2)
                    Next
                End Using
                ' zero lines, where a colour is set for them
                If Not categoryMode AndAlso Not XAxis.ZeroTick.GridLine.Color.IsEmpty AndAlso xLo < 0 AndAlso xHi > 0 Then
                    Using p As New Pen(XAxis.ZeroTick.GridLine.Color)
                        g.DrawLine(p, mapX(0), plot.Top, mapX(0), plot.Bottom)
                    End Using
                End If
                If Not YAxis.ZeroTick.GridLine.Color.IsEmpty AndAlso yLo < 0 AndAlso yHi > 0 Then
                    Using p As New Pen(YAxis.ZeroTick.GridLine.Color)
                        g.DrawLine(p, plot.Left, mapY(0), plot.Right, mapY(0))
                    End Using
                End If
                Using p As New Pen(Pick(ChartArea.Line.Color, Color.Gray))
                    g.DrawRectangle(p, plot)
                End Using

                ' -- axis labels --
                If xLabelText <> "" Then
                    Dim sz As SizeF = g.MeasureString(xLabelText, xLabelFont)
                    Using b As New SolidBrush(Pick(XAxis.Label.Color, Color.Black))
                        g.DrawString(xLabelText, xLabelFont, b, plot.Left + (plot.Width - sz.Width) / 2,
                                     plot.Bottom + xTickLen + fontH + 3)
                    End Using
                End If
                If yLabelText <> "" Then
                    Dim sz As SizeF = g.MeasureString(yLabelText, yLabelFont)
                    Dim state As GraphicsState = g.Save()
                    g.TranslateTransform(area.Left + pad, plot.Top + (plot.Height + sz.Width) / 2)
                    g.RotateTransform(-90)
                    Using b As New SolidBrush(Pick(YAxis.Label.Color, Color.Black))
                        g.DrawString(yLabelText, yLabelFont, b, 0, 0)
                    End Using
                    g.Restore(state)
                End If

                ' -- series --
                Dim clipState As GraphicsState = g.Save()
                g.SetClip(New Rectangle(plot.Left - 4, plot.Top - 4, plot.Width + 8, plot.Height + 8))
                For si As Integer = 0 To seriesList.Count - 1
                    Dim s As Series = seriesList(si)
                    Dim kind As SeriesType = If(s.HasType, s.Type, DefaultSeries.Type)
                    Dim c As Color = Palette(si Mod Palette.Length)
                    Dim run As New List(Of PointF)
                    Using linePen As New Pen(c, 2), markBrush As New SolidBrush(c)
                        For i As Integer = 0 To s.Elements.Count
                            Dim ok As Boolean = False
                            Dim pt As PointF
                            If i < s.Elements.Count Then
                                Dim el As Element = s.Elements(i)
                                Dim x As Double = If(el.HasXValue, el.XValue, i)
                                If IsFinite(x) AndAlso IsFinite(el.YValue) Then
                                    pt = New PointF(mapX(x), mapY(el.YValue))
                                    ok = True
                                End If
                            End If
                            If ok Then
                                run.Add(pt)
                                g.FillEllipse(markBrush, pt.X - 3, pt.Y - 3, 6, 6)
                            ElseIf run.Count > 0 Then
                                ' a gap (or the end): draw the run of points so far
                                If run.Count >= 2 Then
                                    If kind = SeriesType.Spline Then
                                        g.DrawCurve(linePen, run.ToArray())
                                    Else
                                        g.DrawLines(linePen, run.ToArray())
                                    End If
                                End If
                                run.Clear()
                            End If
                        Next
                    End Using
                Next
                g.Restore(clipState)

                ' -- legend --
                If legendItems.Count > 0 Then
                    Dim x As Single = plot.Left
                    Dim widths As New List(Of Single)
                    Dim total As Single = 0
                    For Each i As Integer In legendItems
                        Dim w As Single = 22 + g.MeasureString(seriesList(i).Name, legendFont).Width + 8
                        widths.Add(w)
                        total += w
                    Next
                    Dim box As New RectangleF(x - 2, rowTop, total + 2, rowH)
                    Using b As New SolidBrush(Pick(ChartArea.LegendBox.Background.Color, Color.White)),
                          p As New Pen(Pick(ChartArea.LegendBox.Line.Color, Color.Gray))
                        g.FillRectangle(b, box)
                        g.DrawRectangle(p, box.X, box.Y, box.Width, box.Height)
                    End Using
                    Dim mid As Single = rowTop + rowH / 2.0F
                    For k As Integer = 0 To legendItems.Count - 1
                        Dim c As Color = Palette(legendItems(k) Mod Palette.Length)
                        Using p As New Pen(c, 2), b As New SolidBrush(c)
                            g.DrawLine(p, x + 2, mid, x + 18, mid)
                            g.FillEllipse(b, x + 7, mid - 3, 6, 6)
                        End Using
                        Dim sz As SizeF = g.MeasureString(seriesList(legendItems(k)).Name, legendFont)
                        g.DrawString(seriesList(legendItems(k)).Name, legendFont, textBrush, x + 22, mid - sz.Height / 2)
                        x += widths(k)
                    Next
                End If
            Finally
                textBrush.Dispose()
            End Try

            DrawBottomTitle(g, area, title, titleAtBottom, titleFont, titleColor, titleSize, rowTop, rowH, pad)
        End Sub

        Private Shared Sub DrawBottomTitle(ByVal g As Graphics, ByVal area As Rectangle, ByVal title As String,
                                           ByVal atBottom As Boolean, ByVal f As Font, ByVal c As Color,
                                           ByVal size As SizeF, ByVal rowTop As Integer, ByVal rowH As Integer,
                                           ByVal pad As Integer)
            If title = "" OrElse Not atBottom Then Exit Sub
            Using b As New SolidBrush(c)
                g.DrawString(title, f, b, area.Right - pad - size.Width, rowTop + (rowH - size.Height) / 2)
            End Using
        End Sub

        ''' <summary>The name of point i in the first series that has one there.</summary>
        Private Shared Function CategoryName(ByVal seriesList As List(Of Series), ByVal i As Integer) As String
            For Each s As Series In seriesList
                If i >= 0 AndAlso i < s.Elements.Count AndAlso Not String.IsNullOrEmpty(s.Elements(i).Name) Then
                    Return s.Elements(i).Name
                End If
            Next
            Return ""
        End Function
    End Class

End Namespace
