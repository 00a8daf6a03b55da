' Stand-in for the commercial chart control dotnetCHARTING.WinForms (not to be had here), written
' from the program's callers only (frmstep.designer.vb, frmstep.vb, FrmFish, Module1.Charts.vb). It has
' just the types and members those files use. Chart is a Windows Forms control that keeps its
' SeriesCollection and paints, with plain GDI+, the title, the axes with their ticks and labels,
' each series as lines through its points, and the series' names. GetChartStream renders the
' same picture to a bitmap and FileManager.SaveImage writes it to the file that FileName names.
' The data written is always PNG, whatever the extension or the ImageFormat asked for (Module1.Charts
' asks for PDF and names a .pdf file: it gets PNG content). The licence string (Application) and
' the box, legend box, shadow, time and 3D settings that the designer sets are only stored.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO

Namespace dotnetCHARTING.WinForms

    Public Enum ChartType
        Combo = 0
        Scatter = 1
    End Enum

    ''' <summary>Stored only: every series is drawn as straight lines.</summary>
    Public Enum SeriesType
        Line = 0
        Spline = 1
    End Enum

    ''' <summary>Stored only: the title is drawn above the plot.</summary>
    Public Enum TitleBoxPosition
        BottomRight = 1
    End Enum

    ''' <summary>Stored only; the stand-in always writes PNG data.</summary>
    Public Enum ImageFormat
        PDF = 1
    End Enum

    ' The designer sets these by number only (CType(n, ...)); they are stored and not used.
    Public Enum BoxCorner
        Square = 0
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

    Public Class ChartBackground
        Public Property Color As Color
        Public Property ShadingEffectMode As ShadingEffectMode
    End Class

    Public Class ChartLine
        Public Property Color As Color
        Public Property Length As Integer
    End Class

    Public Class ChartLabel
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property Color As Color
        Public Property Alignment As StringAlignment
    End Class

    Public Class ChartShadow
        Public Property Color As Color
        Public Property Depth As Integer
        Public Property ExpandBy As Single
    End Class

    Public Class BoxHeaderOptions
        Public Property Background As New ChartBackground
        Public Property Label As New ChartLabel
        Public Property Line As New ChartLine
        Public Property Shadow As New ChartShadow
    End Class

    Public Class Annotation
        Public Property Background As New ChartBackground
        Public Property DynamicSize As Boolean
        Public Property Header As New BoxHeaderOptions
        Public Property InteriorLine As New ChartLine
        Public Property Line As New ChartLine
        Public Property Padding As Integer
        Public Property Visible As Boolean
    End Class

    Public Class View3D
    End Class

    Public Class LegendEntry
        Public Property DividerLine As New ChartLine
        Public Property LabelStyle As New ChartLabel
        Public Property Name As String = ""
        Public Property Value As String
        Public Property SortOrder As Integer
        Public Property Visible As Boolean
    End Class

    Public Class SubValue
        Public Property Line As New ChartLine
        Public Property Visible As Boolean
    End Class

    ''' <summary>One point of a series: on a Scatter chart at XValue, else at its index in the
    ''' series with its Name as the x axis label.</summary>
    Public Class Element
        Public Property Name As String = ""
        Public Property XValue As Double
        Public Property YValue As Double
        Public Property DefaultSubValue As New SubValue
        Public Property LegendEntry As New LegendEntry
    End Class

    Public Class ElementCollection
        Private ReadOnly m_items As New List(Of Element)

        Public Sub Add(ByVal element As Element)
            If element IsNot Nothing Then m_items.Add(element)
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
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public ReadOnly Property Elements As New ElementCollection
        Public Property [Type] As SeriesType
    End Class

    ''' <summary>
    ''' A list of series. A series is held once: adding one that is already in the list does
    ''' nothing, so the callers' pattern of adding a growing collection again after each new series
    ''' leaves each series in the chart once. Adding another SeriesCollection adds its series.
    ''' </summary>
    Public Class SeriesCollection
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

    ''' <summary>An axis: its label text is drawn; the range comes from the data (Minimum and
    ''' Maximum are stored only).</summary>
    Public Class ChartAxis
        Public Property Label As New ChartLabel
        Public Property Minimum As Double
        Public Property Maximum As Double
        Public Property DefaultTick As New AxisTick
        Public Property ZeroTick As New AxisTick
        Public Property TimeInterval As TimeInterval
        Public Property TimeIntervalAdvanced As New TimeIntervalAdvanced
        Public Property MinorTimeIntervalAdvanced As New TimeIntervalAdvanced
    End Class

    Public Class LegendBox
        Public Property Background As New ChartBackground
        Public Property CornerBottomRight As BoxCorner
        Public Property DefaultEntry As New LegendEntry
        Public Property Header As New BoxHeaderOptions
        Public Property HeaderEntry As New LegendEntry
        Public Property InteriorLine As New ChartLine
        Public Property Line As New ChartLine
        Public Property Padding As Integer
        Public Property Position As LegendBoxPosition
        Public Property Visible As Boolean
    End Class

    Public Class ChartTitleBox
        Public Property Background As New ChartBackground
        Public Property Header As New BoxHeaderOptions
        Public Property InteriorLine As New ChartLine
        Public Property Label As New ChartLabel
        Public Property Line As New ChartLine
        Public Property Position As TitleBoxPosition
        Public Property Visible As Boolean
    End Class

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

        ''' <summary>Writes the stream (a picture from GetChartStream) to the chart's FileName,
        ''' taken in TempDirectory when it is not a full path, and returns the path written.</summary>
        Public Function SaveImage(ByVal stream As Stream) As String
            Dim target As String = Path.Combine(m_chart.TempDirectory, m_chart.FileName)
            Using fs As New FileStream(target, FileMode.Create, FileAccess.Write)
                stream.CopyTo(fs)
            End Using
            Return target
        End Function
    End Class

    ''' <summary>The chart control.</summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {
            Color.FromArgb(0, 90, 200), Color.FromArgb(200, 30, 30), Color.FromArgb(0, 140, 60), Color.FromArgb(230, 130, 0)}

        Private ReadOnly m_series As New SeriesCollection
        Private ReadOnly m_fileManager As FileManager
        Private m_title As String = ""

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            m_series.Owner = Me
            m_fileManager = New FileManager(Me)
        End Sub

        ' ---- settings: Type, Title and the axis label texts are drawn; the rest is stored ----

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
        Public Property ImageFormat As ImageFormat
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

        Public ReadOnly Property TitleBox As ChartTitleBox
            Get
                Return ChartArea.TitleBox
            End Get
        End Property

        Public ReadOnly Property XAxis As ChartAxis
            Get
                Return ChartArea.XAxis
            End Get
        End Property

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

        Public Sub RefreshChart()
            Invalidate()
        End Sub

        ''' <summary>The picture as painted on screen (control size), as PNG data.</summary>
        Public Function GetChartStream() As MemoryStream
            Dim ms As New MemoryStream
            Using bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(bmp)
                    Render(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
                End Using
                bmp.Save(ms, Global.System.Drawing.Imaging.ImageFormat.Png)
            End Using
            ms.Position = 0
            Return ms
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics, ClientRectangle)
        End Sub

        ' ---- drawing ----

        Private Shared Function IsFinite(ByVal v As Double) As Boolean
            Return Not (Double.IsNaN(v) OrElse Double.IsInfinity(v))
        End Function

        ''' <summary>The range lo..hi widened to whole steps of 1, 2 or 5 times a power of ten,
        ''' about five of them.</summary>
        Private Shared Sub AxisRange(ByVal lo As Double, ByVal hi As Double, ByRef first As Double, ByRef last As Double, ByRef stepSize As Double)
            If hi = lo Then
                lo -= If(lo = 0, 1, Math.Abs(lo) * 0.1)
                hi += If(hi = 0, 1, Math.Abs(hi) * 0.1)
            End If
            Dim p As Double = Math.Pow(10, Math.Floor(Math.Log10((hi - lo) / 5)))
            Dim f As Double = (hi - lo) / 5 / p
            stepSize = p * If(f <= 1, 1, If(f <= 2, 2, If(f <= 5, 5, 10)))
            first = Math.Floor(lo / stepSize + 0.000000001) * stepSize
            last = Math.Ceiling(hi / stepSize - 0.000000001) * stepSize
        End Sub

        ''' <summary>
        ''' Paints the title above the plot, the x and y axes with a tick and its value at each step
        ''' (on a chart that is not Scatter the x ticks are the points' indexes, labelled with the
        ''' element names), the axis label texts, each series as lines through its points with a
        ''' dot at each, and the series' names in their colours in the top right corner (the legend).
        ''' </summary>
        Friend Sub Render(ByVal g As Graphics, ByVal area As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillRectangle(Brushes.White, area)
            Dim fontH As Integer = CInt(Math.Ceiling(Font.GetHeight(g)))
            g.DrawString(m_title, Font, Brushes.Black, area.Left + 4, area.Top + 2)
            Dim scatter As Boolean = ([Type] = ChartType.Scatter)
            Dim xMin As Double = Double.PositiveInfinity, xMax As Double = Double.NegativeInfinity
            Dim yMin As Double = Double.PositiveInfinity, yMax As Double = Double.NegativeInfinity
            Dim count As Integer = 0
            For si As Integer = 0 To m_series.Count - 1
                Dim s As Series = m_series(si)
                count = Math.Max(count, s.Elements.Count)
                For i As Integer = 0 To s.Elements.Count - 1
                    Dim x As Double = If(scatter, s.Elements(i).XValue, i), y As Double = s.Elements(i).YValue
                    If Not IsFinite(x) OrElse Not IsFinite(y) Then Continue For
                    xMin = Math.Min(xMin, x) : xMax = Math.Max(xMax, x)
                    yMin = Math.Min(yMin, y) : yMax = Math.Max(yMax, y)
                Next
            Next
            If xMin > xMax Then Exit Sub

            Dim xLo As Double = -0.5, xHi As Double = count - 0.5, xStep As Double = 1, yLo, yHi, yStep As Double
            If scatter Then AxisRange(xMin, xMax, xLo, xHi, xStep)
            AxisRange(yMin, yMax, yLo, yHi, yStep)
            Dim plot As New Rectangle(area.Left + 8 * fontH, area.Top + 3 * fontH, area.Width - 9 * fontH, area.Height - 6 * fontH)
            If plot.Width < 10 OrElse plot.Height < 10 Then Exit Sub
            Dim mapX As Func(Of Double, Single) = Function(v) CSng(plot.Left + (v - xLo) / (xHi - xLo) * plot.Width)
            Dim mapY As Func(Of Double, Single) = Function(v) CSng(plot.Bottom - (v - yLo) / (yHi - yLo) * plot.Height)

            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            For v As Double = If(scatter, xLo, 0) To xHi + xStep * 0.000000001 Step xStep
                Dim text As String = v.ToString("G6")
                If Not scatter Then
                    For si As Integer = 0 To m_series.Count - 1
                        If v < m_series(si).Elements.Count Then text = m_series(si).Elements(CInt(v)).Name : Exit For
                    Next
                End If
                g.DrawLine(Pens.Black, mapX(v), plot.Bottom, mapX(v), plot.Bottom + 4)
                g.DrawString(text, Font, Brushes.Black, mapX(v) - g.MeasureString(text, Font).Width / 2, plot.Bottom + 5)
            Next
            For v As Double = yLo To yHi + yStep * 0.000000001 Step yStep
                Dim text As String = v.ToString("G6")
                g.DrawLine(Pens.Black, plot.Left - 4, mapY(v), plot.Left, mapY(v))
                g.DrawString(text, Font, Brushes.Black, plot.Left - 5 - g.MeasureString(text, Font).Width, mapY(v) - fontH / 2.0F)
            Next
            g.DrawString(XAxis.Label.Text, Font, Brushes.Black, plot.Left + (plot.Width - g.MeasureString(XAxis.Label.Text, Font).Width) / 2.0F, plot.Bottom + fontH + 8)
            g.DrawString(YAxis.Label.Text, Font, Brushes.Black, area.Left + 4, plot.Top - fontH - 4)

            Dim legendY As Single = area.Top + 2
            For si As Integer = 0 To m_series.Count - 1
                Dim points As New List(Of PointF)
                For i As Integer = 0 To m_series(si).Elements.Count - 1
                    Dim el As Element = m_series(si).Elements(i)
                    Dim x As Double = If(scatter, el.XValue, i)
                    If IsFinite(x) AndAlso IsFinite(el.YValue) Then points.Add(New PointF(mapX(x), mapY(el.YValue)))
                Next
                Using pen As New Pen(Palette(si Mod Palette.Length), 2), brush As New SolidBrush(pen.Color)
                    If points.Count >= 2 Then g.DrawLines(pen, points.ToArray())
                    For Each pt As PointF In points
                        g.FillEllipse(brush, pt.X - 3, pt.Y - 3, 6, 6)
                    Next
                    If m_series(si).Name <> "" Then
                        g.DrawString(m_series(si).Name, Font, brush, area.Right - 4 - g.MeasureString(m_series(si).Name, Font).Width, legendY)
                        legendY += fontH
                    End If
                End Using
            Next
        End Sub
    End Class

End Namespace
