' Samples plane curves defined by the control points in Pi into the array Pc, which the caller
' allocates; UBound(Pc) sets how many equal steps the parameter u takes across [0,1], and
' UBound(Pi) sets the degree or the segment count. Bezier_C, Bezier and Bezier_P evaluate the same
' Bezier curve but form the Bernstein weights in different ways. B_Spline builds a clamped knot
' vector and Cox–de Boor basis through B_Basis. C_Spline and T_Spline first solve for per-point
' values with Find_CCof or Find_TCof, both through TRIDAG, and then evaluate each segment. Pc must
' be dimensioned before the call.
Imports System.Runtime.InteropServices

''' <summary>
''' ProgId gives the class the identifier that COM clients use to create it.
''' </summary>
<ProgId("Spiline_NET.Spiline")>
Public Class Spiline
   'Implementazione SPLINE
    ' Metodi SPLINE Bernstein
    ' Interpolation Function
    ' Bezier in Bernstein notation (1)
    Public Sub Bezier_C(ByRef Pi() As Delaunay.POINTAPIX, ByRef Pc() As Delaunay.POINTAPIX)
        Dim i As Integer, k As Integer
        Dim N As Integer, NP As Integer, u As Double, B As Double

        N = UBound(Pi)
        NP = UBound(Pc)
        For i = 0 To NP
            u = CDbl(i) / CDbl(NP)
            Pc(i).x = 0.0#
            Pc(i).y = 0.0#
            For k = 0 To N
                ' Prodotto(N, k+1) is N!/k! and Prodotto(N-k, 2) is (N-k)!, so B is the binomial
                ' weight C(N,k)·u^k·(1-u)^(N-k); for N=3, k=1 the factor is 6/2 = 3. Endpoints
                ' come out exact because 0^0 evaluates to 1.
                B = Prodotto(N, k + 1) * u ^ k * (1 - u) ^ (N - k) / (Prodotto(N - k, 2))
                Pc(i).x = Pc(i).x + Pi(k).x * B
                Pc(i).y = Pc(i).y + Pi(k).y * B
            Next
        Next
    End Sub

    ' Bezier in [0,1] (2)
    Public Sub Bezier(ByRef Pi() As Delaunay.POINTAPIX, ByRef Pc() As Delaunay.POINTAPIX)
        Dim i As Integer, k As Integer
        Dim N As Integer, NP As Integer, u As Double, a As Double, c As Double
        Dim b As Double, h As Double

        N = UBound(Pi)
        NP = UBound(Pc)
        ' The endpoints are copied directly because the curve passes through the first and last
        ' control points, and because the inner loop divides by c = 1-u, which would be zero at
        ' u=1.
        Pc(0).x = Pi(0).x
        Pc(0).y = Pi(0).y
        For i = 1 To NP - 1
            u = CDbl(i) / CDbl(NP)
            c = 1.0# - u
            ' a starts as (1-u)^N and is divided by c on every step, while b is multiplied by u,
            ' so at term k they hold (1-u)^(N-k) and u^k without a power call inside the loop.
            a = c ^ N
            b = 1.0#
            Pc(i).x = 0.0#
            Pc(i).y = 0.0#
            For k = 0 To N
                h = Prodotto(N, k + 1) * b * a / (Prodotto(N - k, 2))
                Pc(i).x = Pc(i).x + Pi(k).x * h
                Pc(i).y = Pc(i).y + Pi(k).y * h
                b = b * u
                a = a / c
            Next
        Next
        Pc(NP).x = Pi(N).x
        Pc(NP).y = Pi(N).y
    End Sub

    ' Bezier in [0,1]  bernstein (3)
    Public Sub Bezier_P(ByRef Pi() As Delaunay.POINTAPIX, ByRef Pc() As Delaunay.POINTAPIX)
        Dim i As Integer, k As Integer
        Dim N As Integer, NP As Integer, u As Double
        Dim COEF As Double, i1 As Double, JUMP As Double
        Dim NMi As Integer, KJ As Integer, KB As Integer

        N = UBound(Pi)
        NP = UBound(Pc)
        For k = 0 To NP - 1
            u = CDbl(k) / CDbl(NP)
            i1 = 1.0#
            ' i1 and JUMP are updated after COEF takes them, so for term i they hold u^i and
            ' (1-u)^(N-i); at k=0, u is 0 and the division by 1-u is by 1.
            JUMP = (1 - u) ^ N
            Pc(k).x = 0.0#
            Pc(k).y = 0.0#
            For i = 0 To N
                KJ = N
                KB = i
                NMi = N - i
                COEF = i1 * JUMP
                i1 = i1 * u
                JUMP = JUMP / (1 - u)
                ' Multiplies in N! one factor at a time while dividing out i! and (N-i)! as
                ' factors remain, which keeps the running value near the final binomial; for N=3,
                ' i=1 the steps are ×3, ÷2, ×2, ×1, giving 3.
                Do While KJ >= 1
                    COEF = COEF * KJ
                    KJ = KJ - 1
                    If KB > 1 Then
                        COEF = COEF / KB
                        KB = KB - 1
                    End If
                    If NMi > 1 Then
                        COEF = COEF / NMi
                        NMi = NMi - 1
                    End If
                Loop
                Pc(k).x = Pc(k).x + Pi(i).x * COEF
                Pc(k).y = Pc(k).y + Pi(i).y * COEF
            Next
        Next
        Pc(NP).x = Pi(N).x
        Pc(NP).y = Pi(N).y
    End Sub

    ''' <summary>
    ''' Returns the product of the integers N1 through N2, or 1 when N1 &gt; N2, so with the default
    ''' N1 = 2 the result is N2!.
    ''' </summary>
    Public Function Prodotto(ByVal N2 As Integer, Optional ByVal N1 As Integer = 2) As Double
        Dim x As Double, c As Integer

        x = 1.0#
        For c = N1 To N2
            x = x * c
        Next
        Prodotto = x
    End Function

    ' B-Spline(4)
    Public Sub B_Spline(ByRef Pi() As Delaunay.POINTAPIX, ByVal NK As Integer, ByRef Pc() As Delaunay.POINTAPIX)
        Dim i As Integer, k As Integer
        Dim N As Integer, u As Double
        Dim bn() As Object
        Dim NP As Integer, NM As Double
        Dim pr As Double

        N = UBound(Pi)
        NP = UBound(Pc)
        pr = 0.0000001#
        ' NK is the spline order, and NM = N - NK + 2 is the largest knot value that B_Basis
        ' places, so u = k/NP·NM walks across the whole knot range; for N=4, NK=3, NM is 3.
        NM = N + 1 - NK + 1
        ReDim bn(N + 1)
        Pc(0).x = Pi(0).x
        Pc(0).y = Pi(0).y
        For k = 1 To NP - 1
            u = (k / CDbl(NP)) * NM
            If Math.Abs(u - (N + NK - 2)) <= pr Then
                Pc(k).x = Pi(N).x
                Pc(k).y = Pi(N).y
            Else
                B_Basis(N, u, NK, bn)
                Pc(k).x = 0.0#
                Pc(k).y = 0.0#
                For i = 0 To N
                    Pc(k).x = Pc(k).x + bn(i) * Pi(i).x
                    Pc(k).y = Pc(k).y + bn(i) * Pi(i).y
                Next
            End If
        Next
        ' The final sample is set to the last control point because B_Basis uses half-open spans
        ' (u < KN(i+1)). At the top knot no order-1 basis is 1, so the sum would collapse to 0,0.
        Pc(NP).x = Pi(N).x
        Pc(NP).y = Pi(N).y
    End Sub

    ' *****************CALCOLO BASIS****************
    ' ************************************************
    Private Sub B_Basis(ByVal NPI_1 As Integer, ByVal u As Double, ByVal K As Integer, ByRef bn() As Object)
        Dim i As Integer, j As Integer
        Dim DB() As Object, KN() As Object
        Dim A As Double, B As Double, DC As Double, d As Double
        Dim C1 As Double, C2 As Double
        ReDim DB(NPI_1 + 1)

        ' Builds a clamped knot vector: K zeros, then 1, 2, … for indices K..NPI_1, then NPI_1-K+2
        ' repeated. For NPI_1=4, K=3 this gives 0,0,0,1,2,3,3,3,3, one entry longer than the
        ' recurrence reads.
        ReDim KN(NPI_1 + K + 1)
        For i = 0 To NPI_1 + K + 1
            If i < K Then
                KN(i) = 0.0#
            End If
            If (i >= K And i <= NPI_1) Then
                KN(i) = CDbl(i - K + 1)
            End If
            If i > NPI_1 Then
                KN(i) = CDbl(NPI_1 - K + 2)
            End If
        Next

        ' Order-1 basis: DB(i) is 1 only on the knot span that contains u.
        For i = 0 To NPI_1
            DB(i) = 0.0#
            If (u >= KN(i)) And (u < KN(i + 1)) Then
                DB(i) = 1.0#
            End If
            If (KN(i) = 0.0#) And (KN(i + 1) = 0.0#) Then
                DB(i) = 0.0#
            End If
        Next

        ' Cox–de Boor recurrence raising the order from 2 to K. A zero-width knot span makes its
        ' term 0 instead of dividing by zero, and bn is copied back into DB so that each order
        ' builds on the previous one.
        For j = 2 To K
            For i = 0 To NPI_1
                A = (u - KN(i)) * DB(i)
                DC = KN(i + j - 1) - KN(i)
                If DC = 0.0# Then
                    C1 = 0.0#
                Else
                    C1 = A / DC
                End If
                B = (KN(i + j) - u) * DB(i + 1)
                d = KN(i + j) - KN(i + 1)
                If d = 0.0# Then
                    C2 = 0.0#
                Else
                    C2 = B / d
                End If
                bn(i) = C1 + C2
            Next
            For i = 0 To NPI_1
                DB(i) = bn(i)
            Next
        Next
    End Sub

    ' %C-Spline MATRIX NOTATION (5)
    Public Sub C_Spline(ByRef Pi() As Delaunay.POINTAPIX, ByRef Pc() As Delaunay.POINTAPIX)
        Dim i As Integer, k As Integer
        Dim N As Integer, NS As Integer
        Dim cof(,) As Delaunay.POINTAPIX
        Dim u As Double, u1 As Double, n2 As Integer

        N = UBound(Pi)
        NS = UBound(Pc)
        ' Find_CCof receives the point count N+1 and returns cof(1..4, segment), which hold the
        ' constant, linear, quadratic and cubic coefficients of each segment.
        Find_CCof(Pi, N + 1, cof)
        Pc(0).x = Pi(0).x
        Pc(0).y = Pi(0).y
        n2 = NS - 1
        For k = 1 To n2
            u = k / CDbl(NS)
            ' Each of the N segments covers a parameter width of 1/N. For N=4 and u=0.6, i is 3,
            ' u1 is 0.5 and the local offset is 0.1. The clamp keeps i from reaching N+1.
            i = Int(u * N) + 1
            If i > N Then
                i = N
            End If
            u1 = (i - 1) / N
            u = u - u1
            Pc(k).x = cof(4, i).x * u ^ 3 + cof(3, i).x * u ^ 2 + cof(2, i).x * u + cof(1, i).x
            Pc(k).y = cof(4, i).y * u ^ 3 + cof(3, i).y * u ^ 2 + cof(2, i).y * u + cof(1, i).y
        Next
        Pc(NS).x = Pi(N).x
        Pc(NS).y = Pi(N).y
    End Sub

    ' % TENSION Spline (6)
    Public Sub T_Spline(ByRef Pi() As Delaunay.POINTAPIX, ByVal VZ As Integer, ByRef Pc() As Delaunay.POINTAPIX)
        Dim i As Integer, k As Integer
        Dim N As Integer, NS As Integer
        Dim SIGMA As Double, SINSZ1 As Double, HH As Double, SIG2 As Double
        Dim u As Double, u1 As Double, xx As Double, v As Double
        Dim cof() As Delaunay.POINTAPIX

        N = UBound(Pi)
        NS = UBound(Pc)
        ' SIGMA is the tension; it must be nonzero because SIG2 divides by it.
        SIGMA = VZ
        Find_TCof(Pi, N + 1, cof, SIGMA)
        Pc(0).x = Pi(0).x
        Pc(0).y = Pi(0).y
        HH = 1.0# / N
        SINSZ1 = Sinh(SIGMA * HH)
        SIG2 = 1.0# / SIGMA / SIGMA
        For k = 1 To NS - 1
            u = k / CDbl(NS)
            i = Int(u * N) + 1
            If i > N Then
                i = N
            End If
            u1 = (i - 1) / N
            ' xx is the distance to the right end of segment i and v the distance to its left end.
            ' The sinh terms blend cof(i) and cof(i+1), and the linear terms make the curve equal
            ' Pi(i-1) at v=0 and Pi(i) at xx=0.
            xx = i / N - u
            v = u - u1
            Pc(k).x = cof(i).x * SIG2 * Sinh(SIGMA * xx) / SINSZ1 + (Pi(i - 1).x - cof(i).x * SIG2) * xx / HH
            Pc(k).x = Pc(k).x + cof(i + 1).x * SIG2 * Sinh(SIGMA * v) / SINSZ1 + (Pi(i).x - cof(i + 1).x * SIG2) * v / HH
            Pc(k).y = cof(i).y * SIG2 * Sinh(SIGMA * xx) / SINSZ1 + (Pi(i - 1).y - cof(i).y * SIG2) * xx / HH
            Pc(k).y = Pc(k).y + cof(i + 1).y * SIG2 * Sinh(SIGMA * v) / SINSZ1 + (Pi(i).y - cof(i + 1).y * SIG2) * v / HH
        Next
        Pc(NS).x = Pi(N).x
        Pc(NS).y = Pi(N).y
    End Sub

    ' % n+1 CONDITIONS (7)
    ' %‘Mr−2 = SIGMA^2(M(r+1) −2Mr+M(r−1))
    ' % M(0)=0; M(n)=0; M(1)=0; M(n-1)=0;
    Public Sub Find_TCof(ByRef Pi() As Delaunay.POINTAPIX, ByVal NPI As Integer, ByRef s() As Delaunay.POINTAPIX, ByVal z As Double)
        Dim i As Integer
        Dim A As Double, B As Double, C As Double, d As Double, E As Double
        Dim R() As Delaunay.POINTAPIX
        Dim DL() As Double, DM() As Double, DR() As Double

        ReDim s(NPI)
        ReDim R(NPI)
        ReDim DL(NPI)
        ReDim DM(NPI)
        ReDim DR(NPI)
        ' d is the uniform spacing between points; C and B are the constant off-diagonal and
        ' diagonal entries of the interior equations, and E scales the second differences on the
        ' right-hand side.
        d = 1.0# / (NPI - 1)
        A = z * d
        C = 1.0# / d - z / Sinh(A)
        B = z * 2.0# * Cosh(A) / Sinh(A) - 2.0# / d
        For i = 1 To NPI - 2
            DL(i) = C
            DM(i) = B
            DR(i) = C
        Next

        ' % TERMINE NOTO
        E = z * z / d
        For i = 1 To NPI - 2
            R(i).x = (Pi(i + 1).x - 2.0# * Pi(i).x + Pi(i - 1).x) * E
            R(i).y = (Pi(i + 1).y - 2.0# * Pi(i).y + Pi(i - 1).y) * E
        Next

        ' % N.B. SONO N-1 CONDIZIONI SU N+1 INCOGNITE ( x(0) , x(n) sono
        ' %      INCOGNITE)OGNI CONDIZIONE CONTIENE 4 INCOGNITE X(i-1) x(i) x(i+1)
        ' %      x(i+2)(4)
        TRIDAG(DL, DM, DR, R, s, NPI - 2)
        ' TRIDAG fills s(1..NPI-2) for the interior points. This loop moves each value up one
        ' index, working from the top down so that no value is overwritten before it is copied;
        ' the ends are then zeroed, so s(j) belongs to Pi(j-1).
        For i = 1 To NPI - 2
            s(NPI - i).x = s(NPI - 1 - i).x
            s(NPI - i).y = s(NPI - 1 - i).y
        Next
        s(1).x = 0.0#
        s(NPI).x = 0.0#
        s(1).y = 0.0#
        s(NPI).y = 0.0#
    End Sub

    Public Sub Find_CCof(ByRef Pi() As Delaunay.POINTAPIX, ByVal NPI As Integer, ByRef cof As Delaunay.POINTAPIX(,))
        Dim i As Integer
        Dim h As Double
        Dim RES() As Delaunay.POINTAPIX, F() As Delaunay.POINTAPIX
        Dim SD() As Double, D() As Double, C() As Double

        ReDim RES(NPI)
        ' MATRICE
        ReDim F(NPI)
        ReDim cof(4, NPI)
        ReDim D(NPI)
        ReDim SD(NPI)
        ReDim C(NPI)
        ' h = 1/(NPI-1) is the parameter spacing. The system M(i-1) + 4M(i) + M(i+1) = 6(P(i+1) -
        ' 2P(i) + P(i-1))/h² gives the second derivatives at the interior points, solved
        ' separately for x and y.
        h = 1.0# / (NPI - 1)
        For i = 1 To NPI - 2
            D(i) = 1.0#
            SD(i) = 4.0#
            C(i) = 1.0#
        Next
        For i = 1 To NPI - 2
            F(i).x = 6.0# * (Pi(i + 1).x - 2.0# * Pi(i).x + Pi(i - 1).x) / h / h
            F(i).y = 6.0# * (Pi(i + 1).y - 2.0# * Pi(i).y + Pi(i - 1).y) / h / h
        Next
        TRIDAG(D, SD, C, F, RES, NPI - 2)
        ' RES(j) moves to RES(j+1), and the zeros at both ends give natural end conditions, so
        ' RES(i) is the second derivative at Pi(i-1).
        For i = 1 To NPI - 2
            RES(NPI - i).x = RES(NPI - 1 - i).x
            RES(NPI - i).y = RES(NPI - 1 - i).y
        Next
        RES(1).x = 0.0#
        RES(NPI).x = 0.0#
        RES(1).y = 0.0#
        RES(NPI).y = 0.0#

        ' % INTERPOLATION FUNCTION
        For i = 1 To NPI - 1
            ' Cubic on segment i in the local offset t: it has value Pi(i-1) at t=0 and second
            ' derivatives RES(i) and RES(i+1) at its ends, and the slope term makes it reach Pi(i)
            ' at t=h.
            cof(4, i).x = (RES(i + 1).x - RES(i).x) / 6.0# / h
            cof(4, i).y = (RES(i + 1).y - RES(i).y) / 6.0# / h
            cof(3, i).x = RES(i).x / 2.0#
            cof(3, i).y = RES(i).y / 2.0#
            cof(2, i).x = (Pi(i).x - Pi(i - 1).x) / h - (2.0# * RES(i).x + RES(i + 1).x) * h / 6.0#
            cof(2, i).y = (Pi(i).y - Pi(i - 1).y) / h - (2.0# * RES(i).y + RES(i + 1).y) * h / 6.0#
            cof(1, i).x = Pi(i - 1).x
            cof(1, i).y = Pi(i - 1).y
        Next
    End Sub

    ' *******************SUBROUTINES**********************
    ' *****ALGORITMO DI THOMAS TRIDAG 'A' DIAGONALE A SINIST.
    ' *****'C' A DESTRA 'B' PRINCIPALE S(u1)...
    Private Sub TRIDAG(ByRef a() As Double, ByRef B() As Double, ByRef C() As Double, ByRef F() As Delaunay.POINTAPIX, ByRef s() As Delaunay.POINTAPIX, ByVal NPI_2 As Integer)
        Dim j As Integer
        Dim BOLD As Double, gam() As Object
        ReDim gam(NPI_2)

        ' Thomas algorithm: forward elimination keeps the ratios in gam and partial results in s,
        ' then back substitution finishes s(1..NPI_2). With two points, B(1) was never set and
        ' stays 0, so it returns with s at zero and the caller's curve becomes a straight segment.
        ' A zero pivot also stops it, leaving s partly solved.
        If B(1) = 0.0# Then
            Exit Sub
        End If
        BOLD = B(1)
        s(1).x = (F(1).x / BOLD)
        s(1).y = (F(1).y / BOLD)
        For j = 2 To NPI_2
            gam(j) = C(j - 1) / BOLD
            BOLD = B(j) - (a(j) * gam(j))
            If BOLD = 0.0# Then
                Exit Sub
            End If
            s(j).x = (F(j).x - (a(j) * s(j - 1).x)) / BOLD
            s(j).y = (F(j).y - (a(j) * s(j - 1).y)) / BOLD
        Next
        For j = NPI_2 - 1 To 1 Step -1
            s(j).x = s(j).x - gam(j + 1) * s(j + 1).x
            s(j).y = s(j).y - gam(j + 1) * s(j + 1).y
        Next
    End Sub

    Private Function Cosh(ByVal z As Double) As Double
        ' Cosh and Sinh are built from Math.Exp, so the results overflow to infinity for large
        ' |z|, as with SIGMA times the spacing in T_Spline and Find_TCof.
        Cosh = (Math.Exp(z) + Math.Exp(-z)) / 2
    End Function

    Private Function Sinh(ByVal z As Double) As Double
        Sinh = (Math.Exp(z) - Math.Exp(-z)) / 2
    End Function

    Public Structure P_Type
        Public x As Double
        Public y As Double
    End Structure

End Class
