Imports System.Reflection
Imports Xunit
Imports ZalraRa

Public Class MemberTests

    Private Shared Function Campo(d As Delaunay, nome As String) As Object
        Return GetType(Delaunay).GetField(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
    End Function

    Private Shared Function P(x As Double, y As Double, Optional z As Double = 0) As Delaunay.CoordXYZ
        Return New Delaunay.CoordXYZ With {.x = x, .y = y, .z = z}
    End Function

    <Fact>
    Public Sub Zp_PlaneThroughThreePoints()
        Assert.Equal(3.0F, New Delaunay().Zp(1, 1, 0, 0, 0, 1, 0, 1, 0, 1, 2), 5)
    End Sub

    <Fact>
    Public Sub Inters_HitInsideBothSegments_ParallelMisses()
        Dim d As New Delaunay, px, py, pz As Double, t As Short
        d.Inters(0, 0, 0, 10, 0, 10, 5, -5, 5, 5, px, py, pz, t)
        Assert.Equal({1.0, 5, 0, 5}, {t, px, py, pz})
        d.Inters(0, 0, 0, 10, 0, 10, 0, 1, 10, 1, px, py, pz, t)
        Assert.Equal(0, t)
    End Sub

    <Fact>
    Public Sub Dentro_FirstTriangleHolding_ElseNtrKept()
        Dim d As New Delaunay, tr(2) As Delaunay.Triangolo, n As Short = 9
        tr(1).a = P(0, 0) : tr(1).b = P(4, 0) : tr(1).c = P(0, 4)
        tr(2).a = P(4, 0) : tr(2).b = P(4, 4) : tr(2).c = P(0, 4)
        d.Dentro(3, 3, tr, n)
        Assert.Equal(2, n)
        d.Dentro(5, 1, tr, n)
        Assert.Equal(2, n)
    End Sub

    ' Indices refer to the points sorted by x, where the centre comes third.
    <Fact>
    Public Sub RandomSamples_SquareAndCentre_FourTriangles()
        Dim d As New Delaunay, v() As Delaunay.TRIANGLE, n As Integer
        d.RandomSamples(v, n, {P(0, 0), P(0, 0), P(4, 0), P(0, 4), P(4, 4), P(2, 2.5)})
        Assert.Equal(4, n)
        Assert.All(v.Skip(1).Take(4), Sub(t) Assert.Contains(3, {t.p1, t.p2, t.p3}))
    End Sub

    ' Sezioni cuts the triangles Interseziona last worked on; Dist turns the hits into a profile.
    <Fact>
    Public Sub Sezioni_Dist_ProfileAlongCut()
        Dim d As New Delaunay
        ContourTests.Curve(d, ContourTests.Triangola(d, ContourTests.Punti(Function(x, y) x)), 0, 0)
        d.Sezioni(-10, 0.5, 10, 0.5)
        Dim pu As Delaunay.xyz() = Campo(d, "Punti"), s() As Delaunay.Xy, n As Short = UBound(pu)
        Assert.True(n > 5)
        Assert.All(pu.Skip(1), Sub(q) Assert.Equal(0.5, q.y + q.z - q.x, 5))
        d.Dist(-10, 0.5, n, pu, s)
        Assert.Equal(0, s(1).x)
        Assert.All(s.Skip(2), Sub(q) Assert.Equal(s(1).y - s(1).x, q.y - q.x, 4))
        Assert.Equal(s.Skip(1).OrderBy(Function(q) q.x), s.Skip(1))
    End Sub

    <Fact>
    Public Sub Out_Coordinate_FillsPointsFromOneBasedArrays()
        Dim d As New Delaunay
        d.Out_Coordinate(2, {0, 1, 2}, {0, 3, 4}, {0, 5, 6}, "")
        Assert.Equal({P(0, 0), P(1, 3, 5), P(2, 4, 6)}, Campo(d, "mcoord"))
    End Sub

End Class
