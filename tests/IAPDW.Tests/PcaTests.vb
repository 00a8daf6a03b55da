' PCA and the demagnetization data that the program fits.
Public Class PcaTests

    ' Steps on a straight path to the origin along dec, inc, as a demagnetization of one component
    ' gives, fitted by PCA from the first to the last; returns dec, inc, MAD and N of the fit.
    Private Shared Function FitStraightPath(dec As Double, inc As Double) As Double()
        Dim d As Double = dec * Math.PI / 180, i As Double = inc * Math.PI / 180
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
        Return {CDbl(dc), CDbl(ic), CDbl(mad), CDbl(n)}
    End Function

    ' Along dec 30, inc 45: PCA of all the steps returns that direction with no scatter.
    <Fact>
    Public Sub PcaOfAStraightPathReturnsItsDirection()
        Dim fit() As Double = FitStraightPath(30, 45)
        Assert.Equal(30.0, fit(0), 1)
        Assert.Equal(45.0, fit(1), 1)
        Assert.Equal(6, CInt(fit(3)))
        Assert.True(fit(2) < 0.5)
    End Sub

    ' Along a steep upward direction, dec 30, inc -85, the fitted axis comes out opposite the
    ' first-to-last chord with a cosine that rounds to -1, and must still be turned along it.
    <Fact>
    Public Sub PcaTurnsAnAxisOppositeTheChordWhenItsCosineRoundsToMinusOne()
        Dim fit() As Double = FitStraightPath(30, -85)
        Assert.Equal(30.0, fit(0), 1)
        Assert.Equal(-85.0, fit(1), 1)
    End Sub

End Class
