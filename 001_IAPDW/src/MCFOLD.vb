Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Module MCFOLD

    ' This contains a number of fold test routines
    Dim ginc(25, 200) As Object ' array for formation means
    Dim gdec(25, 200) As Object ' array for formation means
    Dim n(200) As Object ' array for numbers of sites in formation
    Public fs As Object
    Dim r(200) As Object ' array for vector resultant of each formation
    Dim meandec(200) As Object ' array for each formation mean direction
    Dim MeanInc(200) As Object ' array for each formnlist ion mean inclination
    Dim a95(200) As Object ' array for each formation a95 value
    Dim dipd(25, 200) As Object  ' cont dist
    Dim dip(25, 200) As Object  ' discrete
    Public kappaval(200) As Object
    Public fval(200) As Object

    ' calculates fisher stats

    Public Sub fish(ByRef n As Object, ByRef mdec As Object, ByRef minc As Object, ByRef alfa As Object, ByRef kappa As Object, ByRef r As Object, ByRef X As Object, ByRef Y As Object, ByRef Z As Object)
        Dim C As Object
        C = Sqrt(X * X + Y * Y)

        ' When all vectors coincide, n equals r and the divisor is zero, so kappa takes 99999
        ' instead.
        If n - r = 0 Then kappa = 99999! Else kappa = (n - 1) / (n - r)
        Dim a As Object
        Dim alim As Object
        a = 0.05
        If r = n Then alfa = 0 : GoTo skipalfa
        ' This is the cosine of the 95% cone at a = 0.05; e.g. n=2, r=1.9 gives 1-(0.1/1.9)*19 =
        ' 0, so alfa is 90.
        alim = 1 - (((n - r) / r) * (((1 / a) ^ (1 / (n - 1))) - 1))
        If Abs(alim) > 1 Then alfa = 180 : GoTo skipalfa
        ' This equals arccos(alim); the next line turns radians into degrees.
        alfa = 1.570796 - Atan(alim / Sqrt(1 - (alim * alim)))
        alfa = (alfa * 90) / 1.570796
skipalfa:
        mdec = Atan(Y / X) / PIE
        ' Atan alone spans only -90 to 90, so these shifts set the quadrant from the signs of X
        ' and Y.
        If (X < 0 And Y < 0) Then mdec = mdec + 180
        If (X < 0 And Y > 0) Then mdec = mdec + 180
        If (X > 0 And Y < 0) Then mdec = mdec + 360
        minc = Atan(Z / C) / PIE
    End Sub

    ' orthogonal
    Public Sub ortho(ByRef dc As Object, ByRef ic As Object, ByRef X As Object, ByRef Y As Object, ByRef Z As Object)
        ' Components of a unit vector, so X²+Y²+Z² is 1.
        X = Cos(dc * PIE) * Cos(ic * PIE)
        Y = Sin(dc * PIE) * Cos(ic * PIE)
        Z = Sin(ic * PIE)
    End Sub

    Public Sub initial_stat()
    End Sub

End Module
