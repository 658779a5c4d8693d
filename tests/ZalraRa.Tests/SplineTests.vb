Imports Xunit
Imports ZalraRa

Public Class SplineTests

    Private Shared Function Pt(ParamArray c() As Double) As Delaunay.POINTAPIX()
        Return Enumerable.Range(0, c.Length \ 2).Select(Function(i) New Delaunay.POINTAPIX With {.x = c(2 * i), .y = c(2 * i + 1)}).ToArray()
    End Function

    Private Shared Function Curva(nome As String) As Delaunay.POINTAPIX()
        Dim s As New Spiline, pc(4) As Delaunay.POINTAPIX
        Select Case nome
            Case "Bezier_C" : s.Bezier_C(Pt(0, 0, 1, 2, 2, 0), pc)
            Case "Bezier" : s.Bezier(Pt(0, 0, 1, 2, 2, 0), pc)
            Case "Bezier_P" : s.Bezier_P(Pt(0, 0, 1, 2, 2, 0), pc)
            Case "B_Spline" : s.B_Spline(Pt(0, 0, 1, 2, 2, 0), 3, pc)
            Case "C_Spline" : s.C_Spline(Pt(0, 0, 1, 2, 2, 0), pc)
            Case "T_Spline" : s.T_Spline(Pt(0, 0, 1, 2, 2, 0), 1, pc)
        End Select
        Return pc.Select(Function(p) New Delaunay.POINTAPIX With {.x = Math.Round(p.x, 6), .y = Math.Round(p.y, 6)}).ToArray()
    End Function

    ' Three control points: the quadratic Bezier, which a clamped order-3 B-spline also is.
    <Theory, InlineData("Bezier_C"), InlineData("Bezier"), InlineData("Bezier_P"), InlineData("B_Spline")>
    Public Sub Quadratic_Curves(nome As String)
        Assert.Equal(Pt(0, 0, 0.5, 0.75, 1, 1, 1.5, 0.75, 2, 0), Curva(nome))
    End Sub

    ' The natural cubic spline goes through the middle point; 1.375 is its value at u = 0.25.
    <Fact>
    Public Sub C_Spline_NaturalCubicThroughPoints()
        Assert.Equal(Pt(0, 0, 0.5, 1.375, 1, 2, 1.5, 1.375, 2, 0), Curva("C_Spline"))
    End Sub

    ' Tension pulls the curve between the chord (y = 1 at u = 0.25) and the cubic.
    <Fact>
    Public Sub T_Spline_BetweenChordAndCubic()
        Dim c = Curva("T_Spline")
        Assert.Equal(Pt(0.5, 1, 2), Pt(c(1).x, c(2).x, c(2).y))
        Assert.InRange(c(1).y, 1.0001, 1.3749)
    End Sub

    <Fact>
    Public Sub Prodotto_Factorials()
        Assert.Equal({120.0, 20, 1}, {New Spiline().Prodotto(5), New Spiline().Prodotto(5, 4), New Spiline().Prodotto(1)})
    End Sub

End Class
