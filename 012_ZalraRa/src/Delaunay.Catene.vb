Partial Public Class Delaunay

    ' Drops the levels of Rr that got no segment; Rr stays 1-based with Rr(0) unused.
    Private Sub Toglievuote()
        Dim i As Integer
        Dim n As Integer
        Dim r2(0) As Rami

        For i = 1 To UBound(Rr)
            If Not Rr(i).l Is Nothing Then
                n = n + 1
                ReDim Preserve r2(n)
                r2(n) = Rr(i)
            End If
        Next i
        Rr = r2

    End Sub

    ' Joins the segments of each level into chains Cc(1..), taking each segment out of Rr once used.
    ' A chain grows at either end until no segment touches it or its last point meets its first.
    Private Sub Cercacatene()
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim n As Integer
        Dim trovato As Boolean

        ReDim Cc(0)
        For i = 1 To UBound(Rr)
            n = UBound(Rr(i).l)
            Do While n > 0
                k = k + 1
                ReDim Preserve Cc(k)
                Cc(k).Quota = Rr(i).Quota
                ReDim Cc(k).cor(0)
                Aggiunge(2, k, Rr(i).l(1).x1, Rr(i).l(1).y1)
                Aggiunge(2, k, Rr(i).l(1).x2, Rr(i).l(1).y2)
                n = EliminaRR(i, 1)
                Do
                    trovato = False
                    m = UBound(Cc(k).cor)
                    For j = 1 To n
                        With Rr(i).l(j)
                            If Tocca(Cc(k).cor(m), .x1, .y1) Then
                                Aggiunge(2, k, .x2, .y2)
                            ElseIf Tocca(Cc(k).cor(m), .x2, .y2) Then
                                Aggiunge(2, k, .x1, .y1)
                            ElseIf Tocca(Cc(k).cor(1), .x1, .y1) Then
                                Aggiunge(1, k, .x2, .y2)
                            ElseIf Tocca(Cc(k).cor(1), .x2, .y2) Then
                                Aggiunge(1, k, .x1, .y1)
                            Else
                                Continue For
                            End If
                        End With
                        n = EliminaRR(i, j)
                        trovato = True
                        Exit For
                    Next j
                    m = UBound(Cc(k).cor)
                    ' Closed: the last point is made equal to the first, as Organizzacatene tests.
                    If m > 2 And Tocca(Cc(k).cor(1), Cc(k).cor(m).x, Cc(k).cor(m).y) Then
                        Cc(k).cor(m) = Cc(k).cor(1)
                        Exit Do
                    End If
                Loop While trovato
            Loop
        Next i

    End Sub

    Private Function Tocca(ByRef p As Xy, ByVal x As Double, ByVal y As Double) As Boolean
        Tocca = Math.Abs(p.x - x) < EPSILON And Math.Abs(p.y - y) < EPSILON
    End Function

End Class
