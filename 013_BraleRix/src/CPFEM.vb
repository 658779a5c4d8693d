''' <summary>
''' Analyses a beam on, or a pile in, a Winkler soil with displacement finite elements, each node
''' carrying a rotation and a lateral displacement. Callers call Init to fix the unit factors, set
''' NumeroElementi to size the arrays, then supply geometry, soil moduli, loads and constraints
''' through the write-only properties and Add methods, which convert values to kN-based units on
''' entry. CalcolaPalo builds section data, self weight, nodal springs and a banded stiffness
''' matrix, applies the constraints and solves in place, so the load table P ends up holding
''' displacements. For nonlinear soil, springs past the displacement limit are replaced by constant
''' forces and the solve repeats. Force stores per-node results in OutNode, which the Max properties
''' and GetNode read back.
''' </summary>
Public Class CPFEM
    Dim IINPT As Short, EXPO As Single, Redfac As Single, UNITWT As Single
    Dim BEAMW As Single, PWIDT As Single, BEAMT As Single, BS As Single, ASMOLLA As Single
    Dim Nlc As Integer, Sk() As Single, Xspec() As Single, e As Single
    Dim Nnzp As Integer, ITYPE As Integer, jtsoil As Integer, Ncyc As Integer, imet As Short
    Dim Nzx As Short, Xmax As Single, NM As Integer, NP As Integer, Nonlin As Integer, Otpx As Single, Otpy As Single
    ''' <summary>
    ''' stiff holds the global stiffness in band form with four entries per row: entry (r, c) with c
    ''' &gt;= r is stored at stiff((r-1)*4 + c-r+1), so stiff((r-1)*4+1) is the diagonal of row r.
    ''' </summary>
    Dim xi() As Single, SUMP() As Single, H() As Single, stiff() As Single

    ''' <summary>
    ''' npe(l,1..4) lists the four DOFs of element l, which are 2l-1 to 2l+2. Esats keeps each
    ''' element's 2x4 moment-recovery matrix, flattened row by row, for use in Force.
    ''' </summary>
    Dim B() As Single, t() As Single, npe(,) As Integer, XINER() As Single, ListB As Integer
    ''' <summary>
    ''' P has one row per DOF and one column per load case: row 2n-1 is the moment or rotation of
    ''' node n and row 2n its lateral force or displacement. Solv1 overwrites the loads with
    ''' displacements. NXZERO and Xspec hold constrained DOFs and their values from index 1.
    ''' </summary>
    Dim Sprng() As Single, Esats(,) As Single, NRC As Integer, NXZERO() As Single, P(,) As Single


    ''' <summary>
    ''' PSAVE keeps the loads before constraints and solving, so CHECK can restore P on each
    ''' nonlinear pass and Force can report the applied loads. KsNodo and ksValore hold per-node
    ''' modulus overrides from index 1.
    ''' </summary>
    Dim PSAVE(,) As Single, KsNodo() As Single, ksValore() As Single
    Private Const pi As Double = 3.14159265358979
    Dim FattConvPress As Single, FattConvForze As Single, FattConvPesi As Single
    Dim MetodoKs As Integer
    ''' <summary>
    ''' Force fills one entry per node and load case: end moment in M1, shear in t1, rotation,
    ''' lateral displacement in AbbaS, soil pressure, spring reaction, and the applied moment and
    ''' force in MatriceP(1) and MatriceP(2).
    ''' </summary>
    Private Structure UsciteNode
        Dim M1 As Single
        Dim t1 As Single
        Dim Rotazione As Single
        Dim AbbaS As Single
        Dim press As Single
        Dim CostMolle As Single
        Dim ReazMolla As Single ' questa è la molla trasformata
        <VBFixedArray(2)> Dim MatriceP() As Single
        ''' <summary>
        ''' MatriceP is an array field, so each entry needs Initialize before MatriceP is written;
        ''' Force calls it on every entry it fills.
        ''' </summary>
        Sub Initialize()
            ReDim MatriceP(2)
        End Sub
    End Structure
    Dim OutNode(,) As UsciteNode
    Sub New()
        ReDim SUMP(4)
    End Sub
    Public Enum CTipoStruttura
        T_TRAVE
        T_Palo
    End Enum
    Public Enum cTipoCondizione
        Spostamtox
        Rotazione
    End Enum
    Public Enum CTipocarico
        Coppia
        ForzaOrizzontale
    End Enum
    Public Enum AutoreKs
        BOWLES
        KIARURGI
    End Enum
    Public Enum CDiagrammi
        VPalo = 0
        VDeformata = 1
        VMomento = 3
        Vtaglio = 4
        VPressioni = 5
        Nodiagrammi = 6
    End Enum





    Public Enum CTerreno
        LINEARE
        NONLINEARE
    End Enum
    Public Enum SystemForce
        S_TONNELLATE
        S_Kg
        S_KN
    End Enum
    Public Enum SystemPesi

        S_TONNELLATESUMC
        S_KGSUMC
        S_KGSUCMC
        S_KNSUMC
    End Enum

    Public Enum SystemPress
        S_KgsuMq
        S_KgsuCMq
        S_TSUMQ
        S_KNsuMq
    End Enum
    Public WriteOnly Property NrCondizioniContorno() As Integer
        Set(ByVal value As Integer)
            ' Must equal the number of AddCondizioniContorno calls, because Modif reads NXZERO and
            ' Xspec at indices 1 to this count.
            Nzx = value
        End Set
    End Property
    Public WriteOnly Property NumeroElementi() As Integer
        Set(ByVal value As Integer)
            ' Sizes the per-element arrays with index 1 as the first used slot, and discards
            ' earlier moduli, ks overrides and constraints, so it must come before every Add call.
            ' P gets rows up to 2NM+6 and columns up to 20, which limits load cases to 20. For
            ' example, NM=10 gives 22 DOFs.
            NM = value
            NRC = 0
            ReDim H(NM + 1),
            xi(NM + 1), NXZERO(0), Xspec(0), KsNodo(0), ksValore(0), Sk(0)
            ReDim P(2 * NM + 2 + 4, 20)
        End Set
    End Property


    Public WriteOnly Property NrNodoDiFondoScavo() As Integer
        Set(ByVal value As Integer)
            ' First node in contact with soil; elements above it get no springs. CalcolaPalo
            ' raises a value of zero or less to 1.
            jtsoil = value
        End Set
    End Property

    Public WriteOnly Property ComportamentoTerreno() As CTerreno
        Set(ByVal value As CTerreno)
            Nonlin = value
        End Set
    End Property

    Public WriteOnly Property MaxCedimentoLineareaTerreno As Single
        Set(ByVal value As Single)
            ' CHECK treats a node's displacement beyond plus or minus this value as a yielded
            ' spring.
            Xmax = value
        End Set
    End Property

    Public WriteOnly Property NrCondizioniCarico() As Short
        Set(ByVal value As Short)
            Nlc = value
        End Set
    End Property


    Public WriteOnly Property MaxNumeroIterazioni() As Short
        Set(ByVal value As Short)
            Ncyc = value
        End Set
    End Property

    Public WriteOnly Property NrCarichiesterni() As Short
        Set(ByVal value As Short)
            Nnzp = value
        End Set
    End Property


    Public WriteOnly Property TipoStruttura() As CTipoStruttura
        Set(ByVal value As CTipoStruttura)
            ITYPE = value
        End Set
    End Property

    Public WriteOnly Property AssegnareInerzia() As Single
        Set(ByVal value As Single)
            ' Stored as a Short. A value of 1 makes INPUTA copy inertias from xi; the section
            ' formula is used whenever XINER(1) ends up zero.
            IINPT = Math.Abs(value)
        End Set
    End Property
    Public WriteOnly Property ModuloElastico() As Double
        Set(ByVal value As Double)
            ' Multiplied by FattConvPress, so Init must run first; before Init the factor is 0 and
            ' the modulus becomes 0.
            e = value * FattConvPress
        End Set
    End Property
    Public WriteOnly Property CoeffRiduzioneMolla() As Single
        Set(ByVal value As Single)
            Redfac = value
        End Set
    End Property
    Public WriteOnly Property LarghezzaElemento() As Single
        Set(ByVal value As Single)
            ' Beam and pile share one width, and INPUTA takes PWIDT last, so it wins whenever it
            ' exceeds 0.01.
            PWIDT = value
            BEAMW = value
        End Set
    End Property
    Public WriteOnly Property AltezzaTrave() As Single
        Set(ByVal value As Single)
            BEAMT = value
        End Set
    End Property
    Public WriteOnly Property PesoSpecificoTrave() As Single
        Set(ByVal value As Single)
            UNITWT = value
        End Set
    End Property
    Public WriteOnly Property AddSk As Single
        Set(ByVal value As Single)
            Dim nSk As Int16
            ' Appends from index 1, leaving index 0 unused, so calls must follow node order 1 to
            ' NM+1. The pile formulas in SPRING read Sk up to NM+1.
            nSk = UBound(Sk) + 1
            ReDim Preserve Sk(nSk)
            Sk(nSk) = value * FattConvPesi
        End Set

    End Property
    Public WriteOnly Property MetodoCalcoloKs As AutoreKs
        Set(ByVal value As AutoreKs)
            MetodoKs = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the whole analysis on the data already supplied; NP is the DOF count, two per node for
    ''' NM+1 nodes.
    ''' </summary>
    Public Sub CalcolaPalo()
        NP = NM * 2 + 2

        Dim i, j, k, l, iprop As Integer, iw As Integer
        Dim Isize As Integer = NP * 4
        ReDim PSAVE(NP, Nlc)


        ' Index 0 of ksValore is unused, so the upper bound equals the number of overrides added.
        NRC = UBound(ksValore)
        Dim DIAM(5) As Single
        ReDim B(NM), t(NM)
        Dim Sngl(Isize) As Single
        ReDim stiff(Isize), Sprng(NM + 1), npe(NM + 1, 4), Esats(NM + 1, 8)
        Dim ipl(20) ' Integer To indicate which loads consider Each line of table P
        Dim Xinpt(2, 5) As Single
        If imet > 0 Then iprop = 2

        For l = 1 To 5
            DIAM(l) = Xinpt(iprop, l)
        Next
        If jtsoil <= 0 Then jtsoil = 1

        '' end of INPUT

        iw = 4 * NP ' array width
        j = 0
        i = 0

        '' beginning lithe input data
        Call INPUTA(NM, ITYPE, IINPT, PWIDT, BEAMW, BEAMT, xi)
        Call Load(NP, NM, Nnzp, Nlc, Nonlin, ITYPE, UNITWT)
        Call SPRING(NM, ITYPE, jtsoil, NRC, ASMOLLA, BS, EXPO, Redfac)
        Call Bstif(Isize, NM, e)

        ' Keeps the bare assembled stiffness without springs or constraints, because Modif and
        ' Solv1 overwrite stiff in place. Each nonlinear pass restarts from this copy.
        If Nonlin > 0 Then
            For k = 1 To Isize
                Sngl(k) = stiff(k)
            Next
        End If

