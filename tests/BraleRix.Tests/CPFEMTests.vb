Imports Xunit
Imports BraleRix

Public Class CPFEMTests
    ' Pile of 20 elements of 0.5 m, diameter 0.5 m, E 3e7 kN/m2, ks 20000 kN/m3, load H at the top.
    Private Shared Function Pile(force As CPFEM.SystemForce, h As Single, Optional ksAssigned As Single = 0, Optional fixTop As Boolean = False, Optional xmax As Single = 0) As CPFEM
        Dim c As New CPFEM()
        c.Init("", force, CPFEM.SystemPress.S_KNsuMq, CPFEM.SystemPesi.S_KNSUMC)
        c.NumeroElementi = 20
        c.TipoStruttura = CPFEM.CTipoStruttura.T_Palo
        c.LarghezzaElemento = 0.5
        c.ModuloElastico = 30000000.0
        c.CoeffRiduzioneMolla = 1
        c.NrNodoDiFondoScavo = 1
        c.NrCondizioniCarico = 1
        For i As Short = 1 To 20 : c.AddAltezzaElementi(i, 0.5) : Next
        For i As Short = 1 To 21
            c.AddSk = 20000
            If ksAssigned > 0 Then c.AddKsAssegnato(i, ksAssigned)
        Next
        If fixTop Then
            c.NrCondizioniContorno = 1
            c.AddCondizioniContorno(1, CPFEM.cTipoCondizione.Rotazione, 0)
        End If
        If xmax > 0 Then
            c.ComportamentoTerreno = CPFEM.CTerreno.NONLINEARE
            c.MaxCedimentoLineareaTerreno = xmax
            c.MaxNumeroIterazioni = 20
        End If
        c.AddCarichi(h, 1, 1, CPFEM.CTipocarico.ForzaOrizzontale)
        c.CalcolaPalo()
        Return c
    End Function

    Private Shared Function Top(c As CPFEM, force As CPFEM.SystemForce, ByRef rot As Single, ByRef applied As Single) As Single
        Dim m1, m2, t1, r, y, p, cp As Single
        c.GetNode(1, 1, m1, m2, t1, r, rot, y, p, cp, applied, force, CPFEM.SystemPress.S_KNsuMq)
        Return y
    End Function

    <Fact>
    Public Sub CalcolaPalo_LongPileMatchesElasticSolution()
        Dim c = Pile(CPFEM.SystemForce.S_KN, 100)
        Dim beta = (20000 * 0.5 / (4 * 30000000.0 * 0.0491 * 0.5 ^ 4)) ^ 0.25
        Dim rot, f As Single
        Assert.InRange(Top(c, CPFEM.SystemForce.S_KN, rot, f) / (2 * 100 * beta / 10000), 0.97, 1.03)
        Assert.Equal(Top(c, CPFEM.SystemForce.S_KN, rot, f), c.MaxSpostamento)
        Assert.InRange(c.MaxMomento / (0.3224 * 100 / beta), 0.97, 1.03)
        Assert.Equal(100, f)
        Assert.Equal(10, c.LunghezzaTotale)
    End Sub

    <Fact>
    Public Sub Units_ConvertedInAndOut()
        Dim c = Pile(CPFEM.SystemForce.S_TONNELLATE, 10)
        Dim rot, f As Single
        Top(c, CPFEM.SystemForce.S_KN, rot, f)
        Assert.Equal(98.0665, f, 3)
        Top(c, CPFEM.SystemForce.S_Kg, rot, f)
        Assert.Equal(98.0665 * 101.97, f, 1)
    End Sub

    <Fact>
    Public Sub AssignedKsAndConstraint()
        Dim rot, f As Single
        Dim y1 = Top(Pile(CPFEM.SystemForce.S_KN, 100), CPFEM.SystemForce.S_KN, rot, f)
        ' Assigned ks replaces AddSk: twice the ks gives 2^-0.75 of the top displacement.
        Dim y2 = Top(Pile(CPFEM.SystemForce.S_KN, 100, 40000), CPFEM.SystemForce.S_KN, rot, f)
        Assert.InRange(y2 / y1, 0.58, 0.61)
        ' A fixed head halves it.
        Dim y3 = Top(Pile(CPFEM.SystemForce.S_KN, 100, 0, True), CPFEM.SystemForce.S_KN, rot, f)
        Assert.Equal(0, rot)
        Assert.InRange(y3 / y1, 0.48, 0.52)
    End Sub

    ' Nonlinear soil with a linear limit of half the linear top displacement: springs past it are
    ' replaced by their capped force, and the run settles once a pass drops no new spring.
    <Fact>
    Public Sub NonLinearSoil_SettlesWithCappedSprings()
        Dim rot, f As Single, c As CPFEM = Nothing
        Dim y1 = Top(Pile(CPFEM.SystemForce.S_KN, 100), CPFEM.SystemForce.S_KN, rot, f)
        Assert.Equal(0, Dialogs.Count(Sub() c = Pile(CPFEM.SystemForce.S_KN, 100, xmax:=Math.Abs(y1) / 2)))
        Assert.True(Math.Abs(Top(c, CPFEM.SystemForce.S_KN, rot, f)) > Math.Abs(y1))
    End Sub

    <Fact>
    Public Sub LoadBeforeElementsIsRefused()
        Dim c As New CPFEM()
        Assert.Equal(1, Dialogs.Count(Sub() c.AddCarichi(100, 1, 1, CPFEM.CTipocarico.ForzaOrizzontale)))
    End Sub
End Class
