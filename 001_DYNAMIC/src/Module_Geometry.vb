''' <summary>
''' Tests whether two segments or two lines intersect, from endpoint coordinates, and returns each
''' result through ByRef parameters. Inters solves for the crossing point of two segments in the XY
''' plane and interpolates Z along the first one only. SEGMENT_INTERSECT answers yes or no with
''' cross-product side tests. LINE_INTERSECTION finds where two infinite lines meet, using slope and
''' intercept. The three routines share no state.
''' </summary>
Module Module_Geometry
    Public Sub Inters(ByRef Ax As Double, ByRef Ay As Double, ByRef az As Double, ByRef bx As Double, ByRef By As Double, ByRef bz As Double, ByRef Cx As Double, ByRef Cy As Double, ByRef dx As Double, ByRef dy As Double, ByRef Px As Double, ByRef Py As Double, ByRef Pz As Double, ByRef trovato As Short)
        Dim Lambda As Double, uk As Double
        trovato = 0
        ' The denominator is the 2D cross product of the two directions. Zero means the segments
        ' are parallel or degenerate, so no point is reported.
        If ((bx - Ax) * (dy - Cy) - (By - Ay) * (dx - Cx)) <> 0 Then
            ' Lambda is the position along A-B and uk the position along C-D. Both must lie
            ' strictly between 0 and 1, so touching at an endpoint does not count. Example:
            ' A(0,0), B(2,0), C(1,-1), D(1,1) give a denominator of 4, Lambda = 2/4 and uk = 2/4,
            ' so P = (1,0) and Pz is halfway between az and bz.
            Lambda = ((Ay - Cy) * (dx - Cx) - (Ax - Cx) * (dy - Cy)) / ((bx - Ax) * (dy - Cy) - (By - Ay) * (dx - Cx))
            uk = ((Ay - Cy) * (bx - Ax) - (Ax - Cx) * (By - Ay)) / ((bx - Ax) * (dy - Cy) - (By - Ay) * (dx - Cx))
            If Lambda > 0 And Lambda < 1 And uk > 0 And uk < 1 Then
                trovato = 1
                Px = Ax + Lambda * (bx - Ax)
                Py = Ay + Lambda * (By - Ay)
                Pz = az + Lambda * (bz - az)
            Else
                trovato = 0
            End If
        Else
            trovato = 0
        End If
    End Sub

    Public Function SEGMENT_INTERSECT(ByRef x1 As Double, ByRef y1 As Double, ByRef X2 As Double, ByRef Y2 As Double, ByRef X3 As Double, ByRef Y3 As Double, ByRef x4 As Double, ByRef y4 As Double) As Boolean
        'Output: .TRUE. if segment 1-2 intersects segment 3-4. FALSE otherwise.
        Dim condx, condy As Boolean

        'Detect parallelism
        If (x1 = X2 And X3 = x4) Or (y1 = Y2 And Y3 = y4) Then
            SEGMENT_INTERSECT = False
            Exit Function
        End If

        'Check for intersection
        'not only infinite lines

        If x1 = X2 Then
            condx = (X3 <= x1 And x4 >= x1) Or (X3 >= x1 And x4 <= x1)
        ElseIf y1 = Y2 Then
            condx = (Y3 <= y1 And y4 >= y1) Or (Y3 >= y1 And y4 <= y1)
        Else
            condx = ((X3 - x1) * (Y2 - y1) >= (Y3 - y1) * (X2 - x1) And
                    (x4 - x1) * (Y2 - y1) <= (y4 - y1) * (X2 - x1)) Or
                    ((X3 - x1) * (Y2 - y1) <= (Y3 - y1) * (X2 - x1) And
                    (x4 - x1) * (Y2 - y1) >= (y4 - y1) * (X2 - x1))
        End If


        If X3 = x4 Then
            condy = (x1 <= X3 And X2 >= X3) Or (x1 >= X3 And X2 <= X3)
        ElseIf Y3 = y4 Then
            condy = (y1 <= Y3 And Y2 >= Y3) Or (y1 >= Y3 And Y2 <= Y3)
        Else
            condy = ((x1 - X3) * (y4 - Y3) >= (y1 - Y3) * (x4 - X3) And
                    (X2 - X3) * (y4 - Y3) <= (Y2 - Y3) * (x4 - X3)) Or
                    ((x1 - X3) * (y4 - Y3) <= (y1 - Y3) * (x4 - X3) And
                    (X2 - X3) * (y4 - Y3) >= (Y2 - Y3) * (x4 - X3))
        End If

        SEGMENT_INTERSECT = condx And condy

    End Function

    Public Function LINE_INTERSECTION(ByRef x1 As Double, ByRef y1 As Double, ByRef X2 As Double, ByRef Y2 As Double,
                                                   ByRef X3 As Double, ByRef Y3 As Double, ByRef x4 As Double, ByRef y4 As Double,
                                                   ByRef xi As Double, ByRef yi As Double) As Boolean
        ' Output result      Status flag: =T if the lines are parallel, =F
        '                             otherwise (intersection determined)
        ' Output      xi, yi   Coordinates of interection
        Dim A1, A2, B1, B2 As Double

        Dim RESULT As Boolean

        'Define variables for slope (A) and intercept (B) of each line:
        ' (Watch out for infinite slopes...)

        If x1 = X2 Then
            If X3 = x4 Then
                RESULT = True
            Else
                xi = x1
                yi = (y4 - Y3) * (xi - X3) / (x4 - X3) + Y3
            End If
        ElseIf X3 = x4 Then
            xi = X3
            yi = (Y2 - y1) * (xi - x1) / (X2 - x1) + y1
        Else
            A1 = (Y2 - y1) / (X2 - x1)
            B1 = y1 - x1 * A1
            A2 = (y4 - Y3) / (x4 - X3)
            B2 = Y3 - X3 * A2

            'By looking at the slopes & intercepts, can check for parallel lines:

            If A1 = A2 Then
                RESULT = True
            Else
                ' Equating the two lines gives x. Example: y = 2x + 0 and y = -x + 3 give xi = 3/3
                ' = 1 and yi = 2.
                xi = (B2 - B1) / (A1 - A2)
                yi = xi * A1 + B1
            End If

        End If

        LINE_INTERSECTION = RESULT


    End Function


End Module