' Each pass adds springs and constraints, then solves. CHECK sets i back to zero when no new
' spring has yielded; otherwise i counts passes, and beyond Ncyc the routine exits with a message
' before Force, so OutNode is not refreshed.
AvanteNonLin:
        Call Modif(NP, NM, Nlc, Nzx, i, 1)
        Call Solv1(stiff, P, NP, Nlc, 4, Isize)

        If Nonlin > 0 Then
            Call CHECK(NP, NM, jtsoil, ITYPE, i, j, Xmax)

            'nodo inizio 0  i = Nodo iterazione     Nodo = N- nodo fine palo ossia NM

            If i > 0 Then
                If i > Ncyc Then
                    MsgBox("NUMIterazioni", vbInformation)
                    Exit Sub
                End If
                For k = 1 To Isize
                    stiff(k) = Sngl(k)
                Next
                GoTo AvanteNonLin
            End If
        End If

        ' At this point P holds the converged displacements for every load case.
        Call Force(NM, Nlc, imet)


    End Sub
    ''' <summary>
    ''' Copies each element's thickness and width, then takes or computes its moment of inertia and
    ''' numbers its DOFs.
    ''' </summary>
    Private Sub INPUTA(ByRef NM As Object, ByRef ITYPE As Object, ByRef IINPT As Object, ByRef PWIDT As Object,
                       ByRef BEAMW As Object, ByRef BEAMT As Object, ByRef xi() As Single)
        Dim i, l As Integer

        'read in shape of pile or beam
        ReDim XINER(NM)
        For l = 1 To NM
            t(l) = BEAMT
            If (BEAMW > 0.01) Then B(l) = BEAMW
            If (PWIDT > 0.01) Then B(l) = PWIDT
            If IINPT = 1 Then XINER(l) = xi(l)
        Next l

        If (XINER(1) = 0) Then
            For l = 1 To NM
                If (ITYPE = 0) Then
                    ' Rectangular beam section: b*t^3/12.
                    XINER(l) = B(l) * t(l) ^ 3 / 12
                ElseIf ITYPE = 1 Then
                    ' For a pile, B is used as the diameter of a circular section, pi*d^4/64, with
                    ' 0.0491 approximating pi/64.
                    XINER(l) = 0.0491 * B(l) ^ 4
                End If
            Next l
        End If

        'read in distinct nodes at the end of each element
        'j = nodes to the left of the element
        'j=j+1 = nodes to the right of the element
        i = 1
        ' Adjacent elements share two DOFs: element l uses 2l-1 to 2l+2, so element 3 gets 5, 6, 7
        ' and 8.
        For l = 1 To NM
            npe(l, 1) = i
            npe(l, 2) = i + 1
            npe(l, 3) = i + 2
            npe(l, 4) = i + 3
            i = i + 2
        Next
    End Sub
    ''' <summary>
    ''' Adds beam self weight to the lateral rows, totals it per load case in SUMP, then snapshots P
    ''' into PSAVE.
    ''' </summary>
    Private Sub Load(ByRef NP As Integer, ByRef NM As Integer, ByRef Nnzp As Object, ByRef Nlc As Integer,
                     ByRef Nonlin As Integer, ByRef ITYPE As Integer, ByRef UNITWT As Single)
        Dim Nivo, i, j, k, m
        Dim ForzaNodo, PP As Single
        ReDim SUMP(Nlc)
        For k = 1 To Nlc
            SUMP(k) = 0
        Next k

        ' nodal forces
        ' from soil weight
        If (ITYPE = 0) And UNITWT > 0 Then
            m = 1
            For i = 2 To NP Step 2 'twice the number of nodes
                ' Half of an element's weight goes to each end node. Interior nodes also receive
                ' PP, the half from the element above. Example: NM=2, H=1, B=1, t=0.5, UNITWT=24
                ' gives 6, 12 and 6 at the three nodes, with a total of 24.
                ForzaNodo = H(m) * B(m) * t(m) * UNITWT * 0.5 'node 1
                If i = 2 Or i = NP Then
                    For k = 1 To Nlc
                        P(i, k) = P(i, k) + ForzaNodo
                        SUMP(k) = SUMP(k) + ForzaNodo
                    Next k
                Else
                    For k = 1 To Nlc


                        P(i, k) = P(i, k) + ForzaNodo + PP
                        SUMP(k) = SUMP(k) + ForzaNodo + PP
                    Next k
                End If



                m = m + 1
                ' Keeps m at NM so the last node, i = NP, receives half of element NM.
                If (m > NM) Then m = NM
                PP = ForzaNodo
            Next i
        End If
        ' The snapshot holds the AddCarichi loads plus self weight, before any constraint is
        ' applied.
        For k = 1 To Nlc
            For j = 1 To NP
                'store non-adjusted values in seperable p array
                PSAVE(j, k) = P(j, k)
            Next j
        Next k
        If (Nonlin > 0) Then
            Nivo = NP / 2
            For i = 1 To Nivo
                j = 2 * i
            Next
        End If

    End Sub


    ''' <summary>
    ''' Splits each element's soil modulus into shares at its two end nodes (Kstar), then sums them
    ''' into one spring stiffness per node in Sprng. The local NP here is the node count NM+1, not
    ''' the DOF count.
    ''' </summary>
    Private Sub SPRING(ByRef NM As Integer, ByRef ITYPE As Integer, ByRef jtsoil As Integer, ByRef NRC As Integer,
                       ByRef ASMOLLA As Single, ByRef BS As Single, ByRef EXPO As Single, ByRef Redfac As Single)
        Dim i, J1 As Integer
        Dim NP As Integer 'uscita del numero di gradi di libertà

        For i = 1 To NM + 1
            Sprng(i) = 0
        Next
        Dim Kstar(NM + 1, 2)
        ' For a beam, modulus ASMOLLA is uniform: each end takes B*H*ASMOLLA/2, doubled at the
        ' outer ends of the first and last elements.
        If ITYPE = 0 Then 'trave
            For i = 1 To NM
                Sk(i) = ASMOLLA
                If i = NM Then Sk(i + 1) = ASMOLLA
                Kstar(i, 1) = B(i) * H(i) * ASMOLLA / 2
                Kstar(i, 2) = Kstar(i, 1)
                'valido solo per sabbia homogeneous
                If i = 1 Then Kstar(i, 1) = 2 * Kstar(i, 1)
                If i = NM Then Kstar(i, 2) = Kstar(i, 2) * 2
            Next
        Else

            ' Overrides from AddKsAssegnato replace Sk before use, so GetKs reports them after
            ' CalcolaPalo.
            If NRC > 0 Then
                For J1 = 1 To NRC
                    Sk(KsNodo(J1)) = ksValore(J1)
                Next
            End If

            For i = 1 To NM

                If i > jtsoil - 1 Then
                    If i <> NM Then
                        ' Quadratic weighting of three nodal moduli. With uniform Sk=1000, H=1 and
                        ' B=0.5, each share is 0.5*(7+6-1)*1000/24 = 250, half of H*B*Sk. Uses
                        ' Sk(i+2), so Sk needs entries up to NM+1.
                        Kstar(i, 1) = H(i) * B(i) * (7 * Sk(i) + 6 * Sk(i + 1) - Sk(i + 2)) / 24 'new formulation where sk is unit kN/m3 e quindi no per e'deltaAkl 
                        Kstar(i, 2) = H(i) * B(i) * (3 * Sk(i) + 10 * Sk(i + 1) - Sk(i + 2)) / 24 'new formulation
                        ' Only the top share of the first soil element is scaled by Redfac.
                        If i = jtsoil Then Kstar(i, 1) = Redfac * Kstar(i, 1)
                    Else
                        ' The last element has no node below, so the weights are mirrored and use
                        ' Sk(i-1) instead.
                        Kstar(i, 1) = H(i) * B(i) * (3 * Sk(i + 1) + 10 * Sk(i) - Sk(i - 1)) / 24   'new formulation
                        Kstar(i, 2) = H(i) * B(i) * (7 * Sk(i + 1) + 6 * Sk(i) - Sk(i - 1)) / 24  'new formulation
                    End If

                End If
            Next
        End If

        ' calculate the equivalent force, to be used in eq(35)
        ' for the press included in the simulation.
        ' NOTE: membrane forces are eliminated from the spring matrix.
        ' loading condition
        ' xpress: unit soil strength (no for peak soil)
        ' =0 if no soil is present
        For i = 1 To NM + 1
            Sprng(i) = 0
        Next

        i = jtsoil
        NP = NM + 1
        For i = jtsoil To NM + 1
            'non rimuovere le membrane forces se no scarica tutto i carichi su un solo punto del palo
            If i <> jtsoil Or i <> NP Then
                ' A node's spring combines the bottom share of the element above with the top
                ' share of the element below.
                Sprng(i) = Kstar(i - 1, 2) + Kstar(i, 1)
            Else
                If i = jtsoil Then Sprng(i) = Kstar(i, 1)
                If i = NP Then Sprng(i) = Kstar(i - 1, 2)
            End If
        Next
    End Sub

    'update input
    Public Sub AddKsAssegnato(ByRef Node As Short, ByRef Valore As Single) 'valore è k nel senso fisico
        ' Appends after the last entry, starting at index 1. Node is a node number from 1 to NM+1,
        ' and the value is converted with FattConvPesi.
        NRC = UBound(KsNodo) + 1
        ReDim Preserve KsNodo(0 To NRC), ksValore(0 To NRC)
        KsNodo(NRC) = Node
        ksValore(NRC) = Valore * FattConvPesi
    End Sub


    ''' <summary>
    ''' Builds each element's 4x4 stiffness as A*S*A' and adds its upper triangle to the band
    ''' storage.
    ''' </summary>
    Private Sub Bstif(ByRef isize As Integer, ByRef NM As Integer, ByRef e As Double)
        Dim i As Short, L1 As Short, k As Short, kk As Short
        'define easat matrix
        Dim easat(4, 2) As Single 'prima posizione matrice grandezza dipendente dalla lettera Bi = matrice alfai+bita*xi
        Dim easpri(2, 2) As Single
        Dim ero(2, 4) As Single
        Dim eroe(4, 4) As Single

        isize = NP * 4
        For i = 1 To isize
            stiff(i) = 0
        Next
        ' set up stress-strain matrix for section i
        ' pile element ----- main loop
        For L1 = 1 To NM      '' premessa rispetto a input esterno ogni elemento ha altezza propria sempre
            ' Column 1 of easat maps the left end moment and column 2 the right end moment onto
            ' the four DOFs: each rotation takes its own moment, and each lateral DOF takes
            ' +/-(M1+M2)/H as shear.
            easat(1, 1) = 1
            easat(1, 2) = 0
            easat(2, 1) = 1 / H(L1)
            easat(2, 2) = 1 / H(L1)
            easat(3, 1) = 0
            easat(3, 2) = 1
            easat(4, 1) = -1 / H(L1)
            easat(4, 2) = -1 / H(L1)
            ' calculate stiffiness matrix for central element
            easpri(1, 1) = 4 * e * XINER(L1) / H(L1)
            easpri(1, 2) = 0.5 * easpri(1, 1) 'corretto va bene

            easpri(2, 1) = easpri(1, 2)
            easpri(2, 2) = easpri(1, 1)
            ' calculate product of stiff matrix and 'a' matrix
            For i = 1 To 2
                For k = 1 To 4
                    ero(i, k) = 0
                    For kk = 1 To 2
                        ero(i, k) = ero(i, k) + easpri(i, kk) * easat(k, kk)
                    Next
                Next
            Next
            'calculated eroe matrix = a' k' a 4 x 4 matrix
            kk = 0
            For i = 1 To 2
                For k = 1 To 4
                    kk = kk + 1
                    Esats(L1, kk) = ero(i, k) 'per ogni elemento mette i termini ke della matrice k dell'elemento



                Next
            Next
            ' eroe = A*ero. Example: EI=1000 and H=2 give eroe(1,1) = 4EI/H = 2000 and eroe(2,2) =
            ' 12EI/H^3 = 1500.
            For i = 1 To 4
                For k = 1 To 4
                    eroe(i, k) = 0
                    For kk = 1 To 2
                        eroe(i, k) = eroe(i, k) + easat(i, kk) * ero(kk, k)
                    Next
                Next
            Next

            ' construct band matrix from eroe matrix for element L1
            bandm(eroe, stiff, npe, L1)
        Next
    End Sub

    ' matrix bandwith
    Private Sub bandm(ByRef easat(,) As Single, ByRef stiff() As Single, ByRef npe(,) As Integer, ByRef i As Integer)
        Dim j As Integer
        Dim k As Integer
        Dim kk As Integer
        For j = 1 To 4
            k = (npe(i, j) - 1) * 4

            For kk = 1 To 4
                If (npe(i, kk) >= npe(i, j)) Then
                    Dim L As Integer = npe(i, kk) - npe(i, j) + 1
                    stiff(k + L) = stiff(k + L) + easat(j, kk)

                End If
            Next
        Next

    End Sub

    Private Sub Modif(ByRef NP As Object, ByRef NM As Object, ByRef Nlc As Object, ByRef Nzx As Object,
                      ByRef ICOUN As Object, ByRef jcoun As Object)
        Dim i, j, l, m, js, ind1, ind2, k, n, ii As Integer
        On Error Resume Next
        Dim NTOP As Integer, IND As Integer
        NTOP = NM + 1
        j = 1
        'modify diagional terms for soil spring supports now that
        'there is no spring want as we rn a separate simulation between support and soil in i-th node is
        IND = 2 * j
        ' Adds node i's spring to the diagonal of lateral DOF 2i. For example, node 3 maps to DOF
        ' 6 and stiff(21).
        For i = j To NTOP
            l = (IND - 1) * 4 + 1
            stiff(l) = stiff(l) + Sprng(i)
            IND = IND + 2
        Next
        'Rimuovere le forze orrizzotali e momento sinistra
        'make fixed end moment stiffness value zero


        ' formerly called "modif"
        ' for left end zero displacement...even for end at slope
        'cando sulla terza riga dispari i[2n-1]=u b annullo gli altri coefficienti di rigidezza


        If (Nzx > 0) Then
            ' For each constrained DOF n with value x, in every load case: the diagonal becomes 1,
            ' P(n) becomes x, and x times each coupling term moves to the right-hand side of rows
            ' n-3 to n+3. The solve then returns x exactly at n while the matrix stays symmetric.
            For ii = 1 To Nzx
                n = NXZERO(ii)
                l = (n - 1) * 4 + 1
                stiff(l) = 1
                For m = 1 To Nlc
                    P(n, m) = Xspec(ii)
                    For k = 2 To 4
                        ind1 = n + k - 1
                        If ind1 <= NP Then

                            P(ind1, m) = P(ind1, m) - stiff(l + k - 1) * Xspec(ii)
                        End If
                    Next
                    For k = 2 To 4
                        js = n - k + 1
                        ' ind2 addresses row n-k+1 at band offset k, which is column n.
                        ind2 = (n - k) * 4 + k
                        If js > 0 Then 'sistema
                            P(js, m) = P(js, m) - stiff(ind2) * Xspec(ii)
                        End If
                    Next
                Next
                ' Zeroes the band entries of row n and of column n, so DOF n no longer couples to
                ' its neighbours.
                For j = 2 To 4
                    stiff(l + j - 1) = 0
                    js = n - j
                    If js < 0 Then GoTo inc1
                    ind2 = js * 4 + j
                    stiff(ind2) = 0
inc1:
                Next
            Next

        End If

    End Sub


    ''' <summary>
    ''' Symmetric banded Gaussian elimination that uses only the upper band. For row j, each nonzero
    ''' a(j,c) gives COEF = a(j,c)/a(j,j); row c loses COEF times row j, COEF replaces a(j,c), and
    ''' the right-hand side of c is reduced. Back substitution then yields the unknowns in P for
    ''' every load case, and stiff is no longer a stiffness matrix.
    ''' </summary>
    Private Sub Solv1(ByRef stiff() As Single, ByRef P(,) As Single, ByRef NP As Integer, ByRef Nlc As Integer,
                      ByRef nband As Integer, ByRef isize As Integer)
        Dim i As Integer
        Dim j As Integer, k As Integer, L As Integer
        Dim jj As Integer, jk As Integer, j2 As Integer,
        mode As Integer, ind2 As Integer, multn As Integer
        Dim COEF As Single
        Dim ind3 As Integer, j1 As Integer, jl As Integer
        mode = 1
        ' mode tracks the position of the current diagonal, advancing by nband per row.
        For j = 1 To NP
            ind2 = j
            For j1 = 2 To nband
                jl = (j - 1) * nband + j1
                ind2 = ind2 + 1
                If stiff(jl) <> 0 Then
                    COEF = stiff(jl) / stiff(mode)
                    ind3 = 0
                    For jj = j1 To nband 'esegue ad ogni giro di loop from nband
                        ind3 = ind3 + 1
                        ' i addresses row ind2 at offset ind3, which is column j+jj-1, the same
                        ' column as jk.
                        i = (ind2 - 1) * nband + ind3
                        jk = (j - 1) * nband + jj
                        If stiff(jk) <> 0 Then stiff(i) = stiff(i) - COEF * stiff(jk)
                    Next
                    stiff(jl) = COEF
                    For L = 1 To Nlc
                        P(ind2, L) = P(ind2, L) - COEF * P(j, L)
                    Next
                End If


            Next
            For L = 1 To Nlc
                P(j, L) = P(j, L) / stiff(mode)
            Next
            mode = mode + nband
        Next
        ' The last row needs only the division already done; the pass runs upward, subtracting
        ' stored factors times unknowns already found.
        For j2 = NP - 1 To 1 Step -1
            multn = (j2 - 1) * nband
            For jj = 2 To nband
                jk = multn + jj
                For L = 1 To Nlc
                    If stiff(jk) <> 0 Then

                        P((j2), L) = P((j2), L) - stiff(jk) * P((j2 + jj - 1), L)
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Tests only load case 1 displacements from the soil node down, but restores every load
    ''' column. A yielded spring is zeroed in Sprng and replaced by a constant force in PSAVE.
    ''' </summary>
    Private Sub CHECK(ByRef NP As Integer, ByRef NM As Integer, ByRef jtsoil As Integer, ByRef ITYPE As Integer,
                      ByRef ICOUN As Integer, ByRef Lcoun As Integer, ByRef Xmax As Single)
        Dim DeltaX As Single, COFF As Object, L As Integer, Lmax As Integer, Xover As Single
        Dim Savex As Integer, k As Integer
        Savex = 0
        ' Lcoun arrives holding the count from the previous pass. Zeroed springs stay zero, so
        ' later passes count them again but add 0 force, which makes the count cumulative.
        If ICOUN > 0 Then Savex = Lcoun
        Lcoun = 0

        Lmax = NM + 1
        Xover = 2 * Xmax
        For L = jtsoil To Lmax

            COFF = -1 'Cof = coefficiente della sucetta
            If ITYPE > 0 Then
                ' For a pile, displacement <= -Xmax gives COFF=+1, displacement above Xmax keeps
                ' COFF=-1, and anything in between is left unchanged.
                DeltaX = P(2 * L, 1) + Xmax
                If DeltaX <= 0 Then 'Delta sucetta
                    COFF = 1
                ElseIf DeltaX <= Xover Then
                    GoTo inc0
                End If
            Else
                ' For a beam, negative displacement drops the spring with no replacement force.
                If P(2 * L, 1) < 0 Then
                    Sprng(L) = 0
                    Lcoun = Lcoun + 1
                    GoTo inc0
                End If


                If P(2 * L, 1) <= Xmax Then GoTo inc0
            End If
            ' Caps the spring force at its limit. Example: Xmax=0.01 and Sprng=5000 with
            ' displacement 0.03 add -50 to that node's lateral load.
            DeltaX = COFF * Xmax * Sprng(L) 'ASSEGNAMENTO
            PSAVE(2 * L, 1) = PSAVE(2 * L, 1) + DeltaX 'dal momento che non lavora a tesnioone nella step iniziale di bowles
            SUMP(1) = SUMP(1) + DeltaX
            Sprng(L) = 0
            Lcoun = Lcoun + 1
inc0:
        Next L

        ' Converged when no further spring has yielded since the previous pass; a zero ICOUN ends
        ' the loop in CalcolaPalo.
        If Lcoun <= Savex Then
            ICOUN = 0
            Exit Sub
        End If
        Savex = Lcoun
        ICOUN = ICOUN + 1
        ' Restores the loads, including the new forces; Modif reapplies the constraints on the
        ' next pass.
        For L = 1 To NP
            For k = 1 To Nlc
                P(L, k) = PSAVE(L, k)
            Next k
        Next L

    End Sub
    ''' <summary>
    ''' Turns the solved displacements into moments, shear, spring reactions and pressures for each
    ''' node and load case.
    ''' </summary>
    Private Sub Force(ByRef NM As Integer, ByRef Nlc As Integer, ByRef imet As Integer)
        Dim NT As Object = 12
        If imet > 0 Then NT = 1000
        Dim M1 As Single, M2 As Single, ForzaNodo As Single, m As Integer, k As Single, I As Integer, SP As Single
        Dim Il As Integer, V As Integer, Ns As Integer
        Dim Pr As Single, SKPRIN(2) As Single 'provvisoria
        Dim KK As Integer
        ReDim OutNode(NM + 1, Nlc)
        For k = 1 To Nlc
            m = 0
            SP = 0
            For I = 1 To NM
                m = m + 1
                Ns = 2 * m - 1 'jnodo corrente sx

                V = 0
                ' SKPRIN(1) and SKPRIN(2) are the element's left and right end moments, each row
                ' of Esats dotted with the element's four displacements.
                For KK = 1 To 2
                    SKPRIN(KK) = 0
                    For Il = 1 To 4
                        Ns = npe(I, Il)
                        V = V + 1
                        SKPRIN(KK) = SKPRIN(KK) + Esats(I, V) * P(Ns, k)
                    Next
                Next

                ' Here M1 and M2 hold the left node's rotation and lateral displacement, not
                ' moments.
                M1 = P(npe(I, 1), k) 'Rotazioni sx
                M2 = P(npe(I, 2), k)
                ForzaNodo = M2 * Sprng(m)
                SP = SP + ForzaNodo
                ' Pressure is displacement times the nodal modulus, while the reaction uses the
                ' integrated spring Sprng.
                Pr = M2 * Sk(m)
                'scrittura in OutputNode
                With OutNode(I, k)
                    .Initialize()
                    .M1 = SKPRIN(1)
                    ' Shear is (left moment + right moment)/H; for example, moments 10 and 6 with
                    ' H=2 give 8.
                    .t1 = (SKPRIN(1) + SKPRIN(2)) / H(I)
                    .ReazMolla = ForzaNodo 'è la reazione che ottengo dalla molla
                    .Rotazione = M1
                    .AbbaS = M2
                    .press = Pr
                    .MatriceP(1) = PSAVE(npe(I, 1), k)
                    .MatriceP(2) = PSAVE(npe(I, 2), k)

                End With

            Next I

            m = m + 1
            Ns = 2 * m - 1
            M1 = P(npe(NM, 3), k)
            M2 = P(npe(NM, 4), k)

            ForzaNodo = M2 * Sprng(m)
            SP = SP + ForzaNodo
            Pr = M2 * Sk(m)
            With OutNode(I, k)
                .Initialize()
                .M1 = SKPRIN(2)
                .ReazMolla = ForzaNodo 'è la reazione che ottengo dalla molla
                .Rotazione = M1
                .AbbaS = M2
                .press = Pr
                .MatriceP(1) = PSAVE(npe(NM, 3), k)
                .MatriceP(2) = PSAVE(npe(NM, 4), k)
            End With

        Next k

    End Sub

    ''' <summary>
    ''' Starts at -100, so -100 is returned when Nlc is 0. Scans nodes 1 to NM+1 in every load case.
    ''' </summary>
    Public ReadOnly Property MaxSpostamento() As Single
        Get
            Dim Out, VV As Single
            Dim I, Il, m As Short
            Out = -100
            For I = 1 To Nlc
                Il = 0
                ' Nodes 1 to NM+1 are scanned.
                For m = 1 To NM + 1
                    Il = Il + 1
                    VV = Math.Abs(OutNode(Il, I).AbbaS)
                    If VV > Out Then Out = VV
                Next
            Next I
            MaxSpostamento = Out
        End Get
    End Property

    Public ReadOnly Property MaxPress() As Single
        Get
            Dim Out, VV As Single
            Dim I, Il, m As Short
            Out = -100
            For I = 1 To Nlc
                Il = 0
                For m = 1 To NM + 1
                    Il = Il + 1
                    VV = Math.Abs(OutNode(Il, I).press)
                    If VV > Out Then Out = VV
                Next
            Next I
            MaxPress = Out
        End Get
    End Property

    ''' <summary>
    ''' Scans only elements 1 to NM-1, so the last element and the tip are not included.
    ''' </summary>
    Public ReadOnly Property MaxTaglio() As Single
        Get
            Dim Out, VV As Single
            Dim N1, I, m As Short
            Out = -100
            For I = 1 To Nlc
                N1 = 0
                For m = 1 To NM - 1
                    N1 = N1 + 1
                    VV =
                    Math.Abs(OutNode(N1, I).t1)
                    If VV > Out Then Out = VV
                Next
            Next I

            MaxTaglio = Out
        End Get
    End Property
    ''' <summary>
    ''' Same range as MaxTaglio: elements 1 to NM-1.
    ''' </summary>
    Public ReadOnly Property MaxMomento() As Single
        Get
            Dim Out, VV As Single
            Dim I, Il, m As Short
            Out = -100
            For I = 1 To Nlc
                Il = 0
                For m = 1 To NM - 1
                    Il = Il + 1
                    VV = Math.Abs(OutNode(Il, I).M1)
                    If VV > Out Then Out = VV
                Next
            Next I
            MaxMomento = Out
        End Get
    End Property
    Public ReadOnly Property LunghezzaTotale() As Single
        Get
            Dim LL As Single = 0
            Dim m As Short
            For m = 1 To NM
                LL = LL + H(m)
            Next m
            LunghezzaTotale = LL
        End Get
    End Property
    ''' <summary>
    ''' Sums the lengths of the elements above the soil node, measured from node 1.
    ''' </summary>
    Public ReadOnly Property SporgenzaPaloTerreno() As Single
        Get
            Dim LL As Single = 0
            Dim m As Short
            For m = 1 To jtsoil - 1
                LL = LL + H(m)
            Next m
            SporgenzaPaloTerreno = LL
        End Get
    End Property

    'update input
    Public Sub AddCarichi(ByVal Valore As Single, ByRef Nodo As Short, ByRef Condizione As Short, ByRef Tipo As CTipocarico)
        If NM = 0 Then
            MsgBox("NooDEFINITO", vbInformation)
            Exit Sub
        End If
        Dim Nodo1 As Short
        If Tipo = CTipocarico.Coppia Then
            Nodo1 = 2 * Nodo - 1
        ElseIf Tipo = CTipocarico.ForzaOrizzontale Then
            Nodo1 = 2 * Nodo
        End If
        P(Nodo1, Condizione) = P(Nodo1, Condizione) + Valore * FattConvForze
    End Sub
    ''' <summary>
    ''' H is sized by NumeroElementi, which must be set first.
    ''' </summary>
    Public Sub AddAltezzaElementi(ByRef Elemento As Short, ByRef Altezza As Single)
        If UBound(H) = 0 Then
            MsgBox("ElementiNoDefiniti", vbInformation)
            Exit Sub
        End If
        H(Elemento) = Altezza
    End Sub
    Public Sub AddInerziaElementi(ByRef Elemento As Short, ByRef Inerzia As Single)
        If UBound(H) = 0 Then
            MsgBox("ElementiNoDefiniti", vbInformation)
            Exit Sub
        End If
        xi(Elemento) = Inerzia
    End Sub

    ''' <summary>
    ''' Appends a constraint from index 1: a displacement targets DOF 2n and a rotation DOF 2n-1.
    ''' The value is stored without unit conversion.
    ''' </summary>
    Public Sub AddCondizioniContorno(ByRef Nodo As Short, ByRef Tipo As cTipoCondizione, ByRef value As Single)
        If NM = 0 Then
            MsgBox("NooDEFINITO", vbInformation)
            Exit Sub
        End If
        Dim Npuntivincoli As Int16
        Npuntivincoli = UBound(NXZERO) + 1
        ReDim Preserve NXZERO(Npuntivincoli), Xspec(Npuntivincoli)
        If Tipo = cTipoCondizione.Spostamtox Then
            NXZERO(Npuntivincoli) = 2 * Nodo
        ElseIf Tipo = cTipoCondizione.Rotazione Then
            NXZERO(Npuntivincoli) = 2 * Nodo - 1
        End If
        Xspec(Npuntivincoli) = value

    End Sub

    ' cerca assegnando nome
    ' cerca assegnando posizione spaziale
    Public Function GetNode(ByRef Node As Integer, ByRef CombinazioneCarico As Integer, ByRef M1 As Single, ByRef m2 As Single, ByRef t1 As Single, ByRef ReazMolla As Single,
                            ByRef Rotazione As Single, ByRef Spostamento As Single, ByRef Pressione As Single, ByRef CoppiaApplicata As Single,
                            ByRef ForzaApplicata As Single, ByRef SyForce As SystemForce, ByRef SyPress As SystemPress) As Single
        ' Converts internal kN-based results back to the requested units. Forces, moments,
        ' reaction and applied loads use KForce, pressure uses KPress, and rotation and
        ' displacement stay unconverted. Example: 2 kN requested in kg gives 203.94.
        Dim KForce, KPress As Single
        Select Case SyForce
            Case SystemForce.S_Kg
                KForce = 101.97
            Case SystemForce.S_KN
                KForce = 1
            Case SystemForce.S_TONNELLATE
                KForce = 0.10197
        End Select
        Select Case SyPress
            Case SystemPress.S_KgsuCMq
                KPress = 0.010197
            Case SystemPress.S_KgsuMq
                KPress = 101.97
            Case SystemPress.S_KNsuMq
                KPress = 1
            Case SystemPress.S_TSUMQ
                KPress = 0.10197
        End Select
        With OutNode(Node, CombinazioneCarico)
            M1 = .M1 * KForce
            t1 = .t1 * KForce
            ReazMolla = .ReazMolla * KForce
            Rotazione = .Rotazione
            Spostamento = .AbbaS
            Pressione = .press * KPress
            CoppiaApplicata = .MatriceP(1) * KForce
            ForzaApplicata = .MatriceP(2) * KForce
        End With
    End Function

    Function FindNode(ByRef x As Single, ByRef y As Single) As Short
        Dim NX As Short, Disty As Single, I As Short
        Dim nodo1 As Short
        NX = NM + 1
        ' v(I) is node I's elevation, Otpy minus the lengths of the elements above it; H(0) is the
        ' first term added.
        Dim v(NX) As Single, ii As Short
        ReDim v(NX)
        Disty = 0
        v(1) = 0
        For I = 1 To NX
            ii = I - 1
            Disty = Disty + H(ii)
            v(I) = Otpy - Disty
        Next
        'Ricerca dei diversi nodi
        For I = 1 To NX
            If x > Otpx - 0.5 And x < Otpx + 0.5 Then

                If y > v(I) - 0.1 And y < v(I) + 0.1 Then
                    nodo1 = I
                    Exit For
                End If
            End If
        Next
        FindNode = nodo1
    End Function

    Public Function GetKs(ByRef Node As Short) As Single
        GetKs = Sk(Node)
    End Function

    ''' <summary>
    ''' Sets the factors that convert input into kN, kN/m2 and kN/m3. Example: 2 t becomes 19.6133
    ''' kN, and 1 kg/cm2 becomes 98.0665 kN/m2.
    ''' </summary>
    Public Sub Init(ByRef License As String, ByRef SyForce As SystemForce, ByRef SyPress As SystemPress, ByRef SyPesi As SystemPesi)
        Select Case SyForce
            Case SystemForce.S_Kg
                FattConvForze = 0.00980665 'da Kg*da N
            Case SystemForce.S_KN
                FattConvForze = 1
            Case SystemForce.S_TONNELLATE
                FattConvForze = 9.80665 'da t in N
        End Select
        Select Case SyPress
            Case SystemPress.S_KgsuCMq
                FattConvPress = 98.0665 'da Kg*da N

            Case SystemPress.S_KgsuMq
                FattConvPress = 0.00980665 'da Kg*da N
            Case SystemPress.S_KNsuMq
                FattConvPress = 1
            Case SystemPress.S_TSUMQ
                FattConvPress = 9.80665 'da t in N
        End Select
        Select Case SyPesi
            Case SystemPesi.S_KGSUCMC
                FattConvPesi = 9806.65 'peso specifico in newton su metro cubo newton su metroquadro
            Case SystemPesi.S_KGSUMC
                FattConvPesi = 0.00980665
            Case SystemPesi.S_KNSUMC
                FattConvPesi = 1
            Case SystemPesi.S_TONNELLATESUMC
                FattConvPesi = 9.80665
        End Select


    End Sub

End Class
