' Adds to MDraw a filled square centred on the given point, built as a closed outline of five
' corner points in an array of x, y values.
Partial Friend Class FrmFish
    Inherits System.Windows.Forms.Form

    Public WithEvents Text14 As System.Windows.Forms.TextBox
    Public WithEvents Text13 As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label

    Public Sub Add_Object_Square(ByRef X As Object, ByRef Y As Object, ByRef FillColor As Object)
        Dim ncoords As Object
        Dim xyList(10) As Object
        ' Half the side length: with X = 100, the square spans 25 to 175.
        Dim Binsize As Object = 75
        ncoords = 10
        xyList(0) = X - Binsize
        xyList(1) = Y - Binsize
        xyList(2) = X + Binsize
        xyList(3) = Y - Binsize
        xyList(4) = X + Binsize
        xyList(5) = Y + Binsize
        xyList(6) = X - Binsize
        xyList(7) = Y + Binsize
        ' Repeats the first corner so that the outline closes.
        xyList(8) = X - Binsize
        xyList(9) = Y - Binsize

        MDraw.AddObject(9, 0, 0, 0, 0)
        ' ncoords counts single values, so 10 / 2 passes five points.
        MDraw.SetParams(0, CInt(ncoords / 2), xyList, 0)
        ' FillColor must hold an OLE colour integer.
        MDraw.FillColor = System.Drawing.ColorTranslator.FromOle(CInt(FillColor))
        MDraw.LineWidth = 0.25
    End Sub

End Class
