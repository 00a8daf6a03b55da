' Stand-in for the MetaDraw ActiveX vector drawing control (AxMetaDrawLib / MetaDrawLib, not to
' be had here), written from the program's callers. It keeps the objects that the program adds,
' in the drawing's own coordinates (PicWidth x PicHeight, y downwards), and paints them scaled
' into the control. Colour, fill, style and text set after AddObject belong to the object just
' added; a new object starts with a black solid line and no fill, and keeps the last line width
' and font size. SavePicture writes the painted picture (PNG data) to the file named.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace MetaDrawLib
    Public Enum C_ObjectType
        dtPolyLine = 3
        Ellipse = 4
        ot_SOLID = 9
        Text = 10
    End Enum

    Public Enum C_LineStyle
        Dash = 1
        Dot = 2
    End Enum

    Public Enum C_ClipBoardMask
        Picture = 16
    End Enum
End Namespace

Namespace AxMetaDrawLib
    Public Class AxMetaDraw
        Inherits Control
        Implements ISupportInitialize

        Private Class DrawObject
            Public Kind As Integer
            Public X1, Y1, X2, Y2 As Double
            Public Points As Double()
            Public LineColor As Color = Color.Black
            Public FillColor As Color = Color.Empty
            Public LineWidth As Double
            Public LineStyle As Integer
            Public FontSize As Double
            Public Text As String = ""
        End Class

        Private ReadOnly objects As New List(Of DrawObject)
        Private pending As Double()
        Private currentWidth As Double = 0.25
        Private currentFontSize As Double = 4

        Public Event Scroll As EventHandler

        Public Property PicWidth As Double = 10000
        Public Property PicHeight As Double = 10000
        Public Property PicXSize As Double
        Public Property PicYSize As Double
        Public Property MousePointer As Integer
        ''' <summary>
        ''' OcxState is only stored here and has no effect on the drawing. An AxHost wrapper, by
        ''' contrast, loads the ActiveX control's saved properties from this state.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Private ReadOnly Property Last As DrawObject
            Get
                If objects.Count = 0 Then Return Nothing
                Return objects(objects.Count - 1)
            End Get
        End Property

        Public Sub AddObject(ByVal Kind As Integer, ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double)
            Dim o As New DrawObject With {.Kind = Kind, .X1 = X1, .Y1 = Y1, .X2 = X2, .Y2 = Y2, .LineWidth = currentWidth, .FontSize = currentFontSize}
            ' Points set by SetParams just before a line make that line.
            If Kind = 1 AndAlso pending IsNot Nothing Then o.Points = pending
            pending = Nothing
            objects.Add(o)
            Invalidate()
        End Sub

        ' Count points (x, y pairs) from Data: the corners of the polygon just added, or the ends
        ' of the line added next.
        Public Sub SetParams(ByVal FillType As Integer, ByVal Count As Integer, ByVal Data As Object, ByVal FixedData As Integer)
            Dim pts(2 * Count - 1) As Double
            For i As Integer = 0 To pts.Length - 1
                pts(i) = CDbl(Data(i))
            Next
            Dim o As DrawObject = Last
            If o IsNot Nothing AndAlso o.Kind <> 1 AndAlso o.Kind <> 4 AndAlso o.Kind <> 10 AndAlso o.Points Is Nothing Then
                o.Points = pts
            Else
                pending = pts
            End If
            Invalidate()
        End Sub

        Public Property LineColor As Color
            Get
                Return If(Last Is Nothing, Color.Black, Last.LineColor)
            End Get
            Set(ByVal value As Color)
                If Last IsNot Nothing Then Last.LineColor = value : Invalidate()
            End Set
        End Property

        Public Property FillColor As Color
            Get
                Return If(Last Is Nothing, Color.Empty, Last.FillColor)
            End Get
            Set(ByVal value As Color)
                If Last IsNot Nothing Then Last.FillColor = value : Invalidate()
            End Set
        End Property

        Public Property LineStyle As Integer
            Get
                Return If(Last Is Nothing, 0, Last.LineStyle)
            End Get
            Set(ByVal value As Integer)
                If Last IsNot Nothing Then Last.LineStyle = value : Invalidate()
            End Set
        End Property

        Public Property LineWidth As Double
            Get
                Return currentWidth
            End Get
            Set(ByVal value As Double)
                currentWidth = value
                If Last IsNot Nothing Then Last.LineWidth = value : Invalidate()
            End Set
        End Property

        Public Property FontSize As Double
            Get
                Return currentFontSize
            End Get
            Set(ByVal value As Double)
                currentFontSize = value
                If Last IsNot Nothing Then Last.FontSize = value : Invalidate()
            End Set
        End Property

        Public Property CtlText As String
            Get
                Return If(Last Is Nothing, "", Last.Text)
            End Get
            Set(ByVal value As String)
                If Last IsNot Nothing Then Last.Text = value : Invalidate()
            End Set
        End Property

        Public Sub Clear()
            objects.Clear()
            pending = Nothing
            Invalidate()
        End Sub

        ' Number of objects in the drawing (used to check what was drawn).
        Public ReadOnly Property ObjectCount As Integer
            Get
                Return objects.Count
            End Get
        End Property

        Private Sub Render(ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer)
            g.Clear(BackColor)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim s As Double = Math.Min(w / Math.Max(PicWidth, 1), h / Math.Max(PicHeight, 1))
            Dim P = Function(x As Double, y As Double) New PointF(CSng(x * s), CSng(y * s))
            For Each o As DrawObject In objects
                Using pen As New Pen(o.LineColor, CSng(Math.Max(1, o.LineWidth * 4)))
                    If o.LineStyle = 1 Then pen.DashStyle = DashStyle.Dash
                    If o.LineStyle = 2 Then pen.DashStyle = DashStyle.Dot
                    Dim r As New RectangleF(P(Math.Min(o.X1, o.X2), Math.Min(o.Y1, o.Y2)), New SizeF(CSng(Math.Abs(o.X2 - o.X1) * s), CSng(Math.Abs(o.Y2 - o.Y1) * s)))
                    Dim pts As PointF() = Nothing
                    If o.Points IsNot Nothing Then
                        pts = New PointF(o.Points.Length \ 2 - 1) {}
                        For i As Integer = 0 To pts.Length - 1
                            pts(i) = P(o.Points(2 * i), o.Points(2 * i + 1))
                        Next
                    End If
                    Select Case o.Kind
                        Case 1
                            If pts Is Nothing Then g.DrawLine(pen, P(o.X1, o.Y1), P(o.X2, o.Y2)) Else g.DrawLines(pen, pts)
                        Case 4
                            If Not o.FillColor.IsEmpty Then g.FillEllipse(New SolidBrush(o.FillColor), r)
                            g.DrawEllipse(pen, r)
                        Case 10
                            Using f As New Font(FontFamily.GenericSansSerif, CSng(Math.Max(6, o.FontSize * 2)))
                                g.DrawString(o.Text, f, New SolidBrush(o.LineColor), r.Location)
                            End Using
                        Case Else
                            If pts IsNot Nothing AndAlso pts.Length > 1 Then
                                If o.Kind = 9 Then g.FillPolygon(New SolidBrush(If(o.FillColor.IsEmpty, o.LineColor, o.FillColor)), pts)
                                If o.Kind <> 9 AndAlso Not o.FillColor.IsEmpty Then g.FillPolygon(New SolidBrush(o.FillColor), pts)
                                g.DrawLines(pen, pts)
                            End If
                    End Select
                End Using
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Render(e.Graphics, ClientSize.Width, ClientSize.Height)
        End Sub

        Private Function Picture() As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                Render(g, bmp.Width, bmp.Height)
            End Using
            Return bmp
        End Function

        Public Function SavePicture(ByVal FileName As Object, ByVal Format As Integer) As Integer
            Using bmp As Bitmap = Picture()
                bmp.Save(CStr(FileName), ImageFormat.Png)
            End Using
            Return 1
        End Function

        ' Puts the picture on the clipboard; returns 1 when done, 0 when the clipboard refused it.
        Public Function CopyToClipboard(ByVal Mask As Object, ByVal Dummy As Object) As Short
            Try
                Clipboard.SetImage(Picture())
                Return 1
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub. In an AxHost wrapper, EndInit is where
        ''' the ActiveX control can be created with its initial state.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
