' Turns scattered x,y,z points into contour curves and offers helpers for vertical sections
' through the same surface, exposed to COM under its ProgId. Triangoli is the entry point:
' RandomSamples sorts the points by x, removes repeated x,y positions and triangulates them by
' circumcircle insertion, DrawRil/Disegna turn the index triangles back into coordinates in Tr,
' and Interseziona cuts every triangle with horizontal planes from Qmin to Qmax. The per-level
' segments go into Rr; Organizzacatene then reads the chains in Cc and writes one cubic Bézier
' control polygon per chain into BezCur, which a Spiline method may resample. Class fields carry
' state between these calls: Tr, nCoord, trimax, Tritot, Rr, Cc, Bez and pb. Sezioni reads the Tr
' field that Interseziona stores, so Triangoli must run first. Most arrays are 1-based with slot 0
' unused; BezCur and pb start at 0.
Imports System.Runtime.InteropServices

<ProgId("delaunay_NET.delaunay")>
Partial Public Class Delaunay

    ''' <summary>
    ''' Points where a section line crosses triangle edges, filled by Sezioni from index 1; Opunti
    ''' holds the copy made by Vecchio.
    ''' </summary>
    Private Punti() As xyz
    Private Opunti() As xyz
    Private Sezione() As Xy
    Private Osezione() As Xy
    ''' <summary>
    ''' Point count saved by Vecchio; Vecchio1 takes a parameter of the same name, so it writes the
    ''' caller's variable instead of this field.
    ''' </summary>
    Dim Onp As Int16
    Dim Np As Int16
    Dim w As Single
    Dim H As Single
    Dim OutputFile As String

    ''' <summary>
    ''' Tolerance CircumCircle uses to decide that two y values are equal, so that it never divides
    ''' by a near-zero y difference.
    ''' </summary>
    Const EPSILON As Double = 0.0001
    Const INFINITY As Double = 1.0E+30
    Private Msezione() As MsezioneStruct

    Const EMAX As Int16 = 1500    'Maximum number of edges (coincides con il dimensionamento vettore contenente gli edge in "triangulate")

    ''' <summary>
    ''' Triangle capacity set by RandomSamples to 2 * (point count + 10). Triangulate sizes its
    ''' complete() flags with it and aborts once the triangle count would pass it.
    ''' </summary>
    Dim trimax As Integer
    Dim filename As String
    Dim FileOutput As String
    Dim MaxZ As Int16

    ''' <summary>
    ''' Extent of the input cloud, recomputed by Triangoli on each call, starting from +BIG and
    ''' -1E+32 so the first point always replaces them.
    ''' </summary>
    Dim MxY As Double
    Dim MxX As Double
    Dim MxZ As Double
    Dim MnY As Double
    Dim MnX As Double
    Dim MnZ As Double
    ''' <summary>
    ''' Colour ramp filled from index 1 by SetRGB.
    ''' </summary>
    Dim mRGB(500) As Integer
    Private BezCur() As Bezier
    ''' <summary>
    ''' Filled by Out_Coordinate. Triangoli has a parameter with the same name that shadows this
    ''' field, so it reads only the array it is passed. nCoord holds the upper bound of the last
    ''' array seen by Triangoli or RandomSamples, and DrawRil reads it.
    ''' </summary>
    Dim mcoord() As CoordXYZ
    Dim nCoord As Integer
    Dim PEnd As CoordXYZ
    Dim PStart As CoordXYZ
    Private Const PG As Double = 6.283186
    Private Const BIG As Double = 1.0E+32
    ''' <summary>
    ''' Control polygon of the chain being converted. Organizzacatene writes it and StoreCurve
    ''' copies it into BezCur. The local pb in Interseziona shadows this field.
    ''' </summary>
    Dim pb() As POINTAPIX

    ''' <summary>
    ''' Triangles kept by Interseziona for later calls to Sezioni.
    ''' </summary>
    Private Tr() As Triangolo
    ''' <summary>
    ''' Sorted, de-duplicated copy of the input points that the index triangles refer to. DrawRil
    ''' builds it and Disegna erases it.
    ''' </summary>
    Private Tritot() As CoordXYZ
    ''' <summary>
    ''' Scratch copy of the current triangle's three vertices used by IntersezioneTriangolo_Piano.
    ''' </summary>
    Private tri(2) As CoordXYZ
    Private LL() As Linee
    ''' <summary>
    ''' One entry per contour level: Quota is the level and l holds that level's segments from index
    ''' 1.
    ''' </summary>
    Private Rr() As Rami
    ''' <summary>
    ''' Chains of points; chiusa is 1 when the first and last points coincide.
    ''' </summary>
    Private Cc() As Catena
    ''' <summary>
    ''' Two inner control points written by Spezza, in elements 1 and 2 only.
    ''' </summary>
    Private Bez(2) As Xy
    Private Terzo As Xy
    Private u As Integer
    Private T As Single
    ''' <summary>
    ''' Counter that IntersezioneTriangolo_Piano advances once per level and wraps back to 0 at 15.
    ''' </summary>
    Dim bcolore As Byte
    Dim Fx As Single
    Dim Fy As Single

    Public Structure Rette
        Dim ax As Double
        Dim ay As Double
        Dim bx As Double
        Dim by As Double
        Dim cx As Double
        Dim cy As Double
        Dim Dx As Double
        Dim Dy As Double
        Dim Px As Double
        Dim Py As Double
        Dim r As Double
        Dim s As Double

        ''' <summary>
        ''' The attribute does not allocate the array; vx stays Nothing until Initialize is called.
        ''' </summary>
        <VBFixedArray(10)> Dim vx() As Short

        Public Sub Initialize()
            ReDim vx(10)
        End Sub
    End Structure

    ''' <summary>
    ''' One output curve: q is its contour level and p its control points, starting at index 0.
    ''' </summary>
    Public Structure Bezier
        Dim q As Single
        Dim p() As POINTAPIX
    End Structure

    Public Structure Xy
        Dim x As Double
        Dim y As Double
    End Structure

    Private Structure Linee
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
    End Structure

    Private Structure Rami
        Dim Quota As Double
        Dim l() As Linee
    End Structure

    ''' <summary>
    ''' cor holds the chain's points from index 1.
    ''' </summary>
    Private Structure Catena
        Dim Quota As Double
        Dim cor() As Xy
        Dim chiusa As Byte
    End Structure

    Public Structure CoordXYZ
        Dim x As Double
        Dim y As Double
        Dim z As Double
    End Structure

    Public Structure Triangolo
        Dim a As CoordXYZ
        Dim b As CoordXYZ
        Dim c As CoordXYZ
    End Structure

    ''' <summary>
    ''' Three indices into the sorted, de-duplicated point array built by RandomSamples.
    ''' </summary>
    Public Structure TRIANGLE
        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
    End Structure

    ''' <summary>
    ''' Endpoint indices of a candidate edge. Triangulate writes 0 into both to mark a cancelled
    ''' edge; this is possible because real point indices start at 1.
    ''' </summary>
    Private Structure EDGE
        Dim p1 As Integer
        Dim p2 As Integer
    End Structure

    Public Structure MsezioneStruct
        Dim puntisez() As Xy
    End Structure

    Public Structure xyz
        Dim x As Double
        Dim y As Double
        Dim z As Double
    End Structure

    Public Structure POINTAPIX
        Dim x As Double
        Dim y As Double
    End Structure

    Public Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''' <summary>
    ''' Interseziona resamples for B_Spline, Bezier, Bezier_C, Bezier_P, T_Spline and C_Spilne. Any
    ''' other value, No_Interpolation included, leaves the control polygons as Organizzacatene built
    ''' them.
    ''' </summary>
    Public Enum TipoInterpolazioneCurve As Integer
        No_Interpolation = 0
        Bezier = 10
        Bezier_C = 11
        Bezier_P = 12
        B_Spline = 13
        T_Spline = 14
        C_Spilne = 15
    End Enum

    ''' <summary>
    ''' Runs the whole contour pipeline on mcoord(1..n): triangulate, optionally drop triangles
    ''' inside the rectangle xye(1)-xye(2), then slice from Qmin to Qmax every StepC and return the
    ''' curves in BezCur and the triangles in Tr. Cc and Rr are cleared first, so no chains from an
    ''' earlier call carry over.
    ''' </summary>
    Public Sub Triangoli(ByRef Obj As Object, ByRef mcoord() As CoordXYZ, ByRef Qmin As Single, ByRef Qmax As Single, ByRef StepC As Single, ByRef Tr() As Triangolo, ByRef BezCur() As Bezier, ByRef xye() As CoordXYZ, ByRef InterpolationType As TipoInterpolazioneCurve, ByRef TensioneCurvaSpline As Int16, ByRef Pass As String)
        Dim i As Integer
        Dim a As Integer
        Dim k As Integer
        Dim p As Single
        Dim v As Single
        Dim ntri As Integer
        Dim vtri() As TRIANGLE
        Dim tr1() As Triangolo

        bcolore = 0
        Erase Cc
        Erase Rr

        ' Goes on only when the trimmed Pass matches the expected word. Otherwise it shows a
        ' notice and returns, leaving Tr and BezCur as the caller passed them.
        If Trim(Pass) = "musicbox" Then
        Else
            MsgBox("Important!" & vbCr & "Third party unathorized use of this software is prohibited", MsgBoxStyle.Information)
            Exit Sub
        End If

        MnX = BIG
        MxX = -1.0E+32
        MnY = BIG
        MxY = -1.0E+32
        MnZ = BIG
        MxZ = -1.0E+32

        ' Slot 0 of mcoord is ignored, so n points require an upper bound of n.
        nCoord = UBound(mcoord)

        For a = 1 To nCoord
            MnZ = Min(MnZ, mcoord(a).z)
            MxZ = Max(MxZ, mcoord(a).z)
            MnX = Min(MnX, mcoord(a).x)
            MxX = Max(MxX, mcoord(a).x)
            MnY = Min(MnY, mcoord(a).y)
            MxY = Max(MxY, mcoord(a).y)
        Next

        ' The extent is computed before this check, so it is updated even when the call stops
        ' here.
        If nCoord < 3 Then MsgBox("Number of points under 3", MsgBoxStyle.ApplicationModal) : Exit Sub

        ' Fills vtri with index triples into the sorted, de-duplicated copy of the points.
        RandomSamples(vtri, ntri, mcoord)

        ' Rebuilds the same sorted, de-duplicated order so the indices in vtri resolve to the
        ' right coordinates.
        DrawRil(vtri, ntri, mcoord, Tr)

        k = UBound(Tr)
        ReDim tr1(0)
        ' xye(1) is read as the left-top corner and xye(2) as the right-bottom corner. A triangle
        ' is dropped when its centroid lies inside. Example: corners (0,10) and (5,0); a centroid
        ' at (2,3) is dropped and one at (6,3) is kept. The left edge counts as inside, and the
        ' other three edges count as outside.
        If UBound(xye) > 0 Then
            k = 0
            For i = 1 To UBound(Tr)
                p = (Tr(i).a.x + Tr(i).b.x + Tr(i).c.x) / 3.0#
                v = (Tr(i).a.y + Tr(i).b.y + Tr(i).c.y) / 3.0#
                If p >= xye(1).x And p < xye(2).x And v > xye(2).y And v < xye(1).y Then
                Else
                    k = k + 1
                    ReDim Preserve tr1(k)
                    tr1(k) = Tr(i)
                End If
            Next
            ' Tr is rebuilt at tr1's size so its slot 0 stays unused and the kept triangles stay
            ' at 1..k.
            ReDim Tr(UBound(tr1))
            Array.Copy(tr1, Tr, tr1.Length)
        End If

        ' Npunti is passed as 10, and Interseziona only forces it to be at least 1.
        Interseziona(Obj, 0, StepC, 10, Qmin, Qmax, Tr, BezCur, InterpolationType, TensioneCurvaSpline)

    End Sub

    ''' <summary>
    ''' On a tie, v2 is returned; the value is the same either way.
    ''' </summary>
    Private Function Max(ByRef v1 As Double, ByRef v2 As Double) As Double
        If v1 > v2 Then
            Max = v1
        Else
            Max = v2
        End If
    End Function

    Private Function Min(ByRef v1 As Double, ByRef v2 As Double) As Double
        If v1 < v2 Then
            Min = v1
        Else
            Min = v2
        End If
    End Function

    ''' <summary>
    ''' Adds point (x,y) to chain indiceCC. When indice is 1, every point moves up one slot and the
    ''' new point becomes cor(1); any other value appends it at the end.
    ''' </summary>
    Private Sub Aggiunge(ByRef indice As Integer, ByRef indiceCC As Integer, ByRef x As Double, ByRef y As Double)
        Dim j As Integer
        Dim np As Integer
        Dim dum() As Xy
        Dim f As Integer

        np = UBound(Cc(indiceCC).cor) + 1
        ReDim Preserve Cc(indiceCC).cor(np)
        ReDim dum(np)
        f = indice
        If f <> 1 Then
            Cc(indiceCC).cor(np).x = x
            Cc(indiceCC).cor(np).y = y
        Else
            ' dum keeps the old order, so the upward shift reads values that have not yet been
            ' overwritten.
            Array.Copy(Cc(indiceCC).cor, dum, dum.Length)
            For j = indice To Cc(indiceCC).cor.GetUpperBound(0) - 1
                Cc(indiceCC).cor(j + 1) = dum(j)
            Next j
            Cc(indiceCC).cor(1).x = x
            Cc(indiceCC).cor(1).y = y
        End If

    End Sub

    ''' <summary>
    ''' Wraps Array.Copy with the destination and its offset first: Length bytes from
    ''' Source(intStart) are copied to Destination(des).
    ''' </summary>
    Sub MemoryCopy(ByRef Destination() As Byte, ByVal des As Integer, ByRef Source() As Byte, ByVal intStart As Integer, ByVal Length As Integer)

        Array.Copy(Source, intStart, Destination, des, Length)

    End Sub

    ''' <summary>
    ''' Turns each index triple v(1..ntri) into the three coordinates it names in Tritot. The result
    ''' fills Tr(1..ntri) in the same order.
    ''' </summary>
    Sub Disegna(ByRef v() As TRIANGLE, ByRef ntri As Integer, ByRef Tr() As Triangolo)
        Dim r As Object
        Dim i As Object
        Dim p2 As Object
        Dim p3 As Object
        Dim Count As Integer
        Count = UBound(Tritot)

        ' Tr is reallocated here, so any triangles the caller passed in are discarded.
        ReDim Tr(ntri)

        For i = 1 To ntri
            r = v(i).p1
            p2 = v(i).p2
            p3 = v(i).p3
            If r <= Count Then
                Tr(i).a.x = Tritot(r).x
                Tr(i).a.y = Tritot(r).y
                Tr(i).a.z = Tritot(r).z
            End If
            Tr(i).b.x = Tritot(p2).x
            Tr(i).b.y = Tritot(p2).y
            Tr(i).b.z = Tritot(p2).z
            Tr(i).c.x = Tritot(p3).x
            Tr(i).c.y = Tritot(p3).y
            Tr(i).c.z = Tritot(p3).z
        Next i

        ' Tritot is released here, so a later Disegna call needs DrawRil to rebuild it.
        Erase Tritot

    End Sub

    ''' <summary>
    ''' Rebuilds the point order RandomSamples used, then converts the triangles. The sort and the
    ''' duplicate removal must match RandomSamples step for step, or the indices in v would point to
    ''' different points.
    ''' </summary>
    Private Sub DrawRil(ByRef v() As TRIANGLE, ByRef ntri_i As Integer, ByRef mcoord() As CoordXYZ, ByRef Tr() As Triangolo)
        Dim i As Int32
        Dim j As Int32
        Dim k As CoordXYZ
        Dim n As Int32

        ReDim Tritot(nCoord)

        For i = 1 To nCoord
            Tritot(i) = mcoord(i)
        Next i

        ' Exchange sort by ascending x, the same pairwise swaps as in RandomSamples.
        For i = 1 To nCoord - 1
            For j = i + 1 To nCoord
                If Tritot(i).x > Tritot(j).x Then
                    k = Tritot(i)
                    Tritot(i) = Tritot(j)
                    Tritot(j) = k
                End If
            Next
        Next

        ' Repeated points are removed the same way as in RandomSamples.
        n = nCoord
        ' Scans j downward from the current end, so shifting the tail left over a duplicate never
        ' skips an unchecked element. Each removal shortens n.
        For i = 1 To nCoord - 1
            For j = n To i + 1 Step -1
                If Tritot(j).x = Tritot(i).x And Tritot(j).y = Tritot(i).y Then
                    Array.Copy(Tritot, j + 1, Tritot, j, n - j)
                    n = n - 1
                End If
            Next
        Next

        Disegna(v, ntri_i, Tr)

    End Sub

    ''' <summary>
    ''' Removes chain indice by moving later chains down one slot and shrinking Cc by one.
    ''' </summary>
    Private Sub EliminaCC(ByRef indice As Integer)
        Dim cc2() As Catena
        Dim i As Integer

        ' When only one chain exists (upper bound 1), the whole array is erased and becomes
        ' Nothing, instead of being shrunk to just slot 0.
        If UBound(Cc) = 1 Then Erase Cc : Exit Sub

        If UBound(Cc) <> indice Then

            '      reorder the array

            ReDim cc2(UBound(Cc))
            Array.Copy(Cc, cc2, Cc.Length)
            For i = indice To Cc.GetUpperBound(0) - 1
                Cc(i) = cc2(i + 1)
            Next
        End If

        ' Slot 0 is never read as a chain, so the last real chain is at UBound.
        ReDim Preserve Cc(UBound(Cc) - 1)

    End Sub

    ''' <summary>
    ''' Removes point indice from chain indiceCC and shrinks cor by one. A chain left with a single
    ''' point has cor set to Nothing.
    ''' </summary>
    Private Sub EliminaCOR(ByRef indiceCC As Integer, ByRef indice As Integer)
        Dim cor() As Xy
        Dim i As Integer

        If UBound(Cc(indiceCC).cor) = 1 Then
            Cc(indiceCC).cor = Nothing
            Exit Sub
        End If

        If UBound(Cc(indiceCC).cor) <> indice Then

            '      reorder the array

            ReDim cor(UBound(Cc(indiceCC).cor))
            Array.Copy(Cc(indiceCC).cor, cor, Cc(indiceCC).cor.Length)
            For i = indice To Cc(indiceCC).cor.GetUpperBound(0) - 1
                ' The shift goes upward through the array, so each element is read before it is
                ' overwritten.
                Cc(indiceCC).cor(i) = Cc(indiceCC).cor(i + 1)
            Next
        End If

        ReDim Preserve Cc(indiceCC).cor(UBound(Cc(indiceCC).cor) - 1)

    End Sub

    ''' <summary>
    ''' Removes segment indice from level indiceRR and returns the new segment count, which is the
    ''' old upper bound minus 1. When one segment was left, l becomes Nothing and 0 is returned.
    ''' </summary>
    Private Function EliminaRR(ByRef indiceRR As Integer, ByRef indice As Integer) As Integer
        Dim j As Integer
        Dim r() As Linee
        Dim mi As Integer

        mi = UBound(Rr(indiceRR).l) - 1

        If UBound(Rr(indiceRR).l) = 1 Then Rr(indiceRR).l = Nothing : GoTo rt
        If UBound(Rr(indiceRR).l) <> indice Then

            ReDim r(UBound(Rr(indiceRR).l))
            Array.Copy(Rr(indiceRR).l, r, r.Length)
            For j = indice To Rr(indiceRR).l.GetUpperBound(0) - 1
                Rr(indiceRR).l(j) = r(j + 1)
            Next
        End If

        ReDim Preserve Rr(indiceRR).l(UBound(Rr(indiceRR).l) - 1)

rt:         EliminaRR = mi

    End Function

    ''' <summary>
    ''' Slices the triangles at each level, builds the curve list and, when TensioneCurvaSpline is
    ''' positive, resamples every curve with the chosen Spiline method. BezCur is replaced in place.
    ''' </summary>
    Sub Interseziona(ByRef p1 As Object, ByRef JJ As Short, ByRef StepC As Single, ByRef Npunti As Short, ByRef Qmin As Single, ByRef Qmax As Single, ByRef Tr() As Triangolo, ByRef BezCur() As Bezier, ByRef InterpolationType As TipoInterpolazioneCurve, ByRef TensioneCurvaSpline As Int16)
        Dim r As Double
        Dim pb0(0) As POINTAPIX
        Dim pb() As POINTAPIX
        Dim j As Integer
        Dim yy As Spiline

        yy = New Spiline
        ' Keeps the triangles so that Sezioni can cut the same surface later.
        Me.Tr = Tr      ' the triangles Sezioni cuts
        ' Rr starts with slots 0 and 1. Each level writes into the last slot and then appends a
        ' fresh one, so after the loop the last slot is empty and slot 0 has never been used.
        ReDim Rr(1)
        If Npunti <= 0 Then Npunti = 1
        ' Example: Qmin 0, Qmax 10, StepC 2.5 gives levels 0, 2.5, 5, 7.5 and 10, written to Rr(1)
        ' through Rr(5); Rr ends with upper bound 6.
        For r = Qmin To Qmax Step StepC
            IntersezioneTriangolo_Piano(r, Tr)

            ReDim Preserve Rr(UBound(Rr) + 1)
        Next
        Toglievuote()
        Cercacatene()
        ' Rr is released here; Organizzacatene works only from Cc.
        Erase Rr
        Organizzacatene(p1, BezCur)

        ' With a tension of 0 or less, the control polygons from Organizzacatene are returned
        ' unchanged.
        If TensioneCurvaSpline > 0 Then

            Dim tens As Integer
            tens = TensioneCurvaSpline
            If InterpolationType = TipoInterpolazioneCurve.B_Spline Then

                For j = 0 To UBound(BezCur)

                    ' B_Spline, Bezier_P and T_Spline get an output buffer whose upper bound is
                    ' the input upper bound times the tension, so 7 with tension 4 gives 28. The
                    ' other methods get a buffer the same size as the input. pb0 is a separate
                    ' copy, so each method reads the original points while it writes pb.
                    ReDim pb(UBound(BezCur(j).p) * tens)
                    ReDim pb0(UBound(BezCur(j).p))
                    Array.Copy(BezCur(j).p, pb0, BezCur(j).p.Length)

                    yy.B_Spline(pb0, tens, pb)

                    ' The curve is resized to whatever bound pb has after the call, and then
                    ' overwritten with it.
                    ReDim Preserve BezCur(j).p(UBound(pb))
                    Array.Copy(pb, BezCur(j).p, pb.Length)

                Next j

            ElseIf InterpolationType = TipoInterpolazioneCurve.Bezier Then

                For j = 0 To UBound(BezCur)

                    ReDim pb(UBound(BezCur(j).p))
                    ReDim pb0(UBound(BezCur(j).p))
                    Array.Copy(BezCur(j).p, pb0, BezCur(j).p.Length)
                    yy.Bezier(pb0, pb)
                    ReDim Preserve BezCur(j).p(UBound(pb))
                    Array.Copy(pb, BezCur(j).p, pb.Length)

                Next j

            ElseIf InterpolationType = TipoInterpolazioneCurve.Bezier_C Then

                For j = 0 To UBound(BezCur)

                    ReDim pb(UBound(BezCur(j).p))
                    ReDim pb0(UBound(BezCur(j).p))
                    Array.Copy(BezCur(j).p, pb0, BezCur(j).p.Length)
                    yy.Bezier_C(pb0, pb)

                    ReDim Preserve BezCur(j).p(UBound(pb))

                    Array.Copy(pb, BezCur(j).p, pb.Length)

                Next

            ElseIf InterpolationType = TipoInterpolazioneCurve.Bezier_P Then

                For j = 0 To UBound(BezCur)
                    ReDim pb(UBound(BezCur(j).p) * tens)
                    ReDim pb0(UBound(BezCur(j).p))
                    Array.Copy(BezCur(j).p, pb0, BezCur(j).p.Length)
                    yy.Bezier_P(pb0, pb)
                    ReDim Preserve BezCur(j).p(UBound(pb))

                    Array.Copy(pb, BezCur(j).p, pb.Length)

                Next

            ElseIf InterpolationType = TipoInterpolazioneCurve.C_Spilne Then

                For j = 0 To UBound(BezCur)
                    ReDim pb(UBound(BezCur(j).p))
                    ReDim pb0(UBound(BezCur(j).p))
                    Array.Copy(BezCur(j).p, pb0, BezCur(j).p.Length)
                    yy.C_Spline(pb0, pb)
                    ReDim Preserve BezCur(j).p(UBound(pb))

                    Array.Copy(pb, BezCur(j).p, pb.Length)
                Next

            ElseIf InterpolationType = TipoInterpolazioneCurve.T_Spline Then

                For j = 0 To UBound(BezCur)

                    ReDim pb(UBound(BezCur(j).p) * tens)

                    ReDim pb0(UBound(BezCur(j).p))
                    Array.Copy(BezCur(j).p, pb0, BezCur(j).p.Length)

                    yy.T_Spline(pb0, tens, pb)

                    ReDim Preserve BezCur(j).p(UBound(pb))

                    Array.Copy(pb, BezCur(j).p, pb.Length)

                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Adds the segments where plane z = zPiano crosses each triangle to the last entry of Rr,
    ''' numbered from 1. A triangle whose lowest vertex is above the plane is skipped.
    ''' </summary>
    Private Sub IntersezioneTriangolo_Piano(ByRef zPiano As Double, ByRef Tr() As Triangolo)
        Dim k As Integer
        Dim minz As Double
        Dim maxz As Double
        Dim Top As Integer
        Dim r As Double
        Dim Index As Int16
        Dim zt() As Double
        Dim ZF() As Double
        Dim Xt() As Double
        Dim Yt() As Double
        Dim x1 As Double
        Dim x2 As Double
        Dim y1 As Double
        Dim y2 As Double
        Dim t As Integer

        ' bcolore wraps back to 0 after 14, so it cycles through 0 to 14.
        If bcolore = 15 Then bcolore = 0

        Dim Dummy(2, 2, 2) As Integer
        Dim a As Integer
        Dim j As Integer

        ' Lookup by the side of the plane of (k, Top, j), with 0 below, 1 on and 2 above. The
        ' Select Case below reads the result: 1 to 3 mean two vertices lie on the plane, 4 to 6
        ' mean one vertex plus one crossing point, 7 to 9 mean two crossing points, and 0 means no
        ' segment.
        Dummy(0, 0, 0) = 0
        Dummy(0, 0, 1) = 0
        Dummy(0, 0, 2) = 8
        Dummy(0, 1, 0) = 0
        Dummy(0, 1, 1) = 2
        Dummy(0, 1, 2) = 5
        Dummy(0, 2, 0) = 7
        Dummy(0, 2, 1) = 6
        Dummy(0, 2, 2) = 9
        Dummy(1, 0, 0) = 0
        Dummy(1, 0, 1) = 3
        Dummy(1, 0, 2) = 4
        Dummy(1, 1, 0) = 1
        Dummy(1, 1, 1) = 3
        Dummy(1, 1, 2) = 1
        Dummy(1, 2, 0) = 4
        Dummy(1, 2, 1) = 3
        Dummy(1, 2, 2) = 0
        Dummy(2, 0, 0) = 9
        Dummy(2, 0, 1) = 6
        Dummy(2, 0, 2) = 7
        Dummy(2, 1, 0) = 5
        Dummy(2, 1, 1) = 2
        Dummy(2, 1, 2) = 0
        Dummy(2, 2, 0) = 8
        Dummy(2, 2, 1) = 0
        Dummy(2, 2, 2) = 0
        ' Tags this level's segment list with its height.
        Rr(UBound(Rr)).Quota = zPiano

        t = 0
        ReDim zt(2)
        ReDim ZF(2)
        ReDim Xt(2)
        ReDim Yt(2)
        For r = 1 To UBound(Tr)
            With tri(0)
                .x = Tr(r).a.x
                .y = Tr(r).a.y
                .z = Tr(r).a.z
            End With
            With tri(1)
                .x = Tr(r).b.x
                .y = Tr(r).b.y
                .z = Tr(r).b.z
            End With
            With tri(2)
                .x = Tr(r).c.x
                .y = Tr(r).c.y
                .z = Tr(r).c.z
            End With

            maxz = -1.0E+30
            minz = INFINITY

            ' Top is the highest vertex; on a tie, the lower index is kept because the comparison
            ' is strict.
            For a = 0 To 2
                If tri(a).z > maxz Then
                    Top = a
                    maxz = tri(a).z
                End If
                If tri(a).z < minz Then
                    minz = tri(a).z
                End If
            Next a
            If minz <= zPiano Then
                ' zt holds each vertex's height relative to the plane, so its sign gives the ZF
                ' code.
                For a = 0 To 2
                    zt(a) = tri(a).z - zPiano
                    Xt(a) = tri(a).x
                    Yt(a) = tri(a).y
                    If zt(a) > 0 Then
                        ZF(a) = 2
                    ElseIf zt(a) < 0 Then
                        ZF(a) = 0
                    Else
                        ZF(a) = 1
                    End If
                Next a
                ' k and j are the two remaining vertices, kept in ascending index order so that
                ' each table entry names a fixed edge.
                Select Case Top
                    Case 0
                        k = 1
                        j = 2
                    Case 1
                        k = 0
                        j = 2
                    Case 2
                        k = 0
                        j = 1
                End Select
                Index = Dummy(ZF(k), ZF(Top), ZF(j))
                Select Case Index
                    Case 1
                        x1 = Xt(k)
                        y1 = Yt(k)
                        x2 = Xt(Top)
                        y2 = Yt(Top)

                    Case 2
                        x1 = Xt(Top)
                        y1 = Yt(Top)
                        x2 = Xt(j)
                        y2 = Yt(j)

                    Case 3
                        x1 = Xt(j)
                        y1 = Yt(j)
                        x2 = Xt(k)
                        y2 = Yt(k)

                    Case 4
                        x1 = Xt(k)
                        y1 = Yt(k)
                        ' Finds the point where the height relative to the plane is 0 by linear
                        ' interpolation along the edge. Example: Top at x 4 with zt 5 and j at x 0
                        ' with zt -5 gives x2 = (-5*4 - 5*0)/(-5-5) = 2, the midpoint.
                        x2 = (zt(j) * Xt(Top) - zt(Top) * Xt(j)) / (zt(j) - zt(Top))
                        y2 = (zt(j) * Yt(Top) - zt(Top) * Yt(j)) / (zt(j) - zt(Top))

                    Case 5
                        x1 = Xt(Top)
                        y1 = Yt(Top)
                        x2 = (zt(k) * Xt(j) - zt(j) * Xt(k)) / (zt(k) - zt(j))
                        y2 = (zt(k) * Yt(j) - zt(j) * Yt(k)) / (zt(k) - zt(j))

                    Case 6
                        x1 = Xt(j)
                        y1 = Yt(j)
                        x2 = (zt(Top) * Xt(k) - zt(k) * Xt(Top)) / (zt(Top) - zt(k))
                        y2 = (zt(Top) * Yt(k) - zt(k) * Yt(Top)) / (zt(Top) - zt(k))

                    Case 7
                        x1 = (zt(Top) * Xt(k) - zt(k) * Xt(Top)) / (zt(Top) - zt(k))
                        y1 = (zt(Top) * Yt(k) - zt(k) * Yt(Top)) / (zt(Top) - zt(k))
                        x2 = (zt(j) * Xt(Top) - zt(Top) * Xt(j)) / (zt(j) - zt(Top))
                        y2 = (zt(j) * Yt(Top) - zt(Top) * Yt(j)) / (zt(j) - zt(Top))

                    Case 8
                        x1 = (zt(j) * Xt(Top) - zt(Top) * Xt(j)) / (zt(j) - zt(Top))
                        y1 = (zt(j) * Yt(Top) - zt(Top) * Yt(j)) / (zt(j) - zt(Top))
                        x2 = (zt(k) * Xt(j) - zt(j) * Xt(k)) / (zt(k) - zt(j))
                        y2 = (zt(k) * Yt(j) - zt(j) * Yt(k)) / (zt(k) - zt(j))

                    Case 9
                        x1 = (zt(k) * Xt(j) - zt(j) * Xt(k)) / (zt(k) - zt(j))
                        y1 = (zt(k) * Yt(j) - zt(j) * Yt(k)) / (zt(k) - zt(j))
                        x2 = (zt(Top) * Xt(k) - zt(k) * Xt(Top)) / (zt(Top) - zt(k))
                        y2 = (zt(Top) * Yt(k) - zt(k) * Yt(Top)) / (zt(Top) - zt(k))
                End Select

                ' Only codes 2 to 9 are stored; t restarts at 0 on every call, so each level's
                ' segments start at index 1.
                If Index > 1 And Index < 10 Then
                    t = t + 1          'contatore degli "edge" equivale a linee da unire per creare poligoni aperti

                    ReDim Preserve Rr(UBound(Rr)).l(t)

                    With Rr(UBound(Rr)).l(t)
                        .x1 = x1
                        .y1 = y1
                        .x2 = x2
                        .y2 = y2
                    End With

                End If
            End If
        Next r

        ' Advanced once per level, whether or not any segment was found.
        bcolore = bcolore + 1
    End Sub

    ''' <summary>
    ''' Converts each chain in Cc into a cubic Bézier control polygon. It marks the chain as open or
    ''' closed, removes consecutive repeated points, drops chains that are too short, and passes the
    ''' rest to StoreCurve as BezCur(0), BezCur(1) and so on.
    ''' </summary>
    Private Sub Organizzacatene(ByRef p1 As Object, ByRef BezCur() As Bezier)
        Dim i As Int32
        Dim j As Int32
        Dim v As Int32
        Dim u As Int32
        Dim ii As Int32
        Dim indice As Integer
        Dim k As Single

        Dim ntracce As Int32

        'Determina se le catene sono chiuse o meno e le memorizza nella struttura

        ntracce = UBound(Cc)

        ' A chain is closed only when its first and last points match exactly; no tolerance is
        ' used.
        For i = 1 To ntracce
            j = UBound(Cc(i).cor)
            If Cc(i).cor(1).x = Cc(i).cor(j).x And Cc(i).cor(1).y = Cc(i).cor(j).y Then
                Cc(i).chiusa = 1
            Else
                Cc(i).chiusa = 0
            End If

        Next i

        'ELIMINA I PUNTI ECCEDENTI DOVUTI ALLA PRECISIONE DI STAMPA SI PERDONO PUNTI CHE
        'VENGONO CONSIDERATI DISTINTI

        For i = 1 To ntracce
            j = UBound(Cc(i).cor)
            ' Walks backward so that removing cor(u) does not move the points still to be checked.
            For u = j To 2 Step -1
                ii = u - 1
                If Cc(i).cor(u).x = Cc(i).cor(ii).x And Cc(i).cor(u).y = Cc(i).cor(ii).y Then
                    EliminaCOR(i, u)
                End If

            Next u
        Next i

        ' Walks backward because EliminaCC moves later chains down. Chains with an upper bound
        ' below 2, meaning fewer than two points, are removed.
        For i = ntracce To 1 Step -1
            j = UBound(Cc(i).cor)
            If j < 2 Then EliminaCC(i)
        Next i

        ntracce = UBound(Cc)
        For i = 1 To ntracce

            j = UBound(Cc(i).cor)

            ' Chains with fewer than three points produce no curve.
            If j < 3 Then
                GoTo ND
            End If

            ' The layout is point, control, control, point and so on, with two extra closing
            ' slots. Example: 4 points give pb(0..10). u=1 fills pb(0..1), u=2 fills pb(2..4) and
            ' u=3 fills pb(5..10); pb(8) is the last point, and pb(9..10) repeat it, or repeat
            ' pb(0) when the chain is closed.
            ReDim pb(3 * (j - 1) + 1)
            For u = 1 To j - 1
                ' v = 3u - 4 is the slot of cor(u) for every segment after the first.
                v = (u - 2) * 3 + 2
                Spezza(i, u)
                ' For a closed chain, the curve starts at the first inner control point instead of
                ' at cor(1).
                If Cc(i).chiusa = 1 And u = 1 Then

                    pb(0).x = Bez(1).x
                    pb(0).y = Bez(1).y

                    pb(1).x = Bez(2).x
                    pb(1).y = Bez(2).y

                ElseIf Cc(i).chiusa = 0 And u = 1 Then

                    pb(0).x = Cc(i).cor(u).x
                    pb(0).y = Cc(i).cor(u).y

                    pb(1).x = Bez(2).x
                    pb(1).y = Bez(2).y

                ElseIf Cc(i).chiusa = 1 And u = j - 1 Then

                    ' For a closed chain, the curve ends with the last point and then comes back
                    ' to pb(0), which was stored on the first pass.
                    pb(v).x = Cc(i).cor(u).x
                    pb(v).y = Cc(i).cor(u).y
                    pb(v + 1).x = Bez(1).x
                    pb(v + 1).y = Bez(1).y
                    pb(v + 2).x = Bez(2).x
                    pb(v + 2).y = Bez(2).y
                    pb(v + 3).x = Cc(i).cor(j).x
                    pb(v + 3).y = Cc(i).cor(j).y
                    pb(v + 4).x = pb(0).x
                    pb(v + 4).y = pb(0).y
                    pb(v + 5).x = pb(0).x
                    pb(v + 5).y = pb(0).y

                ElseIf Cc(i).chiusa = 0 And u = j - 1 Then

                    ' For an open chain, the curve ends by repeating the final point three times.
                    pb(v).x = Cc(i).cor(u).x
                    pb(v).y = Cc(i).cor(u).y
                    pb(v + 1).x = Bez(1).x
                    pb(v + 1).y = Bez(1).y
                    pb(v + 2).x = Bez(2).x
                    pb(v + 2).y = Bez(2).y
                    pb(v + 3).x = Cc(i).cor(u + 1).x
                    pb(v + 3).y = Cc(i).cor(u + 1).y
                    pb(v + 4).x = Cc(i).cor(u + 1).x
                    pb(v + 4).y = Cc(i).cor(u + 1).y
                    pb(v + 5).x = Cc(i).cor(u + 1).x
                    pb(v + 5).y = Cc(i).cor(u + 1).y

                Else

                    If u > 1 And u < j - 1 Then

                        pb(v).x = Cc(i).cor(u).x
                        pb(v).y = Cc(i).cor(u).y

                        pb(v + 1).x = Bez(1).x
                        pb(v + 1).y = Bez(1).y

                        pb(v + 2).x = Bez(2).x
                        pb(v + 2).y = Bez(2).y
                    End If
                End If

            Next u

            ' The chain level is narrowed to Single when stored in the curve.
            k = Cc(i).Quota

            ' indice starts at 0 and StoreCurve increments it, so curves are stored from BezCur(0)
            ' upward.
            Call StoreCurve(indice, k, BezCur)
