Imports Xunit
Imports Solver

Public Class SolverTests
    <Fact>
    Public Sub CalcSeep_RelaxesBetweenFixedHeads()
        ' 5 x 5 grid, rows of 5: left column 100, right column 0, the rest 50.
        Dim nde(25) As Single
        For j = 1 To 25
            nde(j) = If(j Mod 5 = 1, 100, If(j Mod 5 = 0, 0, 50))
        Next
        Dim prm() As Short = {0, 5}
        Call New Seep().CalcSeep(20, prm, nde)
        Assert.True(nde(11) > nde(12) AndAlso nde(12) > nde(13) AndAlso nde(13) > nde(14) AndAlso nde(14) > nde(15))
        Assert.Equal(nde(12), nde(2))
        ' Node 2 fixed at 0 never moves: the relaxation still ends, keeping it at 0.
        For j = 1 To 25
            nde(j) = If(j Mod 5 = 1, 100, If(j Mod 5 = 0 OrElse j = 2, 0, 50))
        Next
        Assert.True(Task.Run(Sub() Call New Seep().CalcSeep(20, prm, nde)).Wait(10000))
        Assert.Equal(0, nde(2))
    End Sub

    <Fact>
    Public Sub MomentiCimeatici_FormulaAndBadInput()
        Dim c As New MomentiCimeatici()
        ' 0.042 * 47.5 * 1 * 20^0.3 * 1000^0.65 * 1
        Assert.Equal(436.76, c.MomentiCimeaticiCalcola(19, 0.25, 10, 20, 1, 30000000, 30000, 200, 200), 1)
        Dim r As Single = -1
        Assert.Equal(1, Dialogs.Count(Sub() r = c.MomentiCimeaticiCalcola(19, 0.25, 10, 20, 0, 30000000, 30000, 200, 200)))
        Assert.Equal(0, r)
    End Sub

    <Fact>
    Public Sub Plasticizzazione_Tubolare()
        Dim m As New MomentoPlasticizzazione()
        Dim my As Single, nd(), md() As Single, r As Short
        m.modmpl_MomentoPlasticizzazione_Tubolare(0.5, 0.6, 0.5, 275000, 14000, 0, my, nd, md, 1, r)
        ' Within 20% of the plastic moment of the ring, Fy*(De^3 - di^3)/6.
        Assert.InRange(my, 0.8 * 4170.8, 4170.8)
        Assert.Equal(0, r)
        m.modmpl_MomentoPlasticizzazione_Tubolare(0.5, 0.6, 0.5, 275000, 14000, 1.0E+9, my, nd, md, 1, r)
        Assert.Equal(0, my)
        m.modmpl_MomentoPlasticizzazione_Tubolare(0.5, 0, 0.5, 275000, 14000, 0, my, nd, md, 1, r)
        Assert.Equal(1, r)
        r = 0 : my = 5
        m.modmpl_MomentoPlasticizzazione_Tubolare(0.5, 0.6, 0.5, 0, 14000, 0, my, nd, md, 1, r)
        Assert.Equal(0, r) : Assert.Equal(5, my)
    End Sub

    <Fact>
    Public Sub Plasticizzazione_SezioneCircolareCA()
        Dim m As New MomentoPlasticizzazione()
        Dim xb() As Single = {0, 0.25, 0, -0.25, 0}, yb() As Single = {0, 0, 0.25, 0, -0.25}, db() As Single = {0, 0.02, 0.02, 0.02, 0.02}
        Dim my As Single, nd(), md() As Single, r As Short
        m.modmpl_MomentoPlasticizzazione_SezioneCircolareCA(0.6, 14000, xb, yb, db, 400000, 500, my, nd, md, r)
        Assert.Equal(-4 * Math.PI * 0.0001 * 400000, nd(1), 0)
        Assert.True(my > 0)
        Assert.Equal(0, r)
        Dim db3() As Single = {0, 0.02, 0.02, 0.02}
        m.modmpl_MomentoPlasticizzazione_SezioneCircolareCA(0.6, 14000, xb, yb, db3, 400000, 500, my, nd, md, r)
        Assert.Equal(1, r)
    End Sub

    ' Bars at +-0.2 m. At depth D/2 (point 11) the concrete force acts at D/4 and each bar adds its
    ' own force times its arm, the compressed one once; the last point is the whole section compressed.
    <Fact>
    Public Sub Plasticizzazione_SezioneCircolareCA_HalfAndFullCompression()
        Dim m As New MomentoPlasticizzazione()
        Dim xb() As Single = {0, 0, 0}, yb() As Single = {0, 0.2, -0.2}, db() As Single = {0, 0.02, 0.02}
        Dim my As Single, nd(), md() As Single, r As Short
        m.modmpl_MomentoPlasticizzazione_SezioneCircolareCA(0.6, 14000, xb, yb, db, 400000, 0, my, nd, md, r)
        Dim fc = 14000 * Math.PI * 0.36 / 8, fs = Math.PI * 0.0001 * 400000
        Assert.Equal(1, nd(11) / fc, 3)
        Assert.Equal(1, md(11) / (fc * 0.15 + 0.4 * fs), 3)
        Assert.Equal(1, nd(UBound(nd)) / (2 * fc + 2 * fs), 3)
    End Sub

    <Fact>
    Public Sub Plasticizzazione_AreaAndInterpolation()
        Dim m As New MomentoPlasticizzazione()
        Dim a As Single
        m.modmpl_AreaTubolare(0.6, 0.5, 0.6, a)
        Assert.Equal(Math.PI * (0.36 - 0.25) / 4, a, 4)
        m.modmpl_AreaTubolare(0.6, 0.5, 0.3, a)
        Assert.Equal(Math.PI * (0.36 - 0.25) / 8, a, 4)
        Dim nd() As Single = {0, 100, 300}, md() As Single = {0, 50, 90}, v As Single, r As Short
        m.modmpl_InterpolaM(nd, md, 200, v, r)
        Assert.Equal(70, v) : Assert.Equal(0, r)
        v = 7
        m.modmpl_InterpolaM(nd, md, 300, v, r)
        Assert.Equal(7, v) : Assert.Equal(1, r)
    End Sub

    <Fact>
    Public Sub Fem_AssemblesAndSolvesBandedSystem()
        ' Two 4x4 elements on DOFs 1-4 and 3-6; the dense sum is solved by the banded routines.
        Dim f As New FemGeotechnical()
        Dim k(4, 4) As Single
        For i = 1 To 4
            For j = 1 To 4
                k(i, j) = If(i = j, 4, 1.0F / (i + j))
            Next
        Next
        Dim npe(2, 4) As Short
        For c = 1 To 4 : npe(1, c) = c : npe(2, c) = c + 2 : Next
        Dim stiff(24) As Single
        f.MatBanda(k, stiff, npe, 1)
        f.MatBanda(k, stiff, npe, 2)
        Dim a(6, 6) As Double
        For e = 1 To 2
            For i = 1 To 4
                For j = 1 To 4
                    a(npe(e, i), npe(e, j)) += k(i, j)
                Next
            Next
        Next
        Dim p(6, 1) As Single
        For i = 1 To 6 : p(i, 1) = i : Next
        f.Resolution_System(stiff, p, 6, 4, 24, 1)
        For i = 1 To 6
            Dim s As Double = 0
            For j = 1 To 6 : s += a(i, j) * p(j, 1) : Next
            Assert.Equal(i, s, 3)
        Next
    End Sub

    <Fact>
    Public Sub Fem_InfoShowsOneMessage()
        Assert.Equal(1, Dialogs.Count(Sub() Call New FemGeotechnical().info()))
    End Sub

    Private Shared Function Verify(nb As Short, fcd As Double, fcarp As Double, b As Double, h As Double, t1 As Double, t2 As Double, n As Double, m As Double, t As Double,
                                   ByRef cf As String, ByRef ct As String, ByRef nd() As Double, ByRef md() As Double) As Boolean
        Dim s As New ClassSezCMista()
        Dim ok = s.PreProcessing(nb, 0.05, 0.6, 0.02, 400000, b, h, t1, t2, fcd, fcarp)
        Dim nr As Short, db, fsf, tu, fst, nu1, mu1 As Double, np As Short
        s.OutPutPerParatie(n, m, t, nr, db, cf, fsf, tu, fst, ct, np, nd, md, nu1, mu1)
        Return ok
    End Function

    <Fact>
    Public Sub SezCMista_DomainOfBarsAndTube()
        Dim cf As String = "", ct As String = "", nd(), md() As Double
        ' 8 bars (F = 125.66 each) on radius 0.25, no concrete or profile strength: at N = 0 both compressed and
        ' tension bars add F*|y|, 125.66 * 4 * (0.25 + 2 * 0.1768) / 2 = 151.7.
        Assert.True(Verify(8, 0, 0, 0.3, 0.3, 0.01, 0.01, 0, 100, 10, cf, ct, nd, md))
        Assert.Equal(151.7, md(6), 1)
        Assert.Equal("OK", cf)
        ' Steel tube D 0.3, t 0.01 alone: near fy*(D^3 - d^3)/6 = 252.4 (the 20-gon is smaller).
        Assert.True(Verify(0, 0, 300000, 0.3, -1, 0.01, -0.001, 0, 300, 10, cf, ct, nd, md))
        Assert.InRange(md(6), 0.97 * 252.4, 252.4)
        Assert.Equal("KO", cf)
        Assert.Equal("OK", ct)
        Verify(0, 0, 300000, 0.3, -1, 0.01, -0.001, 0, 100, 2000, cf, ct, nd, md)
        Assert.Equal("KO", ct)
    End Sub

    <Fact>
    Public Sub SezCMista_PureBendingSafetyFactorAlongM()
        ' 8 bars alone resist 151.7 at N = 0 (see above), so M = 100 with N = 0 has a factor of 1.517.
        Dim s As New ClassSezCMista(), cf As String = "", ct As String = "", nd(), md() As Double
        Dim nr As Short, db, fsf, tu, fst, nu1, mu1 As Double, np As Short
        s.PreProcessing(8, 0.05, 0.6, 0.02, 400000, 0.3, 0.3, 0.01, 0.01, 0, 0)
        s.OutPutPerParatie(0, 100, 10, nr, db, cf, fsf, tu, fst, ct, np, nd, md, nu1, mu1)
        Assert.Equal(1.517, fsf, 2)
        Assert.Equal(151.7, mu1, 1)
    End Sub

    <Fact>
    Public Sub SezCMista_ProfileOutsideConcreteRefused()
        Dim cf As String = "", ct As String = "", nd(), md() As Double
        Assert.False(Verify(8, 14000, 300000, 0.7, -1, 0.01, -0.001, 0, 100, 10, cf, ct, nd, md))
    End Sub
End Class
