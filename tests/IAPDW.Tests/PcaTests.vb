' PCA and the demagnetization data that the program fits.
Public Class PcaTests

    ' Steps on a straight path to the origin along dec 30, inc 45, as a demagnetization of one
    ' component gives; PCA of all of them returns that direction with no scatter.
    <Fact>
    Public Sub PcaOfAStraightPathReturnsItsDirection()
        Dim d As Double = 30 * Math.PI / 180, i As Double = 45 * Math.PI / 180
        For j As Integer = 1 To 6
            Dim m As Double = 7 - j
            IAPDW1.X5(j) = CSng(m * Math.Cos(d) * Math.Cos(i))
            IAPDW1.Y5(j) = CSng(m * Math.Sin(d) * Math.Cos(i))
            IAPDW1.Z5(j) = CSng(m * Math.Sin(i))
        Next
        IAPDW1.datlen = 6
        IAPDW1.vect = 2
        IAPDW1.anch = 0
        Dim dc As Object = Nothing, ic As Object = Nothing, mad As Object = Nothing, n As Object = Nothing
        Dim gd As Object = Nothing, gi As Object = Nothing, madp As Object = Nothing
        PCA.pca(1, 6, dc, ic, mad, n, gd, gi, madp)
        Assert.Equal(30.0, CDbl(dc), 1)
        Assert.Equal(45.0, CDbl(ic), 1)
        Assert.Equal(6, CInt(n))
        Assert.True(CDbl(mad) < 0.5)
    End Sub

    ' The same for a steep upward direction, dec 30, inc -85: the fitted axis comes out opposite
    ' the first-to-last chord with a cosine that rounds to -1, and must still be turned along it.
    <Fact>
    Public Sub PcaTurnsAnAxisOppositeTheChordWhenItsCosineRoundsToMinusOne()
        Dim d As Double = 30 * Math.PI / 180, i As Double = -85 * Math.PI / 180
        For j As Integer = 1 To 6
            Dim m As Double = 7 - j
            IAPDW1.X5(j) = CSng(m * Math.Cos(d) * Math.Cos(i))
            IAPDW1.Y5(j) = CSng(m * Math.Sin(d) * Math.Cos(i))
            IAPDW1.Z5(j) = CSng(m * Math.Sin(i))
        Next
        IAPDW1.datlen = 6
        IAPDW1.vect = 2
        IAPDW1.anch = 0
        Dim dc As Object = Nothing, ic As Object = Nothing, mad As Object = Nothing, n As Object = Nothing
        Dim gd As Object = Nothing, gi As Object = Nothing, madp As Object = Nothing
        PCA.pca(1, 6, dc, ic, mad, n, gd, gi, madp)
        Assert.Equal(30.0, CDbl(dc), 1)
        Assert.Equal(-85.0, CDbl(ic), 1)
    End Sub

End Class