ND:
        Next i

    End Sub

    ''' <summary>
    ''' Fills mRGB(1..N) with a ramp from red toward white. Example: N = 5 gives k = 51, so entry i
    ''' is (255, 51i, 51i), and entry 5 is white.
    ''' </summary>
    Private Sub SetRGB(ByRef N As Int32)
        Dim i As Int16
        Dim j As Int16

        Dim k As Byte
        k = Int(255 / N)

        mRGB(1) = RGB(0, 0, 155)

        j = CShort(N)

        For i = 1 To j
            mRGB(i) = RGB(255, k * i, k * i)
        Next

    End Sub

    ''' <summary>
    ''' Places Bez(1) and Bez(2) at one third and two thirds of the way from cor(j2) to cor(j2+1),
    ''' working one axis at a time. Example: (0,0) to (3,6) gives (1,2) and (2,4).
    ''' </summary>
    Private Sub Spezza(ByRef j1 As Int32, ByRef j2 As Int32)

        Dim r1 As Double
        Dim r2 As Double

        r1 = Math.Abs(Cc(j1).cor(j2).x - Cc(j1).cor(j2 + 1).x) / 3
        r2 = Math.Abs(Cc(j1).cor(j2).y - Cc(j1).cor(j2 + 1).y) / 3

        If Cc(j1).cor(j2).x < Cc(j1).cor(j2 + 1).x Then
            Bez(1).x = Cc(j1).cor(j2).x + r1
            Bez(2).x = Cc(j1).cor(j2 + 1).x - r1
        Else
            Bez(2).x = Cc(j1).cor(j2 + 1).x + r1
            Bez(1).x = Cc(j1).cor(j2).x - r1
        End If
        If Cc(j1).cor(j2).y > Cc(j1).cor(j2 + 1).y Then
            Bez(1).y = Cc(j1).cor(j2).y - r2
            Bez(2).y = Cc(j1).cor(j2 + 1).y + r2
        Else
            Bez(1).y = Cc(j1).cor(j2).y + r2
            Bez(2).y = Cc(j1).cor(j2 + 1).y - r2
        End If

    End Sub

    ''' <summary>
    ''' Copies the pb field into BezCur(nbez) together with level Pp, grows BezCur to hold it, and
    ''' advances nbez to the next free slot.
    ''' </summary>
    Private Sub StoreCurve(ByRef nbez As Integer, ByRef Pp As Single, ByRef BezCur() As Bezier)
        Dim i As Object
        Dim j As Integer
        ReDim Preserve BezCur(nbez)
        j = UBound(pb)
        ReDim BezCur(nbez).p(j)
        BezCur(nbez).q = Pp
        For i = 0 To j
            BezCur(nbez).p(i) = pb(i)
        Next i
        nbez = nbez + 1
    End Sub

    ''' <summary>
    ''' Finds the circumcentre (Xc,Yc) and radius r of the triangle by intersecting the
    ''' perpendicular bisectors of its edges. Returns True when (xp,yp) is inside the circle or on
    ''' it. Example: (0,0),(2,0),(0,2) gives centre (1,1) and r = √2.
    ''' </summary>
    Private Function CircumCircle(ByRef xp As Double, ByRef yp As Double, ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef x3 As Double, ByRef y3 As Double, ByRef Xc As Double, ByRef Yc As Double, ByRef r As Double) As Boolean
        Dim drsqr As Double
        Dim ys As Double
        Dim xs As Double

        ' Check for coincident points

        If System.Math.Abs(y1 - y2) < EPSILON And System.Math.Abs(y2 - y3) < EPSILON Then
            ' When all three y values are equal, the function returns False and leaves Xc, Yc and
            ' r with the values the caller passed in.
            MsgBox("CircumCircle: Points are coincident.", MsgBoxStyle.ApplicationModal)
            Exit Function
        End If

        ' Cambiamento dei Signi del controllo sulla base delle formule e loro derivazione

        Dim m1 As Double
        Dim m2 As Double
        Dim mx1 As Double
        Dim mx2 As Double
        Dim my1 As Double
        Dim my2 As Double

        ' When edge 1-2 is horizontal, its bisector is the vertical line x = (x1+x2)/2, so Xc
        ' comes from that line and Yc from the bisector of edge 2-3.
        If Math.Abs(y2 - y1) < EPSILON Then
            m2 = -((x3 - x2) / (y3 - y2))
            mx2 = (x2 + x3) / 2.0
            my2 = (y2 + y3) / 2.0
            Xc = (x2 + x1) / 2.0
            Yc = m2 * (Xc - mx2) + my2

        ElseIf Math.Abs(y3 - y2) < EPSILON Then
            m1 = -((x2 - x1) / (y2 - y1))
            mx1 = (x1 + x2) / 2.0
            my1 = (y1 + y2) / 2.0
            Xc = (x3 + x2) / 2.0
            Yc = m1 * (Xc - mx1) + my1
        Else

            ' m1 and m2 are the slopes of the bisectors. The checks above make sure neither of
            ' their denominators is near zero.
            m1 = -((x2 - x1) / (y2 - y1))
            m2 = -((x3 - x2) / (y3 - y2))
            mx1 = (x1 + x2) / 2.0
            mx2 = (x2 + x3) / 2.0
            my1 = (y1 + y2) / 2.0
            my2 = (y2 + y3) / 2.0
            Xc = (m1 * mx1 - m2 * mx2 + my2 - my1) / (m1 - m2)
            Yc = m1 * (Xc - mx1) + my1

        End If

        xs = x2 - Xc
        ys = y2 - Yc
        drsqr = xs * xs + ys * ys
        r = System.Math.Sqrt(drsqr)
        xs = xp - Xc
        ys = yp - Yc

        ' Squared distances are compared, so no square root is needed for the inside test.
        CircumCircle = (xs * xs + ys * ys) <= drsqr

    End Function

    ''' <summary>
    ''' Euclidean length of the vector p.
    ''' </summary>
    Private Function Moduls(ByRef p As xyz) As Double

        Moduls = Math.Sqrt(p.x * p.x + p.y * p.y + p.z * p.z)

    End Function

    ''' <summary>
    ''' Copies mcoord(1..n) into a working array, sorts it by x, removes repeated x,y positions, and
    ''' triangulates it. v receives ntri index triples.
    ''' </summary>
    Public Sub RandomSamples(ByRef v() As TRIANGLE, ByRef ntri As Integer, ByRef mcoord() As CoordXYZ)
        Dim j As Integer
        Dim ntest As Short
        Dim i As Integer
        Dim well(4) As Integer
        Dim f As Integer
        Dim k As Object
        Dim p() As xyz
        Dim nn As Integer

        ReDim p(5)

        nCoord = UBound(mcoord)
        nn = nCoord
        ' Four spare slots after the points; Triangulate uses Nv+1 to Nv+3 for the enclosing
        ' triangle's vertices.
        ReDim p(nn + 4)

        ' The capacity is based on the count before duplicates are removed.
        trimax = 2 * (nn + 10)
        ReDim v(trimax)

        For i = 1 To nCoord
            p(i).x = mcoord(i).x
            p(i).y = mcoord(i).y
            p(i).z = mcoord(i).z
        Next

        For i = 1 To nn - 1
            For j = i + 1 To nn
                If p(j).x < p(i).x Then
                    k = p(i)
                    p(i) = p(j)
                    p(j) = k
                End If
            Next
        Next i

        ' f counts the duplicates that were removed, only to decide whether to show the notice.
        f = 0
        For i = 1 To nn - 1
            ntest = nn
            For j = ntest To i + 1 Step -1
                If p(j).x = p(i).x And p(j).y = p(i).y Then
                    f = f + 1
                    Array.Copy(p, j + 1, p, j, nn - j)
                    nn = nn - 1
                End If
            Next
        Next
        If f > 0 Then MsgBox("Duplicated points eliminated", MsgBoxStyle.Information)

        Call Triangulate(nn, p, v, ntri)

    End Sub

    ''' <summary>
    ''' Incremental circumcircle triangulation of pxyz(1..Nv), which must be sorted by ascending x.
    ''' Each point removes the triangles whose circumcircle contains it, and the hole they leave is
    ''' refilled with triangles fanned from that point. v(1..ntri_i) receives the result.
    ''' </summary>
    Private Sub Triangulate(ByRef Nv As Integer, ByRef pxyz() As xyz, ByRef v() As TRIANGLE, ByRef ntri_i As Integer)
        Dim complete(trimax) As Integer
        Dim edges(EMAX) As EDGE
        Dim nedge As Double
        Dim i As Double
        Dim j As Double
        Dim k As Double
        Dim xp As Double
        Dim yp As Double
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim x3 As Double
        Dim y3 As Double
        Dim xc As Double
        Dim yc As Double
        Dim r As Double
        Dim inc As Boolean
        Dim xmin As Double
        Dim ymin As Double
        Dim xmax As Double
        Dim ymax As Double
        Dim dx As Double
        Dim dy As Double
        Dim dmax As Double
        Dim xmid As Double
        Dim ymid As Double

        xmin = pxyz(1).x
        ymin = pxyz(1).y
        xmax = xmin
        ymax = ymin

        For i = 2 To Nv
            If pxyz(i).x < xmin Then xmin = pxyz(i).x
            If pxyz(i).x > xmax Then xmax = pxyz(i).x
            If pxyz(i).y < ymin Then ymin = pxyz(i).y
            If pxyz(i).y > ymax Then ymax = pxyz(i).y
        Next i

        dx = xmax - xmin
        dy = ymax - ymin
        If dx > dy Then
            dmax = dx
        Else
            dmax = dy
        End If
        xmid = (xmax + xmin) / 2
        ymid = (ymax + ymin) / 2

        ' A triangle 20 times the larger extent around the centre, large enough to contain every
        ' point. Its vertices are removed at the end.
        pxyz(Nv + 1).x = xmid - 20 * dmax
        pxyz(Nv + 1).y = ymid - dmax * 20
        pxyz(Nv + 1).z = 0
        pxyz(Nv + 2).x = xmid
        pxyz(Nv + 2).y = ymid + dmax * 20
        pxyz(Nv + 2).z = 0
        pxyz(Nv + 3).x = xmid + 20 * dmax
        pxyz(Nv + 3).y = ymid - dmax * 20
        pxyz(Nv + 3).z = 0

        v(1).p1 = Nv + 1
        v(1).p2 = Nv + 2
        v(1).p3 = Nv + 3
        complete(1) = False
        ntri_i = 1

        For i = 1 To Nv
            xp = pxyz(i).x
            yp = pxyz(i).y
            nedge = 0
            j = 0
            ' When a triangle is removed, the last triangle is moved into slot j and j is
            ' decremented, so the moved triangle is tested as well.
            Do
                j = j + 1
                If Not complete(j) Then
                    x1 = pxyz(v(j).p1).x
                    y1 = pxyz(v(j).p1).y
                    x2 = pxyz(v(j).p2).x
                    y2 = pxyz(v(j).p2).y
                    x3 = pxyz(v(j).p3).x
                    y3 = pxyz(v(j).p3).y
                    inc = CircumCircle(xp, yp, x1, y1, x2, y2, x3, y3, xc, yc, r)
                    ' The points arrive in ascending x, so once the circle lies entirely to the
                    ' left of the current point, no later point can fall inside it. The triangle
                    ' is flagged and skipped from then on.
                    If xc + r < xp Then complete(j) = True
                    ' Each removed triangle adds its three edges; EMAX limits how many edges one
                    ' point's cavity can have.
                    If inc Then
                        If nedge + 3 > EMAX Then    'Maximum number of edges
                            Beep()
                            MsgBox("Calculations aborted. Maximum number of edges exceeded.", MsgBoxStyle.Critical)
                            Exit Sub
                        End If
                        edges(nedge + 1).p1 = v(j).p1
                        edges(nedge + 1).p2 = v(j).p2
                        edges(nedge + 2).p1 = v(j).p2
                        edges(nedge + 2).p2 = v(j).p3
                        edges(nedge + 3).p1 = v(j).p3
                        edges(nedge + 3).p2 = v(j).p1
                        nedge = nedge + 3
                        v(j) = v(ntri_i)
                        complete(j) = complete(ntri_i)
                        j = j - 1
                        ntri_i = ntri_i - 1
                    End If
                End If
            Loop While j < ntri_i

            ' An edge shared by two removed triangles appears twice, in either direction. Both
            ' copies are zeroed, so only the outline of the hole remains.
            For j = 1 To nedge - 1
                For k = j + 1 To nedge
                    If edges(j).p1 = edges(k).p2 And edges(j).p2 = edges(k).p1 Then
                        edges(j).p1 = 0
                        edges(j).p2 = 0
                        edges(k).p1 = 0
                        edges(k).p2 = 0
                    End If
                    If edges(j).p1 = edges(k).p1 And edges(j).p2 = edges(k).p2 Then
                        edges(j).p1 = 0
                        edges(j).p2 = 0
                        edges(k).p1 = 0
                        edges(k).p2 = 0
                    End If
                Next k
            Next j

            For j = 1 To nedge
                If edges(j).p1 <> 0 And edges(j).p2 <> 0 Then
                    If ntri_i > trimax Then
                        Beep()
                        MsgBox("Calculations aborted. Maximum number of triangles could be exceeded: " & ntri_i & ".", MsgBoxStyle.ApplicationModal)
                        Exit Sub
                    End If
                    ntri_i = ntri_i + 1
                    v(ntri_i).p1 = edges(j).p1
                    v(ntri_i).p2 = edges(j).p2
                    ' Each surviving outline edge is joined to the new point to form a triangle.
                    v(ntri_i).p3 = i
                    complete(ntri_i) = False
                End If
            Next j
        Next i

        ' Removes every triangle that uses an enclosing vertex (index above Nv), moving the last
        ' triangle into each freed slot.
        i = 0
        Do
            i = i + 1
            If v(i).p1 > Nv Or v(i).p2 > Nv Or v(i).p3 > Nv Then
                v(i) = v(ntri_i)
                i = i - 1
                ntri_i = ntri_i - 1
            End If
        Loop While i < ntri_i

    End Sub

    ''' <summary>
    ''' Intersects segment A-B, which carries z, with segment C-D in the x,y plane. trovato is set
    ''' to 1 only when they cross strictly inside both segments; z is interpolated along A-B.
    ''' Example: A(0,0,0) B(2,2,4) with C(0,2) D(2,0) gives r = s = 0.5 and P = (1,1,2).
    ''' </summary>
    Public Sub Inters(ByRef ax As Double, ByRef ay As Double, ByRef az As Double, ByRef bx As Double, ByRef by As Double, ByRef bz As Double, ByRef cx As Double, ByRef cy As Double, ByRef Dx As Double, ByRef Dy As Double, ByRef Px As Double, ByRef Py As Double, ByRef Pz As Double, ByRef trovato As Int16)
        Dim r As Single
        Dim s As Single

        trovato = 0

        ' A zero denominator means the segments are parallel, so trovato stays 0.
        If (((bx - ax) * (Dy - cy) - (by - ay) * (Dx - cx)) = 0.0#) Then
        Else

            r = CSng(((ay - cy) * (Dx - cx) - (ax - cx) * (Dy - cy)) / ((bx - ax) * (Dy - cy) - (by - ay) * (Dx - cx)))
            s = CSng(((ay - cy) * (bx - ax) - (ax - cx) * (by - ay)) / ((bx - ax) * (Dy - cy) - (by - ay) * (Dx - cx)))
            ' r and s are rounded to Single first. Endpoint touches (0 or 1) are excluded.
            If (r > 0 And r < 1 And s > 0 And s < 1) Then
                trovato = 1
                Px = ax + r * (bx - ax)
                Py = ay + r * (by - ay)
                Pz = az + r * (bz - az)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects into Punti(1..) the points where the line from (a,b) to (a1,b1) crosses the edges
    ''' of the stored triangles. Crossings shared by neighbouring triangles are merged.
    ''' </summary>
    Public Sub Sezioni(ByRef a As Double, ByRef b As Double, ByRef a1 As Double, ByRef b1 As Double)
        Dim i As Int16
        Dim j1 As Object
        Dim f As Object
        Dim x As Double
        Dim y As Double
        Dim z As Double
        Dim u As Int16
        Dim ntr As Int16
        Dim o As Int16

        Erase Punti
        ReDim Punti(0)
        ' Reads the Tr field, so this needs Interseziona to have run first.
        ntr = CShort(UBound(Tr))
        Dim rad As Single

        ' Points closer than 0.5 on each of x, y and z count as the same crossing.
        rad = 0.5

        For i = 1 To ntr

            Inters(Tr(i).a.x, Tr(i).a.y, Tr(i).a.z, Tr(i).b.x, Tr(i).b.y, Tr(i).b.z, a, b, a1, b1, x, y, z, u)

            If u = 1 Then
                f = 0

                For j1 = 1 To o
                    If Math.Abs(Punti(j1).x - x) < rad And Math.Abs(Punti(j1).y - y) < rad And Math.Abs(Punti(j1).z - z) < rad Then
                        f = 1
                    End If
                Next
                If f = 0 Then
                    o = CShort(UBound(Punti) + 1)
                    ReDim Preserve Punti(o)
                    Punti(o).x = x
                    Punti(o).y = y
                    Punti(o).z = z
                End If

            End If

            ' Reversing the direction of the cutting line does not change whether the segments
            ' cross.
            Inters(Tr(i).b.x, Tr(i).b.y, Tr(i).b.z, Tr(i).c.x, Tr(i).c.y, Tr(i).c.z, a1, b1, a, b, x, y, z, u)
            If u = 1 Then
                f = 0

                For j1 = 1 To o
                    If Math.Abs(Punti(j1).x - x) < rad And Math.Abs(Punti(j1).y - y) < rad And Math.Abs(Punti(j1).z - z) < rad Then
                        f = 1
                    End If
                Next

                If f = 0 Then
                    o = CShort(UBound(Punti) + 1)
                    ReDim Preserve Punti(o)
                    Punti(o).x = x
                    Punti(o).y = y
                    Punti(o).z = z
                End If

            End If

            Inters(Tr(i).c.x, Tr(i).c.y, Tr(i).c.z, Tr(i).a.x, Tr(i).a.y, Tr(i).a.z, a1, b1, a, b, x, y, z, u)
            If u = 1 Then
                f = 0
                For j1 = 1 To o
                    If Math.Abs(Punti(j1).x - x) < rad And Math.Abs(Punti(j1).y - y) < rad And Math.Abs(Punti(j1).z - z) < rad Then
                        f = 1
                    End If
                Next
                If f = 0 Then
                    o = CShort(UBound(Punti) + 1)
                    ReDim Preserve Punti(o)
                    Punti(o).x = x
                    Punti(o).y = y
                    Punti(o).z = z
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Saves a copy of the section points in Opunti and their count in the Onp field. Punti.Length
    ''' must not exceed Np + 1, or the copy overruns Opunti.
    ''' </summary>
    Public Sub Vecchio(ByRef Punti() As xyz, ByRef Opunti() As xyz, ByRef Np As Int16)

        Onp = Np
        ReDim Opunti(Onp)
        Array.Copy(Punti, Opunti, Punti.Length)

    End Sub

    ''' <summary>
    ''' Turns section points into a profile: the x,y distance from (a1,b1) against z, sorted by
    ''' distance and shifted so that the nearest point is at 0. Example: distances 5, 2, 8 become 0,
    ''' 3, 6.
    ''' </summary>
    Public Sub Dist(ByRef a1 As Double, ByRef b1 As Double, ByRef Np As Int16, ByRef Punti() As xyz, ByRef Sezione() As Xy)
        Dim temp As Xy
        Dim i As Int16
        Dim j As Int16
        Dim p As Int16
        Dim s As Int16
        Dim r As Int16
        Dim distanza As Single
        Dim x0 As Double

        ' With Np = 0, Sezione keeps only an empty slot 0.
        ReDim Sezione(Np)
        If Np = 0 Then
        Else
            For i = 1 To Np
                distanza = CSng(Math.Sqrt((Punti(i).x - a1) * (Punti(i).x - a1) + (Punti(i).y - b1) * (Punti(i).y - b1)))
                Sezione(i).x = distanza
                Sezione(i).y = Punti(i).z
            Next

            p = CShort(Np - 1)

            For j = 1 To p
                For s = j + 1 To Np
                    If Sezione(s).x < Sezione(j).x Then
                        temp = Sezione(j)
                        Sezione(j) = Sezione(s)
                        Sezione(s) = temp
                    End If
                Next
            Next
            r = Np
            x0 = Sezione(1).x
            For i = 1 To r
                Sezione(i).x = Sezione(i).x - x0
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves a copy of the profile in Osezione and its size in the caller's Onp.
    ''' </summary>
    Public Sub Vecchio1(ByRef Np As Int16, ByRef Osezione() As Xy, ByRef Sezione() As Xy, ByRef Onp As Int16)

        Onp = Np

        ReDim Osezione(Np)
        Array.Copy(Sezione, Osezione, Sezione.Length)

    End Sub

    Public Sub colora(ByRef p As Object, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef ntr As Object)

    End Sub

    Sub Cancella(ByRef p As Object, ByRef a As Single, ByRef b As Single, ByRef Col As Integer, ByRef ntr As Int16)

    End Sub

    Function NrPunti(ByRef p As Object, ByRef mcoord() As CoordXYZ) As Int16
    End Function

    Public Sub colora1(ByRef p As Object, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer)
    End Sub

    ''' <summary>
    ''' Sets ntr to the first triangle containing (a,b), found with coordinates relative to vertex
    ''' a; ntr is left unchanged when no triangle contains the point. Example: A(0,0) B(4,0) C(0,4)
    ''' and point (1,1) give alfa = beta = 0.25.
    ''' </summary>
    Public Sub Dentro(ByRef a As Single, ByRef b As Single, ByRef Tr() As Triangolo, ByRef ntr As Short)
        Dim j As Int16
        Dim beta As Double
        Dim alfa As Double
        Dim x0 As Double
        Dim y0 As Double
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim r As Int16

        r = CShort(UBound(Tr))
        For j = 1 To r

            x0 = a - Tr(j).a.x
            y0 = b - Tr(j).a.y
            x1 = Tr(j).b.x - Tr(j).a.x
            y1 = Tr(j).b.y - Tr(j).a.y
            x2 = Tr(j).c.x - Tr(j).a.x
            y2 = Tr(j).c.y - Tr(j).a.y
            beta = (x0 * y1 - (y0 * x1)) / (x2 * y1 - y2 * x1)
            alfa = (x0 * y2 - (y0 * x2)) / (x1 * y2 - y1 * x2)

            ' For a degenerate triangle the divisions give Infinity or NaN, so the test fails.
            ' Points on edges AB and AC are accepted, but points on edge BC are not.
            If beta >= 0.0# And beta <= 1.0# And alfa >= 0.0# And alfa <= 1.0# And beta + alfa < 1.0# Then
                ntr = j
                Exit Sub

            End If

        Next j
    End Sub

    ''' <summary>
    ''' Copies the three coordinate arrays, from index 1, into the mcoord field.
    ''' </summary>
    Public Sub Out_Coordinate(ByRef Nve As Int16, ByRef xxv() As Single, ByRef yyv() As Single, ByRef zzv() As Single, ByRef FilePunti As String)

        Dim Id As Short
        ReDim mcoord(Nve)

        For Id = 1 To Nve
            mcoord(Id).x = xxv(Id)
            mcoord(Id).y = yyv(Id)
            mcoord(Id).z = zzv(Id)
        Next Id

    End Sub

    ''' <summary>
    ''' Height at (xp,yp) on the plane through three points, using determinants that give the plane
    ''' d·x + b·y + a·z = c. Example: (0,0,0),(1,0,2),(0,1,0) give a = 1, d = -2 and b = c = 0, so
    ''' (0.5,0.3) gives 1.
    ''' </summary>
    Public Function Zp(ByRef xp As Single, ByRef yp As Single, ByRef xx1 As Single, ByRef yy1 As Single, ByRef zz1 As Single, ByRef xx2 As Single, ByRef yy2 As Single, ByRef zz2 As Single, ByRef xx3 As Single, ByRef yy3 As Single, ByRef zz3 As Single) As Single
        Dim a As Double
        Dim c As Double
        Dim b As Double
        Dim d As Double

        d = (yy2 * zz3 - zz2 * yy3 - (yy1 * zz3 - zz1 * yy3) + (yy1 * zz2 - zz1 * yy2))

        b = (-(xx2 * zz3 - zz2 * xx3) + (xx1 * zz3 - zz1 * xx3) - (xx1 * zz2 - zz1 * xx2))

        a = (xx2 * yy3 - yy2 * xx3 - (xx1 * yy3 - yy1 * xx3) + (xx1 * yy2 - yy1 * xx2))

        c = (xx1 * yy2 * zz3 + yy1 * zz2 * xx3 + zz1 * xx2 * yy3 - (zz1 * yy2 * xx3 + yy1 * xx2 * zz3 + xx1 * zz2 * yy3))

        ' a is zero when the three points are collinear in plan view; the function then returns 0.
        If (a <> 0.0#) Then
            Zp = (c - d * xp - b * yp) / a
        End If

    End Function

End Class
