' Assembles four-node element matrices into a banded symmetric store and solves it in place.
' MatBanda adds each element's upper-triangle terms into Stiff, one row of 4 slots per node.
' Resolution_System then runs Gaussian elimination on Stiff, overwriting off-diagonal terms with
' multipliers, and back-substitutes into P. Each column of P goes in as a load vector and comes
' out as the solution. All elements must be assembled before the solve, and Stiff no longer holds
' the matrix afterwards.
Option Explicit On

''' <summary>
''' Modulo dell'equazione di filtrazione
''' </summary>
Public Class FemGeotechnical

''' <summary>
''' Row i occupies Stiff((i-1)*nband+1 .. i*nband). Slot m in that row holds the coupling between
''' node i and node i+m-1, with slot 1 as the diagonal.
''' </summary>
Sub Resolution_System(ByRef Stiff() As Single, ByRef P(,) As Single, ByRef NP As Integer, ByRef nband As Integer, ByRef Nsiz As Integer, ByRef nlc As Integer)

    ' Subroutine di risoluzione del sistema lineare
    '
    'Stiff()	   Matrice globale dei coeff. di rigidezza in forma di vettore
    'P			      Matrice dei vettori dei carichi e degli spostamenti (in forma rettangolare), un vettore per colonna
    'NP			      Numero di punti o nodi della struttura
    'nband		   Semiampiezza di banda della matrice globale 
    'nsiz		      dimensione delle matrice quadrata G=Stiff
    'nlc			   numero delle condiz.di carico su cui la subroutine opera

    Dim i As Integer, m As Integer, j As Integer, iend As Integer, n As Integer, jend As Integer
    Dim ilow As Integer, jlow As Integer, nlow As Integer, k As Integer, ij As Integer, ik As Integer
    Dim jc As Integer
    Dim ratio As Single
    ' istore always points at the diagonal of row i and advances by nband each row.
    Dim istore As Integer = 1
    Dim ibc As Integer, ic As Integer
    '//************************************************************************
    '//**** reduction ********************************************************
    '//************************************************************************

    '****OPERAZIONE DI TRIANGOLARIZZAZIONE******************************************************************
    For i = 1 To NP
        j = i
        For m = 2 To nband
            jlow = (i - 1) * nband + m
            j = j + 1
            If (Stiff(jlow) <> 0 Or Stiff(jlow) <> 0) Then
                ratio = Stiff(jlow) / Stiff(istore)
                jc = 0
                For n = m To nband
                    jc = jc + 1
                    ' jc = n-m+1, so ilow and nlow address the same column i+n-1. For example,
                    ' i=1, m=2, n=3 updates K(2,3) from K(1,3).
                    ilow = (j - 1) * nband + jc
                    nlow = (i - 1) * nband + n
                    If (Stiff(nlow) <> 0 Or Stiff(nlow) <> 0) Then
                        Stiff(ilow) = Stiff(ilow) - ratio * Stiff(nlow)
                    End If
            Next n
            Stiff(jlow) = ratio
            For ic = 1 To nlc
                    P(j, ic) = P(j, ic) - ratio * P(i, ic)
            Next ic
            End If
        Next m
        For ibc = 1 To nlc
            ' Dividing by the diagonal here lets the back-substitution subtract multipliers
            ' directly. A zero diagonal leaves P(i) undivided.
            If (Stiff(istore) <> 0 Or Stiff(istore) <> 0) Then P(i, ibc) = P(i, ibc) / Stiff(istore)
        Next ibc
        istore = istore + nband
    Next i

    '//************************************************************************************************
    '//**** back-substitution****OPERAZIONE DI SOSTITUZIONE ALL'INDIETRO *****************************
    '//************************************************************************************************
    For i = NP - 1 To 1 Step -1
        ' jend+n equals i+n-1, the node that slot n of row i refers to.
        jend = i - 1
        For n = 2 To nband
            ij = (i - 1) * nband + n
            If (Stiff(ij) <> 0 Or Stiff(ij) <> 0) Then
                For ibc = 1 To nlc
                    ' Rows run upward, so every P(i+n-1) used here is already final. Row NP needs
                    ' no pass.
                    P(i, ibc) = P(i, ibc) - Stiff(ij) * P(jend + n, ibc)
                Next ibc
            End If
    Next n
    Next i

End Sub


''' <summary>
''' Adds the 4x4 matrix easat of element i into the band, using npe(i,1..4) as its global node
''' numbers.
''' </summary>
Sub MatBanda(ByRef easat(,) As Single, ByRef Stiff() As Single, ByRef npe(,) As Short, ByRef i As Integer)

    '//************************************************************************
    '//**** Element Stiffness matrix is strored in the "Ring" as a vector.
    '//************************************************************************
    '//**** Setting Up global Stiffness matrix in a banded form
    '//************************************************************************


    Dim jstore As Integer
    Dim ic As Short, im As Short

    For ic = 1 To 4

        ' The row stride is fixed at 4, so this layout matches Resolution_System only when nband
        ' is 4.
        jstore = (npe(i, ic) - 1) * 4
        For im = 1 To 4
            ' Only pairs whose column node is at or after the row node are stored, which keeps the
            ' upper triangle of the band.
            If (npe(i, im) >= npe(i, ic)) Then
                ' With nodes 5 and 7, m = 3 and the term goes to Stiff(16+3) = Stiff(19). The node
                ' gap inside an element must stay below 4.
                Dim m As Short = npe(i, im) - npe(i, ic) + 1
                Stiff(jstore + m) = Stiff(jstore + m) + easat(ic, im)
            End If
        Next im
    Next ic

End Sub

Sub info()

    Dim stringa1 As String = d.au(9112)
    Dim stringa2 As String = d.au(8760)
    Dim stringa3 As String = d.au(8953)
    ' The three texts are joined without separators into one information box.
    MsgBox(stringa1 + stringa2 + stringa3, MsgBoxStyle.Information)

End Sub
'/***************************************************************************************************************************************/
Sub Push_over(ByRef Mat1() As Object, ByRef Mat2() As Object)
End Sub
'/***************************************************************************************************************************************/
Sub Nonlinear_Control(ByRef Stiff() As Object, ByRef Stiff2() As Object)
End Sub
'/***************************************************************************************************************************************/
Sub Automatic_Mesh_generation(ByRef Matgeom() As Object)
End Sub
'/***************************************************************************************************************************************/
Sub Boundary_Conditions(ByRef Contour() As Object)
End Sub
'/***************************************************************************************************************************************/
Sub Anchors(ByRef v() As Object)
End Sub
'/***************************************************************************************************************************************/
Sub Geotextiles(ByRef v() As Object)
End Sub
'/***************************************************************************************************************************************/
Sub Geogrids(ByRef v() As Object)
End Sub

End Class
