Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports ZalraRa

Public Class ContourTests

    Private Shared chiusi As Integer

    ' Closes the message box a refused pass shows, from inside its own modal loop.
    Private Shared Sub ChiudiMessaggi()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                   f.Close() : chiusi += 1 : t.Stop()
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Scattered points over [-10,10]^2 with z from f.
    Friend Shared Function Punti(f As Func(Of Double, Double, Double)) As Delaunay.CoordXYZ()
        Dim r As New Random(7), m(120) As Delaunay.CoordXYZ
        For i = 1 To 120
            m(i).x = r.NextDouble() * 20 - 10 : m(i).y = r.NextDouble() * 20 - 10 : m(i).z = f(m(i).x, m(i).y)
        Next
        Return m
    End Function

    ' The steps Triangoli runs after its pass check: RandomSamples, then DrawRil.
    Friend Shared Function Triangola(d As Delaunay, m() As Delaunay.CoordXYZ) As Delaunay.Triangolo()
        Dim v() As Delaunay.TRIANGLE, n As Integer, tr() As Delaunay.Triangolo
        d.RandomSamples(v, n, m)
        Dim a As Object() = {v, n, m, tr}
        GetType(Delaunay).GetMethod("DrawRil", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, a)
        Return a(3)
    End Function

    Friend Shared Function Curve(d As Delaunay, tr() As Delaunay.Triangolo, q0 As Single, q1 As Single) As Delaunay.Bezier()
        Dim bez() As Delaunay.Bezier
        d.Interseziona(Nothing, 0, 1, 10, q0, q1, tr, bez, Delaunay.TipoInterpolazioneCurve.No_Interpolation, 0)
        Return bez
    End Function

    <Fact>
    Public Sub Triangoli_RefusesWrongPass()
        Dim d As New Delaunay, tr() As Delaunay.Triangolo, bez() As Delaunay.Bezier, xye(0) As Delaunay.CoordXYZ
        ChiudiMessaggi()
        d.Triangoli(Nothing, Punti(Function(x, y) x), 0, 5, 1, tr, bez, xye, Delaunay.TipoInterpolazioneCurve.No_Interpolation, 0, "wrong")
        Assert.Equal(1, chiusi)
        Assert.Null(bez)
        Assert.Null(tr)
    End Sub

    ' Levels -12..12 by 1: those outside the data have no segments and are dropped.
    <Fact>
    Public Sub Contours_PlaneZx_PointsLieOnTheirLevel()
        Dim d As New Delaunay, m = Punti(Function(x, y) x), xs = m.Skip(1).Select(Function(p) p.x)
        Dim bez = Curve(d, Triangola(d, m), -12, 12)
        Assert.All(bez, Sub(b) Assert.All(b.p, Sub(p) Assert.Equal(b.q, p.x, 3)))
        Assert.Equal(Enumerable.Range(-12, 25).Where(Function(q) q > xs.Min() And q < xs.Max()).Select(Function(q) CSng(q)), bez.Select(Function(b) b.q))
    End Sub

    <Fact>
    Public Sub Contours_Cone_OneClosedChainPerLevel()
        Dim d As New Delaunay
        Dim bez = Curve(d, Triangola(d, Punti(Function(x, y) Math.Sqrt(x * x + y * y))), 2, 6)
        Assert.Equal(New Single() {2, 3, 4, 5, 6}, bez.Select(Function(b) b.q))
        Assert.All(bez, Sub(b) Assert.Equal(b.p(0), b.p(UBound(b.p))))
    End Sub

End Class
