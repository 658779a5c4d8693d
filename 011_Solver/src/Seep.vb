Option Explicit On
Public Class Seep

    ''' <summary>
    ''' Relaxes the grid Nde in place, row-major, with rows of Prm(1) nodes. Nodes holding exactly 0
    ''' or 100 stay fixed. Nde must extend at least Prm(1) past Ult.
    ''' </summary>
    Public Sub CalcSeep(ByRef Ult As Short, ByRef Prm() As Short, ByRef Nde() As Single)

        Dim Node2AtPassStart As Single
        Dim i As Short, j As Short, k As Short
        Dim mult As Short
        mult = Prm(1)
        On Error Resume Next
        '--------------------------------------------------------------------'
        Do
            i = i + 1
            ' The loop ends once node 2 moves no more than 1% of the size of its value at the
            ' start of the pass, so a node 2 fixed at 0 ends it after one pass.
            Node2AtPassStart = Nde(2)
            '*************************************************************'
            ' Equazione valida solo nel caso di CC ai Dirichlet
            '
            For j = Prm(1) + 1 To Ult
                If Nde(j) <> 0 And Nde(j) <> 100 Then
                    ' Updated in place, so neighbours before j already carry this pass's values.
                    Dim NewValue As Single = (Nde(j - mult) + Nde(j + 1) + Nde(j + mult) + Nde(j - 1)) / 4
                    Nde(j) = NewValue
                End If
            Next
            '*************************************************************'
            ' Gestione della superficie libera
            ' instabile se superficie guadagna terreno
            For j = 1 To Prm(1)
                ' The first row copies the node two rows below.
                If Nde(j) <> 0 And Nde(j) <> 100 Then Nde(j) = Nde(j + mult * 2)
            Next
        Loop While Not (Math.Abs(Node2AtPassStart - Nde(2)) <= 1 / 100 * Math.Abs(Node2AtPassStart))
        '--------------------------------------------------------------------'
    End Sub


End Class
