Module Module_Math

    ''' <summary>
    ''' Calcola la distanza tra due punti
    ''' </summary>
    ''' <param name="x1">Punto iniziale x</param>
    ''' <param name="y1">Punto iniziale y</param>
    ''' <param name="x2">Punto finale x</param>
    ''' <param name="y2">Punto finale y</param>
    ''' <returns>Distanza</returns>
    Public Function Distanza(x1 As Double, y1 As Double, x2 As Double, y2 As Double) As Double
        ' Euclidean distance in the units of the inputs: for example, (0,0) to (3,4) gives 5.
        Return Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)
    End Function

End Module
