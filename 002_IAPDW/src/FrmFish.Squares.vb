' Adds to MDraw a square 150 units wide centred on X, Y, filled with the given colour.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class FrmFish
    Inherits System.Windows.Forms.Form

    Public WithEvents Text14 As System.Windows.Forms.TextBox
    Public WithEvents Text13 As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label

    Public Sub Add_Object_Square(ByRef X As Object, ByRef Y As Object, ByRef FillColor As Object)
        ' Only indices 0 to 9 of the 11 slots are filled, as X and Y pairs.
        Dim Array_Renamed(10), Size, i As Object
        Size = 75
        i = 10
        Array_Renamed(0) = X - Size
        Array_Renamed(1) = Y - Size
        Array_Renamed(2) = X + Size
        Array_Renamed(3) = Y - Size
        Array_Renamed(4) = X + Size
        Array_Renamed(5) = Y + Size
        Array_Renamed(6) = X - Size
        Array_Renamed(7) = Y + Size
        ' Repeating the first corner closes the outline: ten values, five points.
        Array_Renamed(8) = X - Size
        Array_Renamed(9) = Y - Size
        Me.MDraw.AddObject(9, 0, 0, 0, 0)
        ' i / 2 gives that point count, 10 / 2 = 5.
        Me.MDraw.SetParams(0, i / 2, Array_Renamed, 0)
        ' FillColor must hold an OLE colour value.
        Me.MDraw.FillColor = System.Drawing.ColorTranslator.FromOle(FillColor)
        Me.MDraw.LineWidth = 0.25
    End Sub

End Class
