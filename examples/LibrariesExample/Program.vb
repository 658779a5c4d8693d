' The host's part for 011_Solver, 013_BraleRix and 014_RalnoTix: create each class, call its entry points on small input, print the results.
Module Program
    Sub Main()
        Solver()
        Pile()
        Settlement()
        ZalraRaExample.Run()
    End Sub

    Sub Solver()
        Console.WriteLine("== 011_Solver")
        ' Seepage on a 5 x 5 grid: left column head 100, right column 0.
        Dim nde(25) As Single, prm() As Short = {0, 5}
        For j = 1 To 25 : nde(j) = If(j Mod 5 = 1, 100, If(j Mod 5 = 0, 0, 50)) : Next
        Call New Global.Solver.Seep().CalcSeep(20, prm, nde)
        Console.WriteLine("Seep.CalcSeep row 3: {0:F1} {1:F1} {2:F1} {3:F1} {4:F1}", nde(11), nde(12), nde(13), nde(14), nde(15))
        Console.WriteLine("MomentiCimeatici: {0:F1}", New Global.Solver.MomentiCimeatici().MomentiCimeaticiCalcola(19, 0.25, 10, 20, 1, 30000000, 30000, 200, 200))

        Dim mp As New Global.Solver.MomentoPlasticizzazione()
        Dim my As Single, nd(), md() As Single, r As Short, a As Single
        mp.modmpl_MomentoPlasticizzazione_Tubolare(0.5, 0.6, 0.5, 275000, 14000, 0, my, nd, md, 1, r)
        Console.WriteLine("Tubolare De 0.6 di 0.5: M_y {0:F1} (retval {1}, {2} curve points)", my, r, UBound(nd))
        Dim xb() As Single = {0, 0.25, 0, -0.25, 0}, yb() As Single = {0, 0, 0.25, 0, -0.25}, db() As Single = {0, 0.02, 0.02, 0.02, 0.02}
        mp.modmpl_MomentoPlasticizzazione_SezioneCircolareCA(0.6, 14000, xb, yb, db, 400000, 500, my, nd, md, r)
        Console.WriteLine("SezioneCircolareCA D 0.6, 4 bars, N 500: M_y {0:F1} (retval {1})", my, r)
        mp.modmpl_AreaTubolare(0.6, 0.5, 0.3, a)
        Console.WriteLine("AreaTubolare at half depth: {0:F5}", a)
        Dim n2() As Single = {0, 100, 300}, m2() As Single = {0, 50, 90}
        mp.modmpl_InterpolaM(n2, m2, 200, my, r)
        Console.WriteLine("InterpolaM at 200: {0} (retval {1})", my, r)

        ' Two 4 x 4 elements on DOFs 1-4 and 3-6, assembled in band form and solved.
        Dim fem As New Global.Solver.FemGeotechnical(), k(4, 4) As Single, npe(2, 4) As Short, stiff(24) As Single, p(6, 1) As Single
        For i = 1 To 4
            For j = 1 To 4 : k(i, j) = If(i = j, 4, 1.0F / (i + j)) : Next
            npe(1, i) = i : npe(2, i) = i + 2
        Next
        fem.MatBanda(k, stiff, npe, 1) : fem.MatBanda(k, stiff, npe, 2)
        For i = 1 To 6 : p(i, 1) = i : Next
        fem.Resolution_System(stiff, p, 6, 4, 24, 1)
        Console.WriteLine("FemGeotechnical solution: {0:F4} {1:F4} {2:F4} {3:F4} {4:F4} {5:F4}", p(1, 1), p(2, 1), p(3, 1), p(4, 1), p(5, 1), p(6, 1))

        ' Concrete D 0.6 with 12 bars of 20 mm and a steel tube D 0.3 t 0.01; N 1000, M 200, V 100.
        Dim s As New Global.Solver.ClassSezCMista()
        Dim ok = s.PreProcessing(12, 0.05, 0.6, 0.02, 391000, 0.3, -1, 0.01, -0.001, 14000, 300000)
        Dim nb As Short, fi, fsf, tu, fst, nu1, mu1 As Double, cf As String = "", ct As String = "", np As Short, dn(), dm() As Double
        s.OutPutPerParatie(1000, 200, 100, nb, fi, cf, fsf, tu, fst, ct, np, dn, dm, nu1, mu1)
        Console.WriteLine("ClassSezCMista: profile inside {0}; bending {1} FS {2:F2}; shear {3} Tu {4:F1} FS {5:F3}", ok, cf, fsf, ct, tu, fst)
        Console.Write("  N-M domain:")
        For i = 1 To np : Console.Write(" ({0:F0},{1:F0})", dn(i), dm(i)) : Next
        Console.WriteLine()
    End Sub

    Sub Pile()
        Console.WriteLine("== 013_BraleRix")
        ' Pile of 20 elements of 0.5 m, diameter 0.5 m, E 3e7 kN/m2, ks 20000 kN/m3, 100 kN at the top.
        Dim c As New BraleRix.CPFEM()
        c.Init("", BraleRix.CPFEM.SystemForce.S_KN, BraleRix.CPFEM.SystemPress.S_KNsuMq, BraleRix.CPFEM.SystemPesi.S_KNSUMC)
        c.NumeroElementi = 20
        c.TipoStruttura = BraleRix.CPFEM.CTipoStruttura.T_Palo
        c.LarghezzaElemento = 0.5
        c.ModuloElastico = 30000000.0
        c.CoeffRiduzioneMolla = 1
        c.NrNodoDiFondoScavo = 1
        c.NrCondizioniCarico = 1
        For i As Short = 1 To 20 : c.AddAltezzaElementi(i, 0.5) : Next
        For i As Short = 1 To 21 : c.AddSk = 20000 : Next
        c.AddCarichi(100, 1, 1, BraleRix.CPFEM.CTipocarico.ForzaOrizzontale)
        c.CalcolaPalo()
        Console.WriteLine("Max displacement {0:F5} m, pressure {1:F1}, shear {2:F1}, moment {3:F1}; length {4}", c.MaxSpostamento, c.MaxPress, c.MaxTaglio, c.MaxMomento, c.LunghezzaTotale)
        For n = 1 To 21 Step 4
            Dim m1, m2, t1, rm, rot, y, pr, cp, fa As Single
            c.GetNode(n, 1, m1, m2, t1, rm, rot, y, pr, cp, fa, BraleRix.CPFEM.SystemForce.S_KN, BraleRix.CPFEM.SystemPress.S_KNsuMq)
            Console.WriteLine("  node {0}: M {1:F2} V {2:F2} spring {3:F2} rotation {4:E2} displacement {5:E2} pressure {6:F1}", n, m1, t1, rm, rot, y, pr)
        Next
    End Sub

    Sub Settlement()
        Console.WriteLine("== 014_RalnoTix")
        Dim k As Single = 0, pk, lambda, m As Single
        Call New RalnoTix.CaricoCritico().Carico_Critico(10, 1000, 0, 1, 1, 2, k, 0.001, pk, lambda, m)
        Console.WriteLine("Carico_Critico: pk {0:F1}, lambda {1:F4}, M {2:F4}", pk, lambda, m)
        Dim c As New RalnoTix.Cedimento(), err As String = ""
        Console.WriteLine("CedimentoElastico: {0:F5} [{1}]", c.CedimentoElastico(100, 200, 2, 0.5, 10, 1, 24000, err), err)
        Console.WriteLine("CedimentoRigidoShaft: {0:F5} [{1}]", c.CedimentoRigidoShaft(100, 200, 0.0012, 0.5, err), err)
        Console.WriteLine("CedimentoRigidoBaseResistance: {0:F5} [{1}]", c.CedimentoRigidoBaseResistance(100, 200, 0.5, 10000, err), err)
        Console.WriteLine("CedimentoRigido: {0:F5} [{1}]", c.CedimentoRigido(150, 200, 100, 10000, 0.0012, 0.5, 0.5, err), err)
        ' A refused input: the message comes from ErrorMessages.
        Console.WriteLine("CedimentoElastico with Ec 100: {0} [{1}]", c.CedimentoElastico(100, 200, 2, 0.5, 10, 1, 100, err), err)
    End Sub
End Module
