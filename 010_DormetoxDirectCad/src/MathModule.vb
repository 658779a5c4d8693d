Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects


Module MathModule

    Private xpt As Single
    Private ypt As Single
    Private Angle As Double

    ''' <summary>
    ''' Math.Abs throws OverflowException for Integer.MinValue.
    ''' </summary>
    Public Function Abs(d As Integer) As Integer

        Return System.Math.Abs(d)
    End Function

    Public Function Abs(d As Double) As Double

        Return System.Math.Abs(d)
    End Function

    Public Function Max(v1 As Single, v2 As Single) As Single
        Return If(v1 > v2, v1, v2)
    End Function

    Public Function Min(v1 As Single, v2 As Single) As Single
        Return If(v1 < v2, v1, v2)
    End Function

    Public Function Min(v1 As Single, ByRef v2 As Double) As Double
        Return If(v1 < v2, v1, v2)
    End Function

    Public Function Max(v1 As Single, v2 As Double) As Double

        Return If(v1 > v2, v1, v2)
    End Function

    Public Function Max(v1 As Double, v2 As Double) As Double

        Return If(v1 > v2, v1, v2)
    End Function

    Public Function Min(v1 As Double, v2 As Double) As Double

        Return If(v1 < v2, v1, v2)
    End Function

    ''' <summary>
    ''' Restituisce i colori in GDI+ di un colore VB
    ''' </summary>
    ''' <param name="Rg">Codice colore</param>
    ''' <param name="Red">Rosso</param>
    ''' <param name="Green">Verde</param>
    ''' <param name="Blue">Blue</param>
    Public Sub GetRGB(ByRef Rg As Integer, ByRef Red As Integer, ByRef Green As Integer, ByRef Blue As Integer)

        ' Rg packs Blue·65536 + Green·256 + Red. Example: 16744512 gives Blue 255, Green 128, Red
        ' 64. Fix truncates toward zero, so a negative Rg gives negative parts.
        Blue = Fix(Rg / 65536)
        Green = Fix((Rg - (65536 * Blue)) / 256)
        Red = Fix(Rg - ((Blue * 65536) + (Green * 256)))
    End Sub

    Public Function AddAlfa(Alpha As Integer, c As Integer) As Integer

        If Alpha > 127 Then
            Return c Or ((Alpha - 128) * 16777216) Or &H80000000
        ElseIf Alpha > 0 Then
            Return c Or (Alpha * 16777216)
        Else
            Return c
        End If
    End Function

    '''<summary>Calcola la perpendicolare alle due coordinate p1,p2 passanti per p3</summary>
    Public Function Perpend2(ByRef p1 As Coord, ByRef p2 As Coord, ByRef p3 As Coord, ByRef Dis As Double) As Coord

        ' Returns the point Dis away from p3, measured across line p1-p2. Dis is signed.
        Dim angolo As Single
        Dim minx As Double
        Dim miny As Double
        Dim xo As Coord
        Dim xp As Coord
        Dim x3 As Coord
        Dim po As Coord
        ' For a vertical line the offset runs along X. The angle step is skipped, because the
        ' helper triangle would have no area.
        If p1.X = p2.X Then
            Perpend2.X = p3.X + Dis
            Perpend2.Y = p3.Y
        ElseIf p1.Y = p2.Y Then
            Perpend2.X = p3.X
            Perpend2.Y = p3.Y + Dis
        Else
            minx = Min(p1.X, p2.X)
            miny = Min(p1.Y, p2.Y)
            x3.X = p1.X - minx
            x3.Y = p1.Y - miny
            xp.X = p2.X - minx
            xp.Y = p2.Y - miny
            ' xo is the right-angle corner (p2's X, p1's Y), so CalcolaAngolo returns the
            ' direction of the line.
            xo.X = xp.X
            xo.Y = x3.Y

            '1) calcolo l'angolo
            angolo = CalcolaAngolo(x3, xp, xo)

            '2) ruoto intorno all'origine
            xo.X = p3.X - minx
            xo.Y = p3.Y - miny
            ' Turning by -angolo lays the line along X, so the offset is a plain change of Y.
            xo = Ruota(xo, -angolo)
            po.X = xo.X
            po.Y = xo.Y - Dis
            po = Ruota(po, angolo) 'rimetto in posizione il punto
            po.X = po.X + minx
            po.Y = po.Y + miny
            Perpend2.X = po.X
            Perpend2.Y = po.Y
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the foot of the perpendicular from p3 onto the infinite line p1-p2.
    ''' </summary>
    Public Function Perpend3(ByRef p1 As Coord, ByRef p2 As Coord, ByRef p3 As Coord) As Coord

        Dim angolo As Single
        Dim minx As Double
        Dim miny As Double
        Dim xo As Coord
        Dim xp As Coord
        Dim x3 As Coord
        Dim po As Coord
        If p1.X = p2.X Then
            Perpend3.X = p1.X
            Perpend3.Y = p3.Y
        ElseIf p1.Y = p2.Y Then
            Perpend3.X = p3.X
            Perpend3.Y = p1.Y
        Else
            ' The origin is placed at p1, so the line passes through it and lies on the X axis
            ' after the turn.
            minx = p1.X
            miny = p1.Y
            x3.X = p1.X - minx
            x3.Y = p1.Y - miny
            xp.X = p2.X - minx
            xp.Y = p2.Y - miny
            xo.X = xp.X
            xo.Y = x3.Y

            '1) calcolo l'angolo
            angolo = CalcolaAngolo(x3, xp, xo)

            '2) ruoto intorno all'origine
            xo.X = p3.X - minx
            xo.Y = p3.Y - miny
            xo = Ruota(xo, -angolo)
            po.X = xo.X
            ' Dropping Y in the turned frame projects p3 onto the line.
            po.Y = 0
            po = Ruota(po, angolo) 'rimetto in posizione il punto
            po.X = po.X + minx
            po.Y = po.Y + miny
            Perpend3.X = po.X
            Perpend3.Y = po.Y
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Gives the arc end points v1 and v2, chord length L, chord midpoint cb, height h of the arc
    ''' above the chord, and CA, the point h from cb across the chord. Example: radius 10 from 0 to
    ''' 90 degrees gives L 14.142 and h 2.929.
    ''' </summary>
    Public Sub GetMisureArco3P(ByRef xc As Double, ByRef yc As Double,
                               ByRef Radius As Single, ByRef Sdeg As Single, ByRef Edeg As Single,
                               ByRef v1 As Coord, ByRef v2 As Coord, ByRef CA As Coord, ByRef cb As Coord, ByRef h As Double, ByRef L As Double)


        Dim rx As Single
        Dim ry As Single
        Dim startRad As Single
        Dim endRad As Single
        rx = Radius
        ry = Radius

        ' A negative angle is used by its size.
        startRad = Math.Abs(Sdeg)
        startRad = Rad(startRad)

        endRad = Math.Abs(Edeg)
        endRad = Rad(endRad)

        ' Adding a full turn does not move v1, since cos and sin repeat every 2π.
        If endRad >= startRad Then startRad = startRad + 2 * Math.PI
        v1.X = xc + rx * Math.Cos(startRad)
        v1.Y = yc + ry * Math.Sin(startRad)
        v2.X = xc + rx * Math.Cos(endRad)
        v2.Y = yc + ry * Math.Sin(endRad)

        L = Dist(v1.X, v1.Y, v2.X, v2.Y)

        cb = MidLine(v1, v2)

        h = Math.Abs(Radius - Dist(cb.X, cb.Y, xc, yc))
        CA = Perpend2(v1, v2, cb, h)

        Exit Sub

    End Sub

    Public Function InvertRGB(ByRef Rg As System.Drawing.Color) As System.Drawing.Color
        Dim Green As Integer
        Dim Red As Integer
        Dim Blue As Integer

        ' When all three channels lie strictly between 115 and 140, inverting gives almost the
        ' same grey (128 becomes 127), so White is returned instead. Other colours keep their
        ' alpha.
        If (Rg.B > 115 And Rg.B < 140) And (Rg.G > 115 And Rg.G < 140) And (Rg.R > 115 And Rg.R < 140) Then
            Return System.Drawing.Color.White
        Else

            Blue = Math.Abs(255 - CInt(Rg.B))
            Green = Math.Abs(255 - CInt(Rg.G))
            Red = Math.Abs(255 - CInt(Rg.R))

            Return System.Drawing.Color.FromArgb(Rg.A, Red, Green, Blue)

        End If

    End Function

    ''' <summary>
    ''' Dato un punto e un angolo lo ruota intorno all'origine
    ''' </summary>
    ''' <param name="p">Punto da ruotare</param>
    ''' <param name="Angolo">Angoli in gradi</param>
    Public Function Ruota(ByRef p As PointF, ByRef Angolo As Single) As PointF

        Dim x As Double
        Dim y As Double
        Dim s As Double
        Dim c As Double

        ' Positive angles turn the X axis toward the Y axis, so (1,0) turned by 90 gives about
        ' (0,1). An angle of 0 returns p as it is.
        If Angolo = 0 Then
            Return p
        Else
            s = Math.Sin(Rad(Angolo))
            c = Math.Cos(Rad(Angolo))

            x = ((c * p.X) - (s * p.Y))
            y = ((s * p.X) + (c * p.Y))
            Ruota.X = x
            Ruota.Y = y
        End If
        Exit Function

    End Function

    ''' <summary>Dato un punto e un angolo in gradi,lo ruota intorno all'origine</summary>
    Public Function Ruota(ByRef p As Coord, ByRef Angolo As Single) As Coord

        Dim x As Double
        Dim y As Double
        Dim s As Double
        Dim c As Double

        If Angolo = 0 Then
            Return p
        Else
            s = Math.Sin(Rad(Angolo))
            c = Math.Cos(Rad(Angolo))

            x = ((c * p.X) - (s * p.Y))
            y = ((s * p.X) + (c * p.Y))
            Ruota.X = x
            Ruota.Y = y
        End If
        Exit Function

    End Function

    ''' <summary>Conversione Gradi / Radianti</summary>
    Public Function Rad(ByRef Angle As Single) As Single
        ' The result is Single: 180 gives 3.1415927.
        Return Angle * Math.PI / 180
    End Function

    ''' <summary>
    ''' CStr follows the current culture. Replacing the comma keeps a decimal point under cultures
    ''' that write a decimal comma.
    ''' </summary>
    Public Function ConvStr(d1 As Double, Optional nl As Integer = 0) As String
        Return Replace(CStr(d1), ",", ".")

    End Function

    ''' <summary> Funzione Che restituisce l'angolo tra 2 punti </summary>
    ''' <param name= "p1">Punto 1</param>
    ''' <param name= "p2">Punto 2</param>
    ''' <param name= "p3">Punto 3</param>
    ''' <returns>Restituisce l'angolo in gradi sessagesimali</returns>
    Public Function CalcolaAngolo(ByRef p1 As Coord, ByRef p2 As Coord, ByRef p3 As Coord) As Single

        ' Returns the angle at p1 of triangle p1-p2-p3, placed in 0..360 by where p2 lies from p1.
        ' Callers pass p3 as (p2.X, p1.Y), so the result is the direction of p1→p2,
        ' counter-clockwise with Y up.
        Dim angSemplice As Single
        Dim alpha As Double
        Dim beta As Double
        Dim gamma As Double
        Dim h As Double

        '1) calcolo i lati del triangolo
        alpha = Dist(p1.X, p1.Y, p2.X, p2.Y)

        beta = Dist(p1.X, p1.Y, p3.X, p3.Y)

        gamma = Dist(p2.X, p2.Y, p3.X, p3.Y)
        ' With a zero-length side the formula is skipped. The axis cases below still give 0, 90,
        ' 180 or 270, and p1 equal to p2 gives 0.
        If gamma <> 0 And alpha <> 0 And beta <> 0 Then
            h = (alpha + beta + gamma) * 0.5
            ' A semi-perimeter below a side can only come from rounding, so 0 is returned instead
            ' of taking the root of a negative number.
            If h < beta Then Return 0
            If h < gamma Or h < alpha Then Return 0
            ' tan(A/2) = √((s-a)(s-b)/(s(s-c))) for the angle at p1, in gradians. Example: p1
            ' (0,0), p2 (3,4), p3 (3,0) give sides 5, 3, 4, s 6, root 0.5, 59.03 gradians, 53.13
            ' degrees.
            On Error Resume Next
            '' 2) Applico la legge dei coseni..
            angSemplice = 2 * Math.Atan(Math.Pow(((h - alpha) * (h - beta) / h / (h - gamma)), 0.5)) * 63.66197723675813 '200/Pi
            angSemplice = NormalizeAngle360(angSemplice)
        End If

        '3) riporto l'angolo nel quadrante della linea p1-p2
        If p1.X = p2.X Then
            If p1.Y > p2.Y Then
                angSemplice = 270
            ElseIf p1.Y < p2.Y Then
                angSemplice = 90
            End If
        ElseIf p1.Y = p2.Y Then
            If p1.X > p2.X Then
                angSemplice = 180
            ElseIf p1.X < p2.X Then
                angSemplice = 0
            End If
        ElseIf p1.X > p2.X And p1.Y < p2.Y Then
            ' p2 up and left maps to 90..180. Example: p2 (-3,4) gives 126.87.
            angSemplice = 90 - angSemplice + 90
        ElseIf p1.X > p2.X And p1.Y > p2.Y Then
            ' p2 down and left maps to 180..270.
            angSemplice = angSemplice + 180
        ElseIf p1.X < p2.X And p1.Y > p2.Y Then
            ' p2 down and right maps to 270..360. Up and right keeps the raw value.
            angSemplice = 90 - angSemplice + 270
        End If

        Return angSemplice
    End Function


    Public Function CalcolaAngolo(ByRef p1 As PointF, ByRef p2 As PointF, ByRef p3 As PointF) As Single

        Dim coord1 As Coord
        coord1.X = p1.X
        coord1.Y = p1.Y
        Dim coord2 As Coord
        coord2.X = p2.X
        coord2.Y = p2.Y
        Dim coord3 As Coord
        coord3.X = p3.X
        coord3.Y = p3.Y
        Return CalcolaAngolo(coord1, coord2, coord3)
    End Function

    Public Function NormalizeAngle360(ByRef An As Single) As Single

        ' Converts gradians to degrees (400 to 360), so 100 becomes 90. The Single is tested as a
        ' Boolean, so only exactly 0 takes the other branch.
        If An Then

            NormalizeAngle360 = An / 1.11111111111111 '400/360

        Else

            NormalizeAngle360 = 0

        End If
    End Function

    Public Function Dist(ByRef x1 As Integer, ByRef y1 As Integer, ByRef x2 As Integer, ByRef y2 As Integer) As Double
        Return Math.Sqrt(Math.Pow((x1 - x2), 2) + Math.Pow((y1 - y2), 2))
    End Function

    ''' <summary>Calcola La distanza tra 2 punti</summary>
    Public Function Dist(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double) As Double

        Return Math.Sqrt(Math.Pow(x1 - x2, 2) + Math.Pow(y1 - y2, 2))

    End Function

    ''' <summary>Calcola la distanza tra 2 punti single</summary>
    Public Function Distanza_Single(ByRef x1c As Single, ByRef y1c As Single, ByRef x2c As Single, ByRef y2c As Single) As Single
        'distanza : rad(((xb - xa)^2) +((yb - ya)^2))
        Return Math.Sqrt((x1c - x2c) ^ 2 + (y1c - y2c) ^ 2)
    End Function


    ''' <summary>Calcola la distanza tra 2 punti Int16</summary>
    Public Function Distanza_Int(ByRef x1c As Int16, ByRef y1c As Int16, ByRef x2c As Int16, ByRef y2c As Int16) As Int16
        'distanza : rad(((xb - xa)^2) +((yb - ya)^2))
        Distanza_Int = Math.Sqrt((x1c - x2c) ^ 2 + (y1c - y2c) ^ 2)
    End Function

    ''' <summary>Calcola la distanza tra 2 punti</summary>
    Public Function Dist3(x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double) As Double
        Return Math.Sqrt((x1 - x2) ^ 2 + (y1 - y2) ^ 2 + (z1 - z2) ^ 2)

    End Function

    ''' <summary>
    ''' A zero divisor returns 0, so a 0 result cannot tell a zero quotient from a zero divisor.
    ''' </summary>
    Function Div(a As Double, b As Double) As Double

        Return If(b <> 0, a / b, 0)

    End Function

    ''' <summary>Allunga la distanza tra 2 punti di Delta</summary>
    Public Sub ExtendLine(x1 As Double, y1 As Double, x2 As Double, y2 As Double, Delta As Double, ByRef xRet As Double, ByRef yRet As Double)
        Dim p1 As Coord
        Dim p2 As Coord
        p1.X = x1
        p1.Y = y1
        p2.X = x2
        p2.Y = y2
        ' Mode 1 keeps (x1,y1) and moves the far end, so the line grows by Delta past (x2,y2). A
        ' negative Delta shortens it.
        Dim Apl As Integer = 1
        RedimLine(p1, p2, Delta, Apl)
        xRet = p2.X
        yRet = p2.Y
    End Sub

    Public Function MidLine(p1 As GCadPoint, p2 As GCadPoint) As GCadPoint

        Dim xmin As Double
        Dim ymin As Double
        Dim xmax As Double
        Dim ymax As Double
        Dim Partenza As New GCadPoint
        If p1.X = p2.X Then
            ymin = Max(p1.Y, p2.Y) - (Math.Abs(p1.Y - p2.Y) / 2)
            Partenza.X = p2.X
            Partenza.Y = ymin
        ElseIf p1.Y = p2.Y Then
            ymin = Max(p1.X, p2.X) - (Math.Abs(p1.X - p2.X) / 2)
            Partenza.X = ymin
            Partenza.Y = p2.Y
        Else
            xmin = Min(p1.X, p2.X)
            ymin = Min(p1.Y, p2.Y)
            xmax = Max(p1.X, p2.X)
            ymax = Max(p1.Y, p2.Y)
            Partenza.X = xmax - (xmax - xmin) / 2
            Partenza.Y = ymax - (ymax - ymin) / 2
            MidLine = Partenza
        End If
        Return Partenza
    End Function

    ''' <summary>Ritorna La metà di una retta
    ''' </summary>
    Public Function MidLine(p1 As Coord, p2 As Coord) As Coord

        Dim xmin As Double
        Dim ymin As Double
        Dim xmax As Double
        Dim ymax As Double
        Dim Partenza As Coord
        ' The axis-aligned branches give the same midpoint as the general one. Example:
        ' (2,8)-(6,2) gives (4,5).
        If p1.X = p2.X Then
            ymin = Max(p1.Y, p2.Y) - (Math.Abs(p1.Y - p2.Y) / 2)
            Partenza.X = p2.X
            Partenza.Y = ymin
        ElseIf p1.Y = p2.Y Then
            ymin = Max(p1.X, p2.X) - (Math.Abs(p1.X - p2.X) / 2)
            Partenza.X = ymin
            Partenza.Y = p2.Y
        Else
            xmin = Min(p1.X, p2.X)
            ymin = Min(p1.Y, p2.Y)
            xmax = Max(p1.X, p2.X)
            ymax = Max(p1.Y, p2.Y)
            Partenza.X = xmax - (xmax - xmin) / 2
            Partenza.Y = ymax - (ymax - ymin) / 2
            MidLine = Partenza
        End If
        Return Partenza
    End Function

    ''' <summary>Allunga la linea tra 2 punti di rLen
    ''' </summary>
    ''' <param name="rLen">lunghezza del segmento da aggiungere</param>
    ''' <param name="Operatore">0 Riduce 1
    ''' Allunga 2 Allunga all'inverso</param>
    Public Sub RedimLine(ByRef p1 As Coord3, ByRef p2 As Coord3, ByRef rLen As Double, ByRef Operatore As Integer)

        ' Only X and Y pass through, and Z of both points stays as it was.
        Dim PT1 As Coord
        PT1.X = p1.X
        PT1.Y = p1.Y
        Dim pT2 As Coord
        pT2.X = p2.X
        pT2.Y = p2.Y
        RedimLine(PT1, pT2, rLen, Operatore)
        p1.X = PT1.X
        p1.Y = PT1.Y

        p2.X = pT2.X
        p2.Y = pT2.Y

    End Sub

    ''' <summary>Allunga la linea tra 2 punti di rLen
    ''' </summary>
    ''' <param name="rLen">lunghezza del segmento da aggiungere</param>
    ''' <param name="Operatore">0 Riduce 1
    ''' Allunga 2 Allunga all'inverso</param>
    Public Sub RedimLine(ByRef p1 As Coord, ByRef p2 As Coord, ByRef rLen As Double, ByRef Operatore As Integer)
        Dim CA As Double
        Dim cb As Double
        Dim Step_ As Double
        Dim Distanza As Double
        Distanza = Dist(p1.X, p1.Y, p2.X, p2.Y)
        ' Coincident points have no direction, so both are left as they are.
        If Distanza <= 0 Then Exit Sub
        ' cb receives the X step and CA the Y step. cb·Step_ and CA·Step_ rebuild dx and dy
        ' exactly.
        Coefficente_Angolare(p1.X, p1.Y, p2.X, p2.Y, cb, CA, Step_)
        Dim rNext As Double

        Select Case Operatore

            Case 0

                rNext = rLen - Distanza
                If rNext Then
                    ' Ridimensiona
                    Step_ = Step_ + (Step_ / Distanza / rNext)

                End If
                p2.X = p1.X + (cb * Step_)
                p2.Y = p1.Y + (CA * Step_)
            ' Mode 1 keeps p1 and scales p1→p2 to Distanza + rLen. Example: (0,0)-(3,4) with rLen
            ' 5 turns Step_ 5 into 10 and moves p2 to (6,8).
            Case 1

                If rLen Then
                    Step_ = Step_ * ((Distanza + rLen) / Distanza)
                End If

                p2.X = p1.X + (cb * Step_)
                p2.Y = p1.Y + (CA * Step_)
            ' Mode 2 keeps p2 and moves p1 back by the same scale.
            Case 2
                If rLen Then
                    Step_ = Step_ * ((Distanza + rLen) / Distanza)
                End If
                p1.X = p2.X - (cb * Step_)
                p1.Y = p2.Y - (CA * Step_)
        End Select
    End Sub

    ''' <summary>Calcola I Coefficente angolare</summary>
    Public Sub Coefficente_Angolare(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef Step_x As Double, ByRef Step_y As Double, ByRef Step_ As Double)
        ' Step_ is the larger of |dx| and |dy|, plus 1. Example: (0,0)-(3,4) gives Step_ 5 and
        ' steps of 0.6 and 0.8. Equal points give Step_ 1 and zero steps.
        Dim dx As Double
        Dim dy As Double
        Dim abs_dy As Double
        Dim abs_dx As Double
        Dim xy As Double
        dx = x2 - x1
        dy = y2 - y1
        abs_dx = Math.Abs(dx)
        abs_dy = Math.Abs(dy)
        If abs_dx > abs_dy Then
            xy = abs_dx
        Else
            xy = abs_dy
        End If
        Step_ = xy + 1

        Step_x = dx / Step_

        Step_y = dy / Step_
    End Sub

    Public Sub Coefficenti(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef CA As Double, ByRef cb As Double, ByRef cc As Double)
        ' coefficente generico della retta (ax+by+c=0)
        Dim p1 As Coord
        Dim a As Double
        Dim b As Double
        p1.X = x1
        p1.Y = y1
        Dim p2 As Coord
        p2.X = x2
        p2.Y = y2
        a = Get_x(p1.X, p1.Y, p2.X, p2.Y, 0)
        b = Get_y(p1.X, p1.Y, p2.X, p2.Y, 0)
        CA = -b
        cb = -a
        cc = (CA * cb)
    End Sub

    ''' <summary>Calcola la X nota la Y di 2 punti </summary>
    Public Function Get_x(ByRef Ax As Double, ByRef Ay As Double, ByRef Bx As Double, ByRef By As Double, ByRef Dy As Double) As Double
        Dim DeltaX As Double
        Dim DeltaY As Double
        Dim DD As Object
        Dim DC As Double
        Get_x = 0
        DeltaX = (Ax - Bx)
        DeltaY = (Ay - By)
        DD = (Bx - Ax)
        ' Zero deltas become 1 so nothing divides by zero. For axis-aligned segments the result
        ' comes from that substitute.
        If (DeltaX = 0) Then DeltaX = 1
        If (DeltaY = 0) Then DeltaY = 1
        DC = Bx + (((By * DD) / DeltaY))
        Get_x = (((DeltaX / DeltaY) * Dy) + DC)
    End Function

    ''' <summary>Calcola dato 2 punti ed il raggio, il punto X che la prolunga 
    ''' di BC tra i Punto B e C
    ''' </summary>
    Public Function GetX_Extend(ByRef Ax As Double, ByRef Ay As Double, ByRef Bx As Double, ByRef By As Double, ByRef BC As Double) As Double

        ' Solves (x-Bx)² + (y-By)² = BC² on line A-B and takes the root on the far side of B from
        ' A. Example: A (0,0), B (3,4), BC 5 gives x 6. Ax must differ from Bx.
        Dim m As Double, p As Double, b As Double, a As Double, c As Double
        m = (Ay - By) / (Ax - Bx)
        p = By - (Ay - By) / (Ax - Bx) * Bx
        a = 1 + m ^ 2
        b = m * 2 * p - Bx * 2 - 2 * By * m
        c = Bx ^ 2 + By ^ 2 - By * 2 * p + p ^ 2 - BC ^ 2
        If Ax > Bx Then
            GetX_Extend = (-b - Math.Sqrt(b ^ 2 - 4 * a * c)) / (2 * a)
        Else
            GetX_Extend = (-b + Math.Sqrt(b ^ 2 - 4 * a * c)) / (2 * a)
        End If
    End Function


    ''' <summary>Calcola dato 2 punti del segmento la Y del valore dato X</summary>
    Public Function Get_y(ByRef Ax As Double, ByRef Ay As Double, ByRef Bx As Double, ByRef By As Double, ByRef Dx As Double) As Double

        Dim DeltaX As Double
        Dim DeltaY As Double
        Dim Ap As Double
        Dim Cp As Double
        On Error Resume Next
        DeltaX = Ax - Bx
        DeltaY = By - Ay
        If DeltaX = 0 Then
            DeltaX = 1
        End If
        ' Ap is the line's Y at X = 0 and Cp/DeltaX its slope. Example: A (0,0), B (4,2), Dx 2
        ' gives 1.
        Ap = By + (Bx * DeltaY / DeltaX)
        Cp = Ay - By
        Get_y = (((Cp / DeltaX) * Dx) + Ap)


    End Function

    ''' <summary>Calcola l'intersezioni dei Segmenti</summary>
    ''' <remarks>Restituisce: 
    ''' 0: nessuna intersezione o rette parallele
    ''' -1: i segmenti si intersecano</remarks>
    Public Function Intersez(ByRef x11 As Double, ByRef y11 As Double, ByRef x21 As Double, ByRef y21 As Double, ByRef x12 As Double, ByRef y12 As Double, ByRef x22 As Double, ByRef y22 As Double, ByRef Rx As Double, ByRef Ry As Double) As Short

        Dim r1 As Double
        Dim r2 As Double
        Dim c1 As Double
        Dim R As Double

        Dim Ptr As Double
        Dim Psr As Double
        Dim m1 As Double
        Dim m2 As Double
        Dim P1 As Double

        ' coefficenti generici delle rette (ax+by+c=0)
        Coefficenti(x11, y11, x21, y21, m1, m2, P1)
        Coefficenti(x12, y12, x22, y22, r1, r2, c1)
        Rx = 0
        Ry = 0

        ' Rn diverso da zero indica che le rette non sono parallele
        R = m1 * r2 - r1 * m2
        If R = 0 Then
            Intersez = 0
            Exit Function

        End If
        ' calcolo le coordinate del segmento R1,2 e R3,4
        Psr = m2 * c1 - r2 * P1

        Ptr = P1 * r1 - c1 * m1

        Rx = Psr / R
        Ry = Ptr / R

        'Verifico se i punti sono sulla stessa linea
        Dim Y As Object

        Y = Get_y(x11, y11, x21, y21, Rx)

        If y11 < y21 Then
            If Y >= y11 And Y <= y21 Then
            Else
                Intersez = 0
                Exit Function
            End If
        Else

            If Y > y11 Or Y < y21 Then
                Intersez = 0
                Exit Function
            End If
        End If


        Y = Get_y(x12, y12, x22, y22, Rx)

        If y12 < y22 Then
            If Y < y12 Or Y > y22 Then
                Intersez = 0
                Exit Function
            End If
        Else
            If Y > y12 Or Y < y22 Then
                Intersez = 0
                Exit Function
            End If
        End If

        ' The value -1 matches the value of True in VB.
        Intersez = -1

    End Function


    ''' <summary> Ritorna la lunghezza dell'ipotenusa</summary>
    Public Function Ipotenusa(ByRef X As Double, ByRef Y As Double, ByRef Z As Double) As Double
        Dim B As Object
        Dim A As Double
        A = Math.Sqrt(Math.Pow(Math.Sqrt(Math.Pow(B - Z, 2) + Math.Pow(X, 2)), 2) + Math.Pow(Y, 2))
        Ipotenusa = A
    End Function



    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''                                                                        ''
    '' Point-On-Line test                                                     ''
    ''                                                                        ''
    '' Input: p as point with coordinates (px, py)                            ''
    ''        q,t as ends of a line segment with coordinates (qx, qy),(tx,ty) ''
    ''        could be also considered as a point and a vector.               ''
    '' Return: 0 if p is not on the line qt, otherwise 1, 2 or 3              ''
    ''         depending on the position of p relative to q and t             ''
    ''                                                                        ''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function PntOnLine(ByRef px As Double, ByRef py As Double, ByRef qx As Double, ByRef qy As Double, ByRef tx As Double, ByRef ty As Double) As Integer


        ' The cross product is compared with the larger of |qx-px| and |qy-py|, so t counts as on
        ' line pq when it is within about one unit of it. When p equals q, both sides are 0, the
        ' strict test fails, and 0 is returned.
        If Math.Abs((qy - py) * (tx - px) - (ty - py) * (qx - px)) < Max(Math.Abs(qx - px), Math.Abs(qy - py)) Then

            ' Returns 1 when p lies strictly between q and t on either axis.
            If ((qx < px) And (px < tx)) Or ((qy < py) And (py < ty)) Then
                PntOnLine = 1
                Exit Function

            ElseIf ((tx < px) And (px < qx)) Or ((ty < py) And (py < qy)) Then
                PntOnLine = 1
                Exit Function

            ElseIf ((px < qx) And (qx < tx)) Or ((py < qy) And (qy < ty)) Then
                ' Returns 3 when q lies strictly between p and t, so p is beyond the q end.
                PntOnLine = 3
                Exit Function

            ElseIf ((tx < qx) And (qx < px)) Or ((ty < qy) And (qy < py)) Then
                PntOnLine = 3
                Exit Function

            Else

                ' Returns 2 for everything else: p on an endpoint or beyond the t end.
                PntOnLine = 2
                Exit Function

            End If
        Else

            ' p is not on the line 
            PntOnLine = 0
            Exit Function

        End If

    End Function

    ''' <summary>
    ''' Q1 and Q2 sit one unit on either side of v1, across line v1-v2, and the nearer one names the
    ''' side.
    ''' </summary>
    Public Function PointSide(ByRef v1 As Coord, ByRef v2 As Coord, ByRef p1 As Coord) As Short

        Dim Dist1, Dist2 As Double
        Dim Q1, Q2 As Coord

        Q1 = Perpend2(v1, v2, v1, 1)
        Q2 = Perpend2(v1, v2, v1, -1)

        Dist1 = Dist(p1.X, p1.Y, Q1.X, Q1.Y)
        Dist2 = Dist(p1.X, p1.Y, Q2.X, Q2.Y)

        ' Returns -1 when p1 is nearer Q2. Otherwise it returns 1, including on the line, where
        ' both distances match.
        If Dist1 > Dist2 Then

            PointSide = -1

        Else

            PointSide = 1

        End If

    End Function




#Region "Function utility"

    ''' <summary>
    ''' Shoelace sum, positive for counter-clockwise vertices with Y up. Example: (0,0), (2,0),
    ''' (2,2), (0,2) give 4. nv 0 gives 0.
    ''' </summary>
    Public Function PoligonArea(ByRef Vert() As Coord, ByRef nv As Short) As Double

        Dim j, k As Short
        Dim Area As Double

        'Calculate area of the polygon
        Area = 0
        For j = 0 To nv - 1

            ' k wraps to 0, so the polygon closes itself. A repeated closing vertex adds a zero
            ' term.
            k = (j + 1) Mod nv
            Area = Area + Vert(j).X * Vert(k).Y
            Area = Area - Vert(j).Y * Vert(k).X

        Next j

        PoligonArea = Area / 2

    End Function

    ''' <summary>La funzione ArcCos prende un valore X come parametro e restituisce l'arcocoseno in radianti.</summary>
    Public Function ArcCos(ByRef x) As Double

        ' acos(x) = atan(-x/√(1-x²)) + π/2. At ±1 the division gives ±Infinity, so ArcCos(1) is 0
        ' and ArcCos(-1) is π. |x| above 1 gives NaN.
        ArcCos = (Math.Atan((-x) / Math.Sqrt((((-x) * x) + 1)))) + (2 * Math.Atan(1))

    End Function


    ''' <summary>Calcola L'area del Arco</summary>
    Public Function AreaArco(ByRef R As Single, ByRef h As Single) As Double

        ' Area of the circular segment of height h in radius R. Example: R 10, h 10 gives 157.08,
        ' half the disc. R or h of 0 gives 0.
        If R <> 0 And h <> 0 Then

            AreaArco = (R ^ 2 * ArcCos((R - h) / R)) - (((R - h) * Math.Sqrt(((2 * R * h) - h ^ 2))))

        End If

    End Function

    Public Sub DrawArco3P(ByVal Gr As Graphics,
                          ByVal P1 As Coord,
                          ByVal P2 As Coord,
                          ByVal P3 As Coord)


        Dim Perp1 As Coord, Perp2 As Coord, Pc As Coord
        Dim SaT As Single, AmP As Single, Hs As Single
        Dim vpic(2) As Coord
        Dim RetVal As Boolean
        Dim Rg As Double

        On Error Resume Next  'linee parallele X

        Perp1 = Perpend2(P1, P2, P1, 100)
        Perp2 = Perpend2(P2, P3, P3, 100)

        RetVal = LINE_INTERSECTION(P1.X, P1.Y,
                                   Perp1.X, Perp1.Y,
                                   P3.X, P3.Y,
                                   Perp2.X, Perp2.Y,
                                   Pc.X, Pc.Y)
        ' Collinear points give parallel perpendiculars, and there is no arc to draw.
        If RetVal Then Exit Sub

        ' The perpendicular to P1-P2 through P1 and the perpendicular to P2-P3 through P3 meet at
        ' the point opposite P2 on the circle, because an angle in a semicircle is a right angle.
        ' Half that distance is the radius, and the midpoint with P2 is the centre.
        Rg = Dist(Pc.X, Pc.Y, P2.X, P2.Y) / 2

        Pc = MidLine(Pc, P2)

        Perp1 = Pc
        Perp2 = P1

        Dim vpxx As Coord

        vpxx.X = Perp2.X
        vpxx.Y = Perp1.Y
        SaT = CalcolaAngolo(Perp1, Perp2, vpxx)
        SaT = 360 - SaT

        Hs = SaT

        Perp1 = Pc
        Perp2 = P3
        vpxx.X = Perp2.X
        vpxx.Y = Perp1.Y

        SaT = CalcolaAngolo(Perp1, Perp2, vpxx)
        SaT = 360 - SaT
        AmP = SaT


        vpic(0) = P1
        vpic(1) = P2
        vpic(2) = P3

        Dim i As Integer

        ' P1 becomes the origin. The base P1-P3 is then turned onto X, and the sign of P2's Y
        ' tells which side the arc bulges.
        For i = 0 To 2
            vpic(i).X = vpic(i).X - P1.X
            vpic(i).Y = vpic(i).Y - P1.Y

        Next i

        Perp1 = vpic(0)
        Perp2 = vpic(2)
        'determino ora l'angolo della base
        vpxx.X = Perp2.X
        vpxx.Y = Perp1.Y

        SaT = CalcolaAngolo(Perp1, Perp2, vpxx)
        For i = 0 To 2
            vpic(i) = Ruota(vpic(i), -SaT)
        Next i
        If vpic(1).Y < 0 Then
            SaT = AmP
            AmP = Hs
            Hs = SaT
        End If

        Dim cBox As New ClipBox

        cBox.xmin = Gr.VisibleClipBounds.Left
        cBox.ymin = Gr.VisibleClipBounds.Top
        cBox.xmax = Gr.VisibleClipBounds.Right
        cBox.ymax = Gr.VisibleClipBounds.Bottom

        DrawClipCircle(Gr, cBox, Pc.X, Pc.Y, Rg, Color.Black, Hs, AmP, 1)

    End Sub

    ''' <summary>Calcola centro, raggio e angoli di Un Arco a 3 punti
    ''' </summary>
    ''' <param name="Pa">XY Centro Arco</param>
    ''' <param name="Raggio">Raggio</param>
    ''' <param name="AngS">Angolo Iniziale</param>
    ''' <param name="AngE">Angolo Finale</param>    
    Public Sub CalcolaArco3P(ByRef p1 As Coord,
                              ByRef p2 As Coord,
                              ByRef p3 As Coord,
                              ByRef Pa As Coord,
                              ByRef Raggio As Single,
                              ByRef AngS As Single,
                              ByRef AngE As Single)

        Dim Perp1 As Coord
        Dim Perp2 As Coord
        Dim Point2 As Coord
        Dim SaT As Single
        Dim vpic(2) As Coord
        Dim RetVal As Boolean
        Dim i As Object     'individua il c. Pa passante per 3 punti

        On Error Resume Next

        Perp1 = Perpend2(p1, p2, p1, 100)  'perpendicolare passante per P1
        Perp2 = Perpend2(p2, p3, p3, 100)  'perpendicolare passante per P3


        RetVal = LINE_INTERSECTION(p1.X, p1.Y,
                                       Perp1.X, Perp1.Y,
                                       p3.X, p3.Y,
                                       Perp2.X, Perp2.Y,
                                       Pa.X, Pa.Y)
        ' Collinear points make the perpendiculars parallel. The sub then returns with Pa, Raggio,
        ' AngS and AngE unchanged.
        If RetVal Then Exit Sub  'linee parallele

        ' Pa is the point opposite p2 on the circle (see DrawArco3P). Half its distance to p2 is
        ' the radius, and the midpoint is the centre.
        Raggio = Dist(Pa.X, Pa.Y, p2.X, p2.Y) / 2   'calcola raggio
        Pa = MidLine(Pa, p2)
        Perp1 = Pa  'distanza dal centro dei 3 punti

        Perp2 = p1                    'angolo s

        Point2.X = Perp2.X
        Point2.Y = Perp1.Y
        SaT = CalcolaAngolo(Perp1, Perp2, Point2)

        AngS = SaT   'angolo iniziale dell'arco

        Perp1 = Pa  'centro arco                         'angolo e
        Perp2 = p3
        Point2.X = Perp2.X
        Point2.Y = Perp1.Y
        SaT = CalcolaAngolo(Perp1, Perp2, Point2)

        AngE = SaT   'angolo finale

        vpic(0) = p1
        vpic(1) = p2
        vpic(2) = p3

        For i = 0 To 2
            vpic(i).X = vpic(i).X - p1.X
            vpic(i).Y = vpic(i).Y - p1.Y

        Next i

        Perp1 = vpic(0)
        Perp2 = vpic(2)
        'determino ora l'angolo della base
        Point2.X = Perp2.X
        Point2.Y = Perp1.Y

        SaT = CalcolaAngolo(Perp1, Perp2, Point2)
        For i = 0 To 2
            vpic(i) = Ruota(vpic(i), -SaT)
        Next i

        'qui faccio ruotare di 180 se necessario
        If vpic(1).Y > 0 Then

            ' When p2 ends above the base, AngS and AngE are exchanged.
            SaT = AngE
            AngE = AngS
            AngS = SaT


        End If


    End Sub

    Public Sub CalcolaArco2P(ByRef p1 As Coord,
                             ByRef p2 As Coord,
                             ByRef p3 As Coord,
                             ByRef Raggio As Single,
                             ByRef Angolo As Single,
                             ByRef AngS As Single,
                             ByRef AngE As Single)

        Dim Perp1 As Coord
        Dim Perp2 As Coord
        Dim Point2 As Coord
        Dim SaT As Single

        On Error Resume Next

        Dim Distanza As Double
        Distanza = Dist(p1.X, p1.Y, p3.X, p3.Y)

        ' p1 is the centre. The radius runs to p3, and both angles are taken from p1.
        Raggio = Distanza
        Angolo = CAngolo(p1, p2, p3)
        Perp1 = p1
        Perp2 = p2
        Point2.X = Perp2.X
        Point2.Y = Perp1.Y
        SaT = CalcolaAngolo(Perp1, Perp2, Point2)
        AngS = 360 - SaT

        Perp1 = p1
        Perp2 = p3
        Point2.X = Perp2.X
        Point2.Y = Perp1.Y
        SaT = CalcolaAngolo(Perp1, Perp2, Point2)
        AngE = 360 - SaT

    End Sub

    ''' <summary>Cerca l'intersezione tra una linea e un'arco </summary>
    ''' <param name="p1l">primo punto della linea</param>
    ''' <param name="p2l">secondo punto della linea</param>
    ''' <param name="p1a">punto dell'arco</param>
    ''' <param name="p2a">punto dell'arco</param>
    ''' <param name="p3a">punto dell'arco</param>
    ''' <param name="PC">Centro della circonferenza</param>
    ''' <param name="ris">Numero di posizione ritornato 
    ''' 0 alcuna intersezione
    ''' 1 Un sola intersezione
    ''' 2 Due Intersezioni</param>
    ''' <param name="Pint1">Prima Intersezione </param>
    ''' <param name="Pint2">Seconda Intersezione </param>
    ''' <param name="Dr">raggio della circonferenza</param>
    Public Sub IntersecLineArc(ByVal p1l As Coord,
                               ByVal p2l As Coord,
                               ByVal p1a As Coord,
                               ByVal p2a As Coord,
                               ByVal p3a As Coord,
                               ByVal PC As Coord,
                               ByVal Dr As Double,
                               ByRef Pint1 As Coord,
                               ByRef Pint2 As Coord,
                               ByRef ris As Integer)


        Dim m As Double, q As Double, r As Double
        Dim p2 As Coord, P3 As Coord
        ris = 0               'inizializza la variabile di ritorno

        If (p1l.X <> p2l.X) Then        'equazione della retta  y = mx + q
            m = (p2l.Y - p1l.Y) / (p2l.X - p1l.X) 'coefficiente angolare della retta
            q = p1l.Y - m * p1l.X                 'ordinata all'origine

            ' This is the quarter discriminant of (1+m²)x² + 2(m(q-yc)-xc)x + … = 0, from putting
            ' y = m·x + q into the circle. Example: centre (0,0), radius 5, line y 3 gives r 16
            ' and x ±4.
            r = Math.Pow(m * (q - PC.Y) - PC.X, 2) - (1 + Math.Pow(m, 2)) * (Math.Pow(PC.X, 2) + Math.Pow(PC.Y, 2) - Math.Pow(Dr, 2) + Math.Pow(q, 2) - 2 * q * PC.Y)

            ' Rounding to 6 decimals lets near-tangent lines count as tangent instead of flipping
            ' between 0 and 2 roots.
            r = Math.Round(r, 6)
            If r < 0 Then ris = 0 : Exit Sub   'la retta non interseca la circonferenza
            If r = 0 Then 'retta tangente nel punto simmetrico
                ris = 1   'la retta interseca l'arco
                Pint1.X = (PC.X + PC.Y * m - q * m) / (1 + Math.Pow(m, 2))
                Pint1.Y = (m * Pint1.X + q)
                Exit Sub
            End If

            r = Math.Sqrt(r)    'R assume un valore maggiore di zero
            p2.X = (PC.X + PC.Y * m - q * m + r) / (1 + Math.Pow(m, 2))
            p2.Y = (m * p2.X + q)

            P3.X = (PC.X + PC.Y * m - q * m - r) / (1 + Math.Pow(m, 2))
            P3.Y = (m * P3.X + q)
        Else                                           'la retta é parallela all'asse y
            ' For the vertical line x = p1l.X, r = Dr² - (x - PC.X)².
            r = -Math.Pow(p1l.X, 2) - Math.Pow(PC.X, 2) + 2 * p1l.X * PC.X + Math.Pow(Dr, 2)
            r = Math.Round(r, 6)
            If r < 0 Then ris = 0 : Exit Sub   'la retta non interseca la circonferenza
            If r = 0 Then ris = 1 : Pint1.X = p1l.X : Pint1.Y = PC.Y : Exit Sub   'retta tangente nel punto simmetrico

            r = Math.Sqrt(r)

            p2.X = p1l.X
            p2.Y = PC.Y + r

            P3.X = p1l.X
            P3.Y = PC.Y - r

        End If

        ris = 1        'una intersezione forse


        ' An endpoint of the arc equal to a candidate is matched exactly, with no tolerance.
        If ConfrontaPunti(p1a, p2) Or ConfrontaPunti(p3a, p2) Then
            ris = ris + 1 : Pint1 = p2
        End If
        If ConfrontaPunti(p1a, P3) Or ConfrontaPunti(p3a, P3) Then
            ris = ris + 1
            If ris = 3 Then
                Pint2 = P3
            Else
                Pint1 = P3
            End If
            Exit Sub
        End If

        Dim b As Coord
        Dim Rg As Single
        Dim AngS As Single, AngE As Single
        Dim AngS1 As Single, AngE1 As Single
        Dim AngS2 As Single, AngE2 As Single

        If Not (ris = 2) Then       'verifica con arco completo solo se non é ancora individuata l'intersezione

            CalcolaArco3P(p1a, p2a, p3a, b, Rg, AngS, AngE)

            'B - calcola misure arco da intersezione a P
            CalcolaArco3P(p1a, p2, p3a, b, Rg, AngS1, AngE1)
            ' The candidate lies on the circle, so the arc through p1a, the candidate and p3a has
            ' the same centre. Its start and end angles come out the same only when the candidate
            ' is on the same side of chord p1a-p3a as p2a, which means it lies on the arc itself.
            CalcolaArco3P(p1a, P3, p3a, b, Rg, AngS2, AngE2)

            ' The angles are rounded to a tenth of a degree because they pass through Single
            ' trigonometry and would rarely match exactly.
            AngS = Math.Round(AngS, 1)
            AngS1 = Math.Round(AngS1, 1)
            AngS2 = Math.Round(AngS2, 1)
            AngE = Math.Round(AngE, 1)
            AngE1 = Math.Round(AngE1, 1)
            AngE2 = Math.Round(AngE2, 1)

            ' If both candidates lie on the arc, ris becomes 3. If only one does, ris becomes 2.
            ' If neither does, ris becomes 0.
            If (AngS = AngS1) And (AngS = AngS2) And (AngE = AngE1) And (AngE = AngE2) Then
                ris = 3
                Pint1 = p2
                Pint2 = P3
            ElseIf (AngS = AngS1) And (AngS <> AngS2) And (AngE = AngE1) And (AngE <> AngE2) Then
                ris = 2
                Pint1 = p2
            ElseIf (AngS <> AngS1) And (AngS = AngS2) And (AngE <> AngE1) And (AngE = AngE2) Then
                ris = 2
                Pint1 = P3
            Else                'escludila
                ris = 0
            End If

        End If

    End Sub

    Public Function ConfrontaPunti(P1 As Coord, P2 As Coord) As Boolean

        ' Coordinates are compared exactly, with no tolerance.
        If ((P1.X <> P2.X) Or (P1.Y <> P2.Y)) Then
            Return False
        Else
            Return True
        End If

    End Function


    ''' <summary>Serve per determinare coordinate Polari </summary>
    ''' <returns>Ampiezza in radianti</returns>
    Public Function DetAmpiezza(ByRef dXg As Double, ByRef dYg As Double, ByRef dXo As Double, ByRef dYo As Double) As Double

        ' Returns the polar angle of g about o in radians, 0..2π. Y and X are compared after
        ' rounding to 6 decimals, so near-vertical directions land on π/2 or 3π/2. Example: (1,1)
        ' gives π/4, (-1,1) 3π/4, (-1,-1) 5π/4, (1,-1) 7π/4.
        If Math.Round(dYg, 6) > Math.Round(dYo, 6) Then
            If Math.Round(dXg, 6) = Math.Round(dXo, 6) Then
                DetAmpiezza = Math.PI / 2
            Else
                If dXg > dXo Then
                    DetAmpiezza = Math.Atan((dYg - dYo) / (dXg - dXo))
                Else
                    DetAmpiezza = Math.PI - Math.Abs(Math.Atan((dYg - dYo) / (dXg - dXo)))
                End If
            End If

        ElseIf dYg < dYo Then

            If Math.Round(dXg, 6) = Math.Round(dXo, 6) Then
                DetAmpiezza = (Math.PI * 3) / 2
            Else
                If dXg >= dXo Then
                    DetAmpiezza = (Math.PI * 2) - Math.Abs(Math.Atan((dYg - dYo) / (dXg - dXo)))
                Else
                    DetAmpiezza = Math.PI + Math.Abs(Math.Atan((dYg - dYo) / (dXg - dXo)))
                End If
            End If
        Else
            If dXg = dXo Then
                DetAmpiezza = 0
            Else
                If dXg > dXo Then
                    ' A point straight to the right returns 2π. Only a point on o returns 0.
                    DetAmpiezza = 2 * Math.PI
                Else
                    DetAmpiezza = Math.PI
                End If
            End If
        End If
    End Function

    ''' <summary>Serve per individuare l'intersezione tra 2 archi</summary>
    ''' <param name="p1a">1a coordinata per definire il primo arco</param>
    ''' <param name="p2a">2a coordinata per definire il primo arco</param>
    ''' <param name="p3a">3a coordinata per definire il primo arco</param>
    ''' <param name="Pca">coordinate del centro del primo arco</param>
    ''' <param name="dra">Raggio del primo arco</param>
    ''' <param name="p1b">1a coordinata per definire il secondo arco</param>
    ''' <param name="p2b">2a coordinata per definire il secondo arco</param>
    ''' <param name="p3b">3a coordinata per definire il secondo arco</param>
    ''' <param name="Pcb">coordinate del centro del secondo arco</param>
    ''' <param name="drb">Raggio del secondo arco</param>
    ''' <param name="Pint">Punto di intersezione</param>
    ''' <returns>True se esiste una sola intersezione</returns>
    Public Function IntersecArcArc(p1a As Coord, p2a As Coord, p3a As Coord, Pca As Coord, dra As Double,
                                   p1b As Coord, p2b As Coord, p3b As Coord, Pcb As Coord, drb As Double,
                                   ByRef Pint As Coord) As Boolean

        'algoritmo che determina l'intersezione tra 2 archi distinti dalle rispettive
        'coordinate dei 3 punti del profilo piu' il centro e il raggio.
        Dim sic As Coord

        Dim im As Single                      'Raggio di rotazione dell'arco
        Dim Rm As Single                      'Angolo iniziale dell'arco
        Dim xC As Single                      'Angolo finale dell'arco
        Dim Rm1 As Single
        Dim xc1 As Single
        Dim Rm2 As Single
        Dim xc2 As Single

        Dim dA1 As Double, dA2 As Double
        Dim P4 As Coord
        Dim P5 As Coord
        Dim dDistanza As Double

        ' considera solo il primo arco con una ampiezza di 2*PI

        dDistanza = Math.Round(Math.Sqrt(Math.Pow((Pca.X - Pcb.X), 2) + Math.Pow((Pca.Y - Pcb.Y), 2)), 2)
        ' The centre distance is rounded to 2 decimals. When the centres coincide, dA1 and dA2
        ' stay 0.
        If (dDistanza > 0) Then
            'Calcola Dist tra Cb e Ca .... utilizzando raggio ra,rb
            Dim dAmp As Double
            ' This is the direction from centre b toward centre a. The intersections lie at ±φ
            ' around it.
            dAmp = DetAmpiezza(Pca.X, Pca.Y, Pcb.X, Pcb.Y)

            ' Law of cosines at centre b: cos φ = (drb² + d² - dra²) / (2·d·drb). Example: centres
            ' (0,0) and (6,0), both radii 5. Then d = 6, dAmp = π, φ = 0.9273, and the candidates
            ' are (3,-4) and (3,4).
            dA1 = dAmp + ArcCos((Math.Pow(dra, 2) - Math.Pow(drb, 2) - Math.Pow(dDistanza, 2)) / (-2 * dDistanza * drb))
            dA2 = dAmp - ArcCos((Math.Pow(dra, 2) - Math.Pow(drb, 2) - Math.Pow(dDistanza, 2)) / (-2 * dDistanza * drb))
        ElseIf (dDistanza < 0) Then
            Return False
        End If

        DetAmpiezza(p3b.X, p3b.Y, Pcb.X, Pcb.Y)

        P4.X = drb * Math.Cos(dA1) + Pcb.X
        P4.Y = drb * Math.Sin(dA1) + Pcb.Y
        P5.X = drb * Math.Cos(dA2) + Pcb.X
        P5.Y = drb * Math.Sin(dA2) + Pcb.Y

        ' The same test as in IntersecLineArc: P4 or P5 lies on arc b only if, used as the middle
        ' point, it leaves the rounded start and end angles unchanged.
        CalcolaArco3P(p1b, p2b, p3b, sic, im, Rm, xC)
        CalcolaArco3P(p1b, P4, p3b, sic, im, Rm1, xc1)
        CalcolaArco3P(p1b, P5, p3b, sic, im, Rm2, xc2)

        Rm = Math.Round(Rm, 1)
        Rm1 = Math.Round(Rm1, 1)
        Rm2 = Math.Round(Rm2, 1)
        xC = Math.Round(xC, 1)
        xc1 = Math.Round(xc1, 1)
        xc2 = Math.Round(xc2, 1)

        ' When both candidates lie on arc b, arc a decides. When only one lies on arc b, that one
        ' is taken.
        If (Rm = Rm1) And (Rm = Rm2) And (xC = xc1) And (xC = xc2) Then
            CalcolaArco3P(p1a, p2a, p3a, sic, im, Rm, xC)
            CalcolaArco3P(p1a, P4, p3a, sic, im, Rm1, xc1)
            CalcolaArco3P(p1a, P5, p3a, sic, im, Rm2, xc2)

            Rm = Math.Round(Rm, 1)
            Rm1 = Math.Round(Rm1, 1)
            Rm2 = Math.Round(Rm2, 1)
            xC = Math.Round(xC, 1)
            xc1 = Math.Round(xc1, 1)
            xc2 = Math.Round(xc2, 1)

            If (Rm = Rm1) And (Rm = Rm2) And (xC = xc1) And (xC = xc2) Then
                Return False
            ElseIf (Rm = Rm1) And (Rm <> Rm2) And (xC = xc1) And (xC <> xc2) Then    'un'intersezione in p4
                Pint = P4
                Return True
            ElseIf (Rm <> Rm1) And (Rm = Rm2) And (xC <> xc1) And (xC = xc2) Then   'una intersezione in p5
                Pint = P5
                Return True
            Else
                Return False
            End If

        ElseIf (Rm = Rm1) And (Rm <> Rm2) And (xC = xc1) And (xC <> xc2) Then
            Pint = P4
            Return True
        ElseIf (Rm <> Rm1) And (Rm = Rm2) And (xC <> xc1) And (xC = xc2) Then
            Pint = P5
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>Calcola L'angolo C del TRiangolo </summary>
    ''' <param name="p1">Punto 1</param>
    ''' <param name="p2">Punto 2</param>
    ''' <param name="p3">Punto 3 su cui sara applicato l'angolo m</param>
    Public Function CAngolo(ByRef p1 As Coord, ByRef p2 As Coord, ByRef p3 As Coord) As Single

        ' Returns the turn from ray p1→p2 to ray p1→p3 in degrees, 0..360, counter-clockwise with
        ' Y up. Example: p1 (0,0), p2 (0,1), p3 (1,0) gives 270.
        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double
        Dim p As Double
        Dim A As Single

        ' p2 is ByRef, so this 0.01 shift also reaches the caller's variable.
        If (p1.Y = p2.Y) Then p2.Y = p2.Y + 0.01

        d1 = Dist(p1.X, p1.Y, p2.X, p2.Y)
        d3 = Dist(p1.X, p1.Y, p3.X, p3.Y)
        Dim d4 As Double = Dist(p3.X, p3.Y, p2.X, p2.Y)
        d2 = d4

        ' If any side has zero length, the function returns 0.
        If d2 = 0 Or d1 = 0 Or d3 = 0 Then Exit Function

        'formula di erone
        p = (d2 + d1 + d3) / 2
        If p < d3 Then Return 0
        If p < d2 Or p < d1 Then Return 0

        'Applico la legge dei coseni..
        On Error Resume Next
        ' This is the half-angle formula for the angle at p1, in gradians, converted to degrees on
        ' the next line.
        A = 2 * Math.Atan(Math.Pow(((p - d1) * (p - d3) / p / (p - d2)), 0.5)) * 63.66197723675813
        A = NormalizeAngle360(A)

        If (A = 0) Then Exit Function

        Dim PZ As Coord, Perp1 As Coord, Perp2 As Coord
        Perp1 = p1
        Perp2 = p2
        PZ.X = Perp2.X
        PZ.Y = Perp1.Y
        Dim angolo As Single
        ' p3 is rotated about p1 by the direction of p1→p2. If it then lies below p1, the turn
        ' goes past 180 and A becomes 360 - A.
        angolo = CalcolaAngolo(Perp1, Perp2, PZ) 'angolo di intercetta tra le 2 linee
        If (angolo <> 0) Then
            PZ.X = p3.X - Perp1.X
            PZ.Y = p3.Y - Perp1.Y
            PZ = Ruota(PZ, -angolo)
            PZ.X = PZ.X + Perp1.X
            PZ.Y = PZ.Y + Perp1.Y
        End If
        If (PZ.Y < Perp1.Y) Then
            A = 360 - A
        End If
        CAngolo = A

    End Function


#End Region
    ''' <summary>Serve per disegnare arco con clippaggio</summary>
    Public Sub DrawClipCircle(Gr As Graphics, cBox As ClipBox, xc As Single, yc As Single, radius As Single, Colour As Color, Sdeg As Single, Edeg As Single, Aspect As Single)
        'Circle init
        Dim rx As Single, ry As Single, e As Double, x As Single = 0, y As Single = 0, p1 As Single, p2 As Single
        Dim idx As Int32

        '|=================| definizione della dimensione dell'arco ellissoidale
        'negativo assume il raggio maggiore valore X
        'positivo assume il raggio maggiore valore Y

        If Aspect = 0 Then Aspect = 1
        Dim BC As New Box
        BC.Max.X = cBox.xmax
        BC.Max.Y = cBox.ymax
        BC.Min.X = cBox.xmin
        BC.Min.Y = cBox.ymin
        x = xc - radius
        y = yc - radius
        p1 = xc + radius
        p2 = yc + radius

        ' verifica se esiste una intersezione tra arco e clipcircle

        If ((p1) < (BC.Min.X) And (p2) < (BC.Min.Y)) Or ((x) > (BC.Max.X) And (y) > (BC.Max.Y)) Then
            ' idx 0 skips drawing, 1 draws the arc in short lines, and 2 means the whole box of
            ' the circle is visible and GDI+ draws it directly.
            idx = 0
        Else
            'intersezione
            idx = 1
        End If

        'verifico se il cerchio è interno all'area


        If idx = 1 Then

            If ((((p1) >= (BC.Min.X) And (p2) >= (BC.Min.Y)) And (p1) <= (BC.Max.X) And (p2) <= (BC.Max.Y)) And (x) <= (BC.Max.X) And (y) <= (BC.Max.Y)) And (x) >= (BC.Min.X) And (y) >= (BC.Min.Y) Then
                '    circolo inscritto
                idx = 2
            End If
        End If
        If idx = 0 Then Exit Sub

        Dim PS As Coord
        Dim PF As Coord
        Using pc As New Pen(Colour)
            pc.Width = 1

            If idx = 2 Then
                ' Draw a Full Circle
                If Sdeg <> 0 Or Edeg <> 0 Then
                    Dim sweep As Single = Math.Abs(Edeg) - Math.Abs(Sdeg)
                    If sweep <= 0 Then sweep = sweep + 360
                    Gr.DrawArc(pc, New Rectangle(x, y, Abs(x - p1), Abs(x - p1)), -Math.Abs(Edeg), sweep)
                    Exit Sub

                Else
                    Gr.DrawEllipse(pc, New Rectangle(x, y, Abs(x - p1), Abs(x - p1)))
                    Exit Sub

                End If
            End If

            'draw a partial circle
            'verifica valore dell'aspetto per capire se radius diventa Y E X
            If Aspect < 0 Then
                ' Aspect negative - X is "master" radius
                rx = Abs(Aspect) * radius
                ry = radius
            Else
                ' Aspect zero or positive - Y is "master" radius
                rx = radius
                ry = Aspect * radius

            End If

            Dim StartAngle As Single
            Dim EndAngle As Single
            Dim Step_angle As Single

            ' Edeg is taken as the start and Sdeg as the end, and the loop walks down from one to
            ' the other.
            StartAngle = Rad(Abs(Edeg))
            EndAngle = Rad(Abs(Sdeg))
            ' Start is pushed a full turn above End, so the span is never 0 and the negative step
            ' always advances e.
            If (EndAngle >= StartAngle) Then StartAngle = StartAngle + (2 * Math.PI)


            x = -1
            y = -1
            ' Dividing the span by 15.707963267948966 gives about 15.7 steps whatever the span. A
            ' full turn of 2π steps by 0.4.
            Step_angle = (StartAngle - EndAngle) / 15.707963267948966
            Dim j As Int32 = 0
            idx = 0
            For e = StartAngle To EndAngle Step -Step_angle
                ' calculate points
                p1 = rx * Math.Cos(e)
                p2 = ry * Math.Sin(e)

                ' Consecutive samples that round to the same point are skipped.
                If p1 <> x Or p2 <> y Then
                    j = j + 1
                    x = p1
                    y = p2
                    p1 = xc + p1
                    ' Y is subtracted because GDI+ Y grows downward.
                    p2 = yc - p2

                    If (j = 1) Then
                        PS.X = p1
                        PS.Y = p2
                    Else
                        PF.X = p1
                        PF.Y = p2
                        DrawPixLine(Gr, pc, PS.X, PS.Y, PF.X, PF.Y)
                        PS = PF
                    End If
                End If
            Next e
            ' Compensating move - When X Or Y is negative there may be one last point needed to close the circle
            PF.X = xc + (rx * Math.Cos(-EndAngle))
            ' sin(-a) equals -sin(a), so this closing point uses the same Y flip as the loop.
            PF.Y = yc + (ry * Math.Sin(-EndAngle))

            DrawPixLine(Gr, pc, PS.X, PS.Y, PF.X, PF.Y)
        End Using

    End Sub

    Public Sub DrawPixLine(Gr As Graphics, pen As Pen, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
        Gr.DrawLine(pen, x1, y1, x2, y2)
    End Sub

    ''' <summary>Trasforma un arco in una spezzata
    ''' </summary>
    ''' <param name="ArRet">Array Di Result</param>
    ''' <param name="nAr">Numero di elemento dell'array</param>
    Public Sub Circle2Line(ByRef xc As Double, ByRef yc As Double, ByRef Radius As Single, ByRef Sdeg As Single, ByRef Edeg As Single, ByRef Aspect As Single, ByRef ArRet() As Coord, ByRef nAr As Short)
        'Analogo a DrawClipCircle ma per la creazione di linee

        ArRet = Nothing
        ' The output holds pairs ArRet(1)-(2), (3)-(4) and so on, and index 0 is unused. nAr is
        ' the last index. Example: Sdeg 0 and Edeg 90 give 17 samples, 16 segments and nAr 32.
        nAr = 0

        ' Aspect is ByRef, so a caller's 0 comes back as 1.
        If Aspect = 0 Then Aspect = 1

        'Circle Init

        Dim p1 As Single, p2 As Single, rx As Single, ry As Single, e As Double, x As Single = 0, y As Single = 0
        Dim idx As Object
        x = xc - Radius
        y = yc - Radius
        p1 = xc + Radius
        p2 = yc + Radius

        'Negative Aspect  -Assume X Is The "Master" Radius

        'Positive Aspect  -Assume Y Is The "Master" Radius

        If (Aspect < 0) Then
            rx = Math.Abs(Aspect) * Radius
            ry = Radius
        Else
            rx = Radius
            ry = Aspect * Radius
        End If

        Dim p1l As Single, p2l As Single, p1f As Single, p2f As Single, StartAngle As Single, EndAngle As Single

        '  Calcola Ampiezza
        StartAngle = Math.Abs(360 - Sdeg)
        StartAngle = Rad(StartAngle)

        EndAngle = Math.Abs(360 - Edeg)
        EndAngle = Rad(EndAngle)

        'Senso Antiorario
        If EndAngle >= StartAngle Then StartAngle = StartAngle + 6.283185307179586 '360

        x = -1
        y = -1
        idx = 0

        ' Steps are 0.1 rad, about 63 samples for a full turn.
        For e = StartAngle To EndAngle Step -0.1
            p1 = rx * Math.Cos(e)
            p2 = ry * Math.Sin(e)
            If (p1 <> x Or p2 <> y) Then

                idx = idx + 1
                x = p1
                y = p2
                p1 = xc + p1
                p2 = yc - p2
                ' Every new sample joins the previous one. Odd or even only decides whether p1f or
                ' p1l holds it.
                If ((idx Mod 2)) Then
                    p1f = p1
                    p2f = p2
                    If (idx > 1) Then
                        nAr = nAr + 2
                        ReDim Preserve ArRet(nAr)
                        ArRet(nAr - 1).X = p1l
                        ArRet(nAr - 1).Y = p2l
                        ArRet(nAr).X = p1f 'Coordinate.X2
                        ArRet(nAr).Y = p2f 'Coordinate.Y2
                    End If
                Else

                    p1l = p1
                    p2l = p2

                    nAr = nAr + 2
                    ReDim Preserve ArRet(nAr)
                    ArRet(nAr - 1).X = p1l
                    ArRet(nAr - 1).Y = p2l
                    ArRet(nAr).X = p1f 'Coordinate.X2
                    ArRet(nAr).Y = p2f 'Coordinate.Y2

                End If
            End If
        Next e

        'Compensating Move - When X Or Y Is Negative There May Be One Last Point Needed To Close The Circle

        idx = idx + 1
        ' This closing sample sits exactly at EndAngle, which the 0.1 steps rarely hit.
        p1 = rx * Math.Cos(EndAngle)
        p2 = ry * Math.Sin(EndAngle)

        x = p1
        y = p2
        p1 = xc + p1
        p2 = yc - p2
        If ((idx Mod 2)) Then
            p1f = p1
            p2f = p2
            If (idx > 1) Then

                nAr = nAr + 2
                ReDim Preserve ArRet(nAr)
                ArRet(nAr - 1).X = p1l
                ArRet(nAr - 1).Y = p2l
                ArRet(nAr).X = p1f
                ArRet(nAr).Y = p2f

            End If
        Else
            p1l = p1
            p2l = p2
            nAr = nAr + 2

            ReDim Preserve ArRet(nAr)
            ArRet(nAr - 1).X = p1l
            ArRet(nAr - 1).Y = p2l
            ArRet(nAr).X = p1f
            ArRet(nAr).Y = p2f

        End If

    End Sub

    Public Function CircleArea(ByRef R As Single) As Double
        CircleArea = Math.PI * R ^ 2
    End Function

    ''' <summary>Funzione per il calcolo della circonferenza
    ''' </summary>
    Public Function CircleCirconferenza(ByRef x As Double, ByRef y As Double, ByRef R As Single) As Double

        Return 2 * Math.PI * R
    End Function

    Public Function AngleFromComponents(ByRef x As Double, ByRef y As Double) As Single
        ' y is ByRef, so a caller's 0 comes back as 1e-9. This keeps Sign(y) at 1 instead of 0,
        ' which would zero the result.
        If y = 0 Then y = 0.000000001
        AngleFromComponents = (Math.Atan(Math.Abs(x) / Math.Abs(y)) * Math.Sign(x) - 1.570796) * Math.Sign(y)
    End Function

    Public Function cSub(ByRef p1 As Coord, ByRef p2 As Coord) As Coord
        cSub.X = p1.X - p2.X
        cSub.Y = p1.Y - p2.Y
    End Function

    Public Function cAdd(ByRef p1 As Coord, ByRef p2 As Coord) As Coord
        cAdd.X = p1.X + p2.X
        cAdd.Y = p1.Y + p2.Y
    End Function

    ''' <summary>
    ''' Multiplies component by component. This is not a dot or cross product.
    ''' </summary>
    Public Function cMult(ByRef p1 As Coord, ByRef p2 As Coord) As Coord
        cMult.X = p1.X * p2.X
        cMult.Y = p1.Y * p2.Y
    End Function

    Public Function CircleIntersectRect(ByRef Rx As Box, ByRef c As Coord, ByRef Rag As Double, ByRef Ret As Short) As Boolean
        ' Ret names the box region around the centre: 1 to 8 for corners and edges, 9 when the
        ' centre is inside. The tests use strict <, so a tangent circle returns False. Example:
        ' box (2,2)-(4,4), centre (0,0), R 3: the corner (2,2) has squared distance 8 < 9, giving
        ' True and Ret 5.
        Dim Rag2 As Double
        'Return False if no intersection
        Rag2 = Rag * Rag
        Dim xw As Box
        xw = Rx
        ' The box is moved so the centre sits at the origin, and the signs of its edges then give
        ' the region.
        xw.Max.X = xw.Max.X - c.X
        xw.Max.Y = xw.Max.Y - c.Y
        xw.Min.X = xw.Min.X - c.X
        xw.Min.Y = xw.Min.Y - c.Y
        If xw.Max.X < 0 Then
            If xw.Max.Y < 0 Then
                ' bottom left
                CircleIntersectRect = (xw.Max.X * xw.Max.X + xw.Max.Y * xw.Max.Y) < Rag2
                Ret = 1
            ElseIf (xw.Min.Y > 0) Then
                ' top left
                CircleIntersectRect = (xw.Max.X * xw.Max.X + xw.Min.Y * xw.Min.Y) < Rag2
                Ret = 2
            Else
                ' left
                CircleIntersectRect = Math.Abs(xw.Max.X) < Rag
                Ret = 3
            End If
        ElseIf (xw.Min.X > 0) Then
            If xw.Max.Y < 0 Then
                ' bottom right
                CircleIntersectRect = (xw.Min.X * xw.Min.X + xw.Max.Y * xw.Max.Y) < Rag2
                Ret = 4
            ElseIf (xw.Min.Y > 0) Then
                ' top right
                CircleIntersectRect = (xw.Min.X * xw.Min.X + xw.Min.Y * xw.Min.Y) < Rag2
                Ret = 5
            Else
                ' right
                CircleIntersectRect = xw.Min.X < Rag
                Ret = 6
            End If
        ElseIf (xw.Max.Y < 0) Then
            ' bottom
            CircleIntersectRect = Math.Abs(xw.Max.Y) < Rag
            Ret = 7
        ElseIf (xw.Min.Y > 0) Then
            ' top
            CircleIntersectRect = xw.Min.Y < Rag
            Ret = 8
        Else
            ' A centre inside the box always intersects it.
            CircleIntersectRect = True
            Ret = 9

        End If

    End Function


    Public Sub CircleInTriangle(ByRef p1 As Coord, ByRef p2 As Coord, ByRef p3 As Coord, ByRef Pc As Coord, ByRef R As Double, ByRef Q1 As Coord, ByRef Q2 As Coord, ByRef Q3 As Coord)

        Dim d1 As Double, d3 As Double
        Dim p11 As Coord
        Dim p22 As Coord
        Dim p33 As Coord

        'calcola i lati

        p11 = p1 : p22 = p2 : p33 = p3

        d1 = Dist(p11.X, p11.Y, p22.X, p22.Y)

        d3 = Dist(p11.X, p11.Y, p33.X, p33.Y)

        Dim p01 As Coord, p02 As Coord
        Dim Inizio1 As Coord, Fine1 As Coord, Inizio2 As Coord, Fine2 As Coord

        ' p33 is moved along p1-p3 until it is as far from p1 as p2 is. The two points are then at
        ' equal distance, so the midpoint of p22 and p33 lies on the bisector of the angle at p1.
        RedimLine(p11, p33, d1 - d3, 1)
        p01 = MidLine(p22, p33)

        Inizio1 = p1
        Fine1 = p01

        p11 = p1 : p22 = p2 : p33 = p3

        d1 = Dist(p22.X, p22.Y, p33.X, p33.Y)

        ' The same step at p3: p11 is moved along p3-p1 until it is as far from p3 as p2 is, so
        ' the midpoint of p22 and p11 lies on the bisector at p3.
        RedimLine(p33, p11, d1 - d3, 1)
        p02 = MidLine(p22, p11)

        Inizio2 = p33
        Fine2 = p02

        ' The two bisectors meet at the incentre. Q1, Q2 and Q3 are the feet of the perpendiculars
        ' from it, where the circle touches each side, and R is the distance to any of them.
        LINE_INTERSECTION(Inizio1.X, Inizio1.Y, Fine1.X, Fine1.Y, Inizio2.X, Inizio2.Y, Fine2.X, Fine2.Y, Pc.X, Pc.Y)
        Q1 = CalcPerpend(p1.X, p1.Y, p2.X, p2.Y, Pc.X, Pc.Y)
        Q2 = CalcPerpend(p2.X, p2.Y, p3.X, p3.Y, Pc.X, Pc.Y)
        Q3 = CalcPerpend(p3.X, p3.Y, p1.X, p1.Y, Pc.X, Pc.Y)

        R = Dist(Pc.X, Pc.Y, Q1.X, Q1.Y)


    End Sub

    ''' <summary>Determina se un punto o vertice e all'interno o meno di una circonferenza </summary>
    ''' <returns>True se il punto è interno o sulla circonferenza</returns>
    Public Function CircumCircle(ByRef xp As Double, ByRef yp As Double, ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef x3 As Double, ByRef y3 As Double, ByRef xc As Double, ByRef yc As Double, ByRef R As Double) As Boolean

        ' The centre is where the perpendicular bisectors of p1-p2 and p2-p3 meet, and m1, m2 are
        ' their slopes. Example: (0,0), (2,0), (0,2) give centre (1,1) and R √2.
        Dim m1 As Double, m2 As Double, mx1 As Double, mx2 As Double, my1 As Double, my2 As Double
        Dim dx, dy, rsqr, drsqr As Double
        '*
        '* Check for coincident points
        '*
        If (Math.Abs(y1 - y2) < 0.0000001 AndAlso Math.Abs(y2 - y3) < 0.0000001) Then
            ' Three equal Y values leave no usable bisector. False is returned with xc, yc and R
            ' untouched.
            Return False
        End If

        ' A horizontal side has a vertical bisector, so xc comes from that side's midpoint and yc
        ' from the other bisector.
        If (Math.Abs(y2 - y1) < 0.0000001) Then
            m2 = -(x3 - x2) / (y3 - y2)
            mx2 = (x2 + x3) / 2.0
            my2 = (y2 + y3) / 2.0
            xc = (x2 + x1) / 2.0
            yc = m2 * (xc - mx2) + my2
        ElseIf (Math.Abs(y3 - y2) < 0.0000001) Then
            m1 = -(x2 - x1) / (y2 - y1)
            mx1 = (x1 + x2) / 2.0
            my1 = (y1 + y2) / 2.0
            xc = (x3 + x2) / 2.0
            yc = m1 * (xc - mx1) + my1
        Else
            m1 = -(x2 - x1) / (y2 - y1)
            m2 = -(x3 - x2) / (y3 - y2)
            mx1 = (x1 + x2) / 2.0
            mx2 = (x2 + x3) / 2.0
            my1 = (y1 + y2) / 2.0
            my2 = (y2 + y3) / 2.0
            xc = (m1 * mx1 - m2 * mx2 + my2 - my1) / (m1 - m2)
            yc = m1 * (xc - mx1) + my1
        End If

        dx = x2 - xc
        dy = y2 - yc
        rsqr = dx * dx + dy * dy
        R = Math.Sqrt(rsqr)

        dx = xp - xc
        dy = yp - yc
        drsqr = dx * dx + dy * dy

        ' A point inside or on the circle counts. Comparing squared distances avoids a square
        ' root.
        Return drsqr <= rsqr
    End Function

    ''' <summary>Calcola le coordinate per la spline di Bezier da un array di coordinate di punti.
    ''' Le coordinate in uscita possono essere passate ad un routine di LineaSegmento o
    ''' archiviate in un array. BezierA() chiama un'altra funzione Prodotto() in questo
    ''' modulo.</summary>
    Public Sub BezierA(
                        ByRef Pi As Coord(),
                        ByRef Pc As Coord()
                       )
        ' Pi  -vettore di coordinate di input
        ' Pc  -vettore di coordinate calcolate per la spline
        Dim j, l, m, n As Integer
        ' l = UBound(Pi) is the degree, with l+1 control points. The caller sizes Pc, whose first
        ' and last entries are pinned to the end points.
        Dim FracIncrement, FracPositive, FracNegative, Coefficient, Termine As Double

        ' utilizza le funzioni Ubound per leggere le dimensioni dei vettori
        ' la spline viene calcolata da pc(0) a pc(m).
        l = UBound(Pi)
        m = UBound(Pc)

        Pc(0).X = Pi(0).X
        Pc(0).Y = Pi(0).Y

        For n = 1 To m - 1
            ' incremento frazionario
            FracIncrement = n / m
            FracPositive = 1
            FracNegative = 1 - FracIncrement

            ' The weight starts at (1-t)^l. Each term then divides by (1-t) and multiplies by t,
            ' and n < m keeps 1-t above 0.
            Coefficient = FracNegative ^ l

            Pc(n).X = 0
            Pc(n).Y = 0

            ' calcola i valori del polinomio per la spline di Bezier
            For j = 0 To l
                ' Prodotto(l, j+1) / Prodotto(l-j) equals l!/(j!(l-j)!). Example: 3 points at t
                ' 0.5 get weights 0.25, 0.5 and 0.25.
                Termine = Prodotto(l, j + 1) * FracPositive * Coefficient / Prodotto(l - j, 2)
                ' accumula la sommatoria per ciascuna coordinata
                Pc(n).X = Pc(n).X + Pi(j).X * Termine
                Pc(n).Y = Pc(n).Y + Pi(j).Y * Termine
                FracPositive = FracPositive * FracIncrement
                Coefficient = Coefficient / FracNegative
            Next j
        Next n

        ' L'ultimo punto uguale al punto finale
        Pc(m).X = Pi(l).X
        Pc(m).Y = Pi(l).Y

        Exit Sub

    End Sub


    Private Function Prodotto(ByVal n2 As Integer,
                                 Optional ByVal n1 As Integer = 2) As Double
        ' restituisce il prodotto dei numeri interi da n1 a n2
        ' Prodotto(4) = 2 * 3 * 4 restituisce 24
        ' Prodotto(6,4) = 4 * 5 * 6 restituisce 120
        ' specificare un solo argomento equivale a specificare n1 = 2
        Dim i As Integer
        Dim fval As Double = 1

        ' An empty range gives 1, so Prodotto(1) and Prodotto(0) are 1. A Double holds up to 170!
        ' before becoming Infinity.
        For i = n1 To n2
            fval = fval * i
        Next i

        Return fval
    End Function

    ''' <summary>Calcola le coordinate della spline di Bezier dati due punti e i loro punti di controllo.
    ''' I punti di uscita vengono aggiunti all'array Ret, nR è l'indice dell'ultimo elemento.</summary>
    Public Sub BezierG(
                    ByRef x1 As Double, ByRef y1 As Double,
                    ByRef x2 As Double, ByRef y2 As Double,
                    ByRef c1x As Double, ByRef c1y As Double,
                    ByRef c2x As Double, ByRef c2y As Double,
                    ByRef Ret As Coord(),
                    ByRef nR As Integer
                    )

        '------------------------------------------------------------------
        'x1,y1      -punti di ancoraggio della spline
        'x2,y2      - ''       ''       ''        ''      ''       ''
        'c1x,c1y    -punto  di controllo ogni ancora
        'c2x,c2y    - ''       ''      ''  ''    ''   ''    ''  ''
        'Ret        -array di coordinate calcolate
        '------------------------------------------------------------------

        Dim a, b, cx, a2, b2, cy, x, y, l As Double


        ' calcola i coefficienti
        '---------------------------------------------------------------

        x = x1
        y = y1

        ' This is the power form of the cubic Bezier: a·t³ + b·t² + c·t + start, evaluated by
        ' nested multiplication.
        cx = 3 * (c1x - x1)
        b = 3 * (c2x - c1x) - cx
        a = x2 - x1 - cx - b
        cy = 3 * (c1y - y1)
        b2 = 3 * (c2y - c1y) - cy
        a2 = y2 - y1 - cy - b2

        ' Points go after index nR, so pass -1 to fill a fresh array from index 0. The anchor is
        ' stored here and again at t 0.
        nR = nR + 1
        ReDim Preserve Ret(nR)
        Ret(nR).X = x
        Ret(nR).Y = y
        ' calcola le coordinate per i punti intermedi
        '---------------------------------------------------------------

        l = 0


        ' The bound 1.05 leaves room for rounding in the repeated 0.05 additions, so t near 1 is
        ' still sampled.
        While l <= 1.05

            x = ((a * l + b) * l + cx) * l + x1
            y = ((a2 * l + b2) * l + cy) * l + y1

            nR = nR + 1
            ReDim Preserve Ret(nR)
            Ret(nR).X = x
            Ret(nR).Y = y

            l = l + 0.05
        End While
        Exit Sub
    End Sub

    ''' <summary> Calcola le coordinate della base B-spline.
    ''' Le coordinate in uscita possono essere passate a una routine LineSegment
    ''' o archiviate in un array.</summary>
    Public Sub B_Spline(
                         ByVal Pi() As Coord, ByVal NK As Integer,
                         ByRef PC() As Coord
                        )

        '    Pi      - vettore delle coordinate
        '    NK      - ordine uniforme della base spline
        '    PC      - vettore di coordinate per punti intermedi
        ' i punti finali vengono archiviati in 0 e m
        '----------------------------------------------------------'

        Dim NP As Long = UBound(Pi)  'numero di punti
        ' NP is the last index, so there are NP+1 control points. The caller sizes PC, and PC(0)
        ' and PC(m) are pinned to the end points.
        Dim m As Long = UBound(PC) 'numero dei punti intermedi

        Dim l As Long
        Dim n1 As Long
        Dim nNodi As Double
        Dim U As Double
        Dim Tol As Double = 0.0000001
        Dim bn() As Double

        ' nNodi is the last knot value, and U runs from 0 toward it. Example: 4 points (NP 3) with
        ' order 3 give nNodi 2.
        nNodi = NP - NK + 2

        ' Punto Iniziale della Linea Spline
        PC(0).X = Pi(0).X
        PC(0).Y = Pi(0).Y

        ' Calcola e archivia i punti intermedi (1 - m - 1)
        For l = 1 To m - 1

            U = l / m * nNodi
            ' se il punto è l'ultimo allora archivia il punto finale,
            ' altrimenti la coordinata trovata con la base bn

            If Abs(U - (NP + NK - 2)) <= Tol Then
                PC(l).X = Pi(NP).X
                PC(l).Y = Pi(NP).Y
            Else
                B_Basis(CInt(NP), U, NK, bn)
                PC(l).X = 0
                PC(l).Y = 0

                For n1 = 0 To NP
                    PC(l).X = PC(l).X + bn(n1) * Pi(n1).X
                    PC(l).Y = PC(l).Y + bn(n1) * Pi(n1).Y
                Next n1

            End If
        Next l


        ' Estremità finale della spline

        PC(m).X = Pi(NP).X
        PC(m).Y = Pi(NP).Y


    End Sub
    Private Sub B_Basis(
                NPI_1 As Integer,
                ut As Double,
                ByVal K As Integer,
                ByRef bn() As Double
                   )
        ' NPI_1 - ultimo indice di coordinata primaria
        ' ut    - il punto intermedio della curva calcolata
        ' K     - ordine della spline, che non può essere più grande
        '         delle dimensioni del poligono
        ' bn    - base per la spline

        Dim n1, j As Long
        Dim xx As Double, Zo As Double, Yu As Double, ABV As Double
        Dim bbuu() As Double, nodes() As Double
        ReDim bn(NPI_1 + 1)

        ' Array temporaneo
        ReDim bbuu(NPI_1 + 1)
        ' array temporaneo dei nodi
        ReDim nodes(NPI_1 + K + 1)

        ' calcola i nodi


        For n1 = 0 To NPI_1 + K + 1
            ' The first K knots are 0 and the last ones all equal NPI_1-K+2, which ties the curve
            ' to the first and last points. Example: NPI_1 3 and K 3 give knots 0,0,0,1,2,2,2,2.
            If n1 < K Then nodes(n1) = 0
            If n1 >= K And n1 <= NPI_1 Then nodes(n1) = n1 - K + 1
            If n1 > NPI_1 Then nodes(n1) = NPI_1 - K + 2
        Next n1

        ' Prima iterazione per trovare bn in  [ i -1, i ]


        For n1 = 0 To NPI_1
            bbuu(n1) = 0
            ' The intervals are half-open, so a value equal to the last knot falls in no interval
            ' and its basis values come out zero.
            If ut >= nodes(n1) And ut < nodes(n1 + 1) Then bbuu(n1) = 1
            ' A zero-width interval at the start never gets weight 1.
            If nodes(n1) = 0 And nodes(n1 + 1) = 0 Then bbuu(n1) = 0
        Next n1


        ' Costruisci le basi spline di ordine superiore


        For j = 2 To K

            For n1 = 0 To NPI_1
                Yu = (nodes(n1 + j) - nodes(n1 + 1))
                ABV = (nodes(n1 + j) - ut) * bbuu(n1 + 1)
                xx = (ut - nodes(n1)) * bbuu(n1)
                Zo = (nodes(n1 + j - 1) - nodes(n1))
                ' A zero-width knot span gives a zero term instead of a division by zero.
                If Zo = 0 Then
                    Zo = 0
                Else
                    Zo = xx / Zo
                End If
                If Yu = 0 Then
                    Yu = 0
                Else
                    Yu = ABV / Yu
                End If
                bn(n1) = Zo + Yu

            Next n1

            For n1 = 0 To NPI_1
                bbuu(n1) = bn(n1)
            Next n1
        Next j


    End Sub


    ''' <summary>Calcola le coordinate della curva di Bezier dato un array di coordinate di punti.</summary>
    Public Sub BezierP(
                 ByVal Pi() As Coord,
                 ByVal PC() As Coord
                 )
        '  Pi     -Matrice da coordinate di input 
        '  PC     -array di coordinate
        Dim n1, MC, mo, I1, k, kA, kB As Long
        Dim Cx, BI, Ab, YY As Double


        n1 = UBound(Pi)
        mo = UBound(PC)
        ' divide l'intervallo tra PC(0) e PC(mo) in incrementi uguali

        For k = 0 To mo - 1

            Cx = k / mo
            BI = 1
            Ab = (1 - Cx) ^ n1
            PC(k).X = 0
            PC(k).Y = 0


            ' calcola i valori del polinomio con il coefficiente binomiale

            For I1 = 0 To n1

                MC = n1
                kA = I1
                kB = n1 - I1
                YY = BI * Ab
                BI = BI * Cx
                ' k stops at mo-1, so Cx stays below 1 and 1 - Cx is never zero. PC(mo) is set to
                ' the last point afterwards.
                Ab = Ab / (1 - Cx)
                ' This builds n!/(i!(n-i)!) by alternating one multiply with the pending divides,
                ' which keeps YY small instead of forming large factorials. Example: n 2 and i 1
                ' give 2.
                While MC >= 1

                    YY = YY * MC
                    MC = MC - 1
                    If kA > 1 Then
                        YY = YY / kA
                        kA = kA - 1
                    End If
                    If kB > 1 Then
                        YY = YY / kB
                        kB = kB - 1
                    End If

                End While
                PC(k).X = PC(k).X + Pi(I1).X * YY
                PC(k).Y = PC(k).Y + Pi(I1).Y * YY

            Next I1


        Next k
        PC(mo).X = Pi(n1).X
        PC(mo).Y = Pi(n1).Y
    End Sub

    ''' <summary>Calcola le coordinate di una spline cubica che passa attraverso i punti dati.
    ''' </summary>
    Public Sub C_Spline(ByVal Pi() As Coord, ByRef PC() As Coord)
        '  Pi() -array di coordinate del vettore di input
        '  PC() -vettore di coordinate calcolate per la spline
        Dim n1, m, PXO, j As Long
        Dim dx, CX, zu As Double
        Dim CCof(,) As Coord


        n1 = UBound(Pi)
        m = UBound(PC)
        ' CCof(k, j) holds coefficient k (1 constant to 4 cubic) of segment j. Row 0 is not
        ' filled.
        ReDim CCof(4, n1 + 1)
        ' calcolare l'array di coefficienti
        Find_CCof(Pi, n1 + 1, CCof)
        PC(0).X = Pi(0).X
        PC(0).Y = Pi(0).Y

        ' calcola da PC(1) a quello precedente all'ultimo
        For PXO = 1 To m - 1

            CX = PXO / m

            ' la funzione Int taglia la parte frazionaria del numero

            j = Int(CX * n1) + 1

            If j > n1 Then j = n1

            ' j is the 1-based segment that holds CX, and the clamp keeps CX = 1 on the last
            ' segment. Example: 5 points (n1 = 4) and CX 0.6 give j 3, zu 0.5 and dx 0.1.
            zu = (j - 1) / n1
            dx = CX - zu

            PC(PXO).X = CCof(4, j).X * dx ^ 3 + CCof(3, j).X * dx ^ 2 + CCof(2, j).X * dx + CCof(1, j).X
            PC(PXO).Y = CCof(4, j).Y * dx ^ 3 + CCof(3, j).Y * dx ^ 2 + CCof(2, j).Y * dx + CCof(1, j).Y
        Next PXO
        PC(m).X = Pi(n1).X
        PC(m).Y = Pi(n1).Y
    End Sub

    ''' <summary>Calcola le coordinate di una spline esponenziale (in tensione) che passa attraverso i punti dati.
    ''' </summary>
    Public Sub T_Spline(ByVal Pi() As Coord, VZ As Integer, ByRef PC() As Coord)
        '  PC() array del vettore delle coordinate calcolate per la spline
        '  VZ uguale al fattore moltiplicativo di sinh
        Dim n1, m, PXO, j As Long
        Dim Passo, dx, dAy, bu, Cu, I1, o1 As Double
        Dim BCof() As Coord ' Coefficienti matrice

        Dim z As Double


        n1 = UBound(Pi)
        m = UBound(PC)
        ' VZ must not be 0. bu is 1/z², and Find_TCof divides by Sinh of z times the spacing.
        ' Higher values pull the curve toward straight pieces between the points.
        z = VZ
        'calcola la matrice dei coefficienti

        Find_TCof(Pi, n1 + 1, BCof, z)

        PC(0).X = Pi(0).X
        PC(0).Y = Pi(0).Y

        ' calcola da PC(1) a poco prima di PC(m)
        Passo = 1 / n1
        ' Sinh overflows to Infinity once its argument passes about 710, which limits VZ times the
        ' spacing.
        Cu = Sinh(z * Passo)
        bu = 1 / z / z

        For PXO = 1 To m - 1
            dAy = PXO / m
            j = Int(dAy * n1) + 1

            If j > n1 Then j = n1

            o1 = (j - 1) / n1
            dx = j / n1 - dAy
            I1 = dAy - o1

            ' Each point mixes the coefficients of the two knots around it. dx is the distance to
            ' the right knot and I1 the distance from the left knot, both in parameter units with
            ' Passo = 1/n1.
            PC(PXO).X = BCof(j).X * bu * Sinh(z * dx) / Cu + (Pi(j - 1).X - BCof(j).X * bu) * dx / Passo
            PC(PXO).X = PC(PXO).X + BCof(j + 1).X * bu * Sinh(z * I1) / Cu + (Pi(j).X - BCof(j + 1).X * bu) * I1 / Passo
            PC(PXO).Y = BCof(j).Y * bu * Sinh(z * dx) / Cu + (Pi(j - 1).Y - BCof(j).Y * bu) * dx / Passo
            PC(PXO).Y = PC(PXO).Y + BCof(j + 1).Y * bu * Sinh(z * I1) / Cu + (Pi(j).Y - BCof(j + 1).Y * bu) * I1 / Passo

        Next PXO

        PC(m).X = Pi(n1).X
        PC(m).Y = Pi(n1).Y

        Exit Sub

    End Sub

    ''' <summary>Serve per ottenere Il coseno iperbolico</summary>
    Private Function Cosh(ByVal z As Double) As Double
        Cosh = (Math.Exp(z) + Math.Exp(-z)) / 2
    End Function

    ''' <summary>Serve per ottenere Il seno iperbolico</summary>
    Private Function Sinh(ByVal z As Double) As Double
        Sinh = (Math.Exp(z) - Math.Exp(-z)) / 2
    End Function

    ''' <summary>Calcola s() i coefficienti per una spline esponenziale che interpola i punti dati.
    ''' Usata da T_Spline.</summary>
    Private Sub Find_TCof(ByVal Pi() As Coord, ByVal NPI As Integer, ByRef s() As Coord, ByVal z As Double)
        ReDim s(NPI)

        Dim n1 As Long
        Dim Ep, zu, zo, zc As Double
        Dim rr() As Coord
        Dim ll(), cPx(), cPy() As Double

        ReDim rr(NPI), ll(NPI), cPx(NPI), cPy(NPI)
        Ep = 1 / (NPI - 1)
        zu = z * Ep

        ' zo is the off-diagonal and zc the diagonal of the tension spline system, for uniform
        ' spacing Ep = 1/(NPI-1).
        zo = 1 / Ep - z / Sinh(zu)
        zc = z * 2 * Cosh(zu) / Sinh(zu) - 2 / Ep
        For n1 = 1 To NPI - 2
            ll(n1) = zo
            cPx(n1) = zc
            cPy(n1) = zo
        Next n1

        zu = z * z / Ep
        For n1 = 1 To NPI - 2

            rr(n1).X = (Pi(n1 + 1).X - 2 * Pi(n1).X + Pi(n1 - 1).X) * zu
            rr(n1).Y = (Pi(n1 + 1).Y - 2 * Pi(n1).Y + Pi(n1 - 1).Y) * zu

        Next n1

        TRIDAG(ll, cPx, cPy, rr, s, NPI - 2)

        ' sposta s() di una posizione
        For n1 = 1 To NPI - 2
            ' This is the same one-slot shift as in Find_CCof, done from the top down.
            s(NPI - n1).X = s(NPI - 1 - n1).X
            s(NPI - n1).Y = s(NPI - 1 - n1).Y

        Next n1

        ' Both end coefficients are fixed at zero.
        s(1).X = 0
        s(NPI).X = 0
        s(1).Y = 0
        s(NPI).Y = 0


    End Sub
    ''' <summary>Calcola i coefficienti cof2() per una spline cubica che passa attraverso i punti dati.
    ''' </summary>
    Private Function Find_CCof(Pi() As Coord, NPI As Integer, ByRef cof2(,) As Coord)


        Dim n1 As Long
        Dim Dx As Double
        Dim s(NPI) As Coord
        Dim RR(NPI) As Coord

        Dim ll(NPI), cPx(NPI), cPy(NPI) As Double

        '  Pi() -coordinate dell'array primario
        '  NPI  -numero dei punti primari

        Dx = 1 / (NPI - 1)
        For n1 = 1 To NPI - 2

            ll(n1) = 1
            cPx(n1) = 4
            cPy(n1) = 1

        Next n1

        For n1 = 1 To NPI - 2
            ' This is the right-hand side of the natural cubic spline system, already divided by
            ' Dx: diagonal 4, off-diagonals 1. Example: 5 points give Dx = 0.25.
            RR(n1).X = 6 * (Pi(n1 + 1).X - 2 * Pi(n1).X + Pi(n1 - 1).X) / Dx / Dx
            RR(n1).Y = 6 * (Pi(n1 + 1).Y - 2 * Pi(n1).Y + Pi(n1 - 1).Y) / Dx / Dx

        Next n1

        TRIDAG(ll, cPx, cPy, RR, s, NPI - 2)

        ' sposta s() di una posizione
        For n1 = 1 To NPI - 2
            ' TRIDAG fills the interior unknowns at 1..NPI-2, but s(k) belongs to point k-1, so
            ' each value moves up one slot. Copying from the top down moves every value before it
            ' is overwritten.
            s(NPI - n1).X = s(NPI - 1 - n1).X
            s(NPI - n1).Y = s(NPI - 1 - n1).Y
        Next n1

        ' Both end values are zero, which gives natural ends with no curvature at the first and
        ' last points.
        s(1).X = 0

        s(NPI).X = 0
        s(1).Y = 0
        s(NPI).Y = 0


        ' coefficienti dei polinomi cubici
        For n1 = 1 To NPI - 1

            ' Segment n1 runs from point n1-1 to point n1. Its value is c4·d³ + c3·d² + c2·d + c1,
            ' where d is the parameter distance from the segment start.
            cof2(4, n1).X = (s(n1 + 1).X - s(n1).X) / 6 / Dx

            cof2(4, n1).Y = (s(n1 + 1).Y - s(n1).Y) / 6 / Dx

            cof2(3, n1).X = s(n1).X / 2

            cof2(3, n1).Y = s(n1).Y / 2

            cof2(2, n1).X = (Pi(n1).X - Pi(n1 - 1).X) / Dx - (2 * s(n1).X + s(n1 + 1).X) * Dx / 6

            cof2(2, n1).Y = (Pi(n1).Y - Pi(n1 - 1).Y) / Dx - (2 * s(n1).Y + s(n1 + 1).Y) * Dx / 6

            cof2(1, n1).X = Pi(n1 - 1).X

            cof2(1, n1).Y = Pi(n1 - 1).Y


        Next n1


    End Function


    ''' <summary> Risolve un sistema di equazioni lineari tridiagonale. Attenzione b(1) non può essere 0
    ''' </summary>
    Private Sub TRIDAG(ByRef a() As Double, ByRef b() As Double,
                       ByRef c() As Double, ByRef F() As Coord,
                       ByRef s() As Coord, ByVal NPI_2 As Integer)
        ' a() -sottodiagonale
        ' b() -diagonale centrale
        ' c() -sopradiagonale
        ' F() -vettore dei termini noti
        ' s() -vettore delle soluzioni
        ' NPI_2 -ordine del sistema
        Dim n1 As Integer
        Dim bt As Double
        Dim r() As Double

        '----------------------------------------------------------------------------
        ReDim r(NPI_2)
        ' With two input points the callers pass NPI_2 = 0 and leave b(1) at 0. The sub then
        ' returns with s untouched, so the spline coefficients describe a straight segment.
        If b(1) = 0 Then Exit Sub
        bt = b(1)
        s(1).X = F(1).X / bt

        s(1).Y = F(1).Y / bt

        ' Forward sweep of the tridiagonal elimination. r keeps the scaled super-diagonal for the
        ' back substitution. A zero pivot stops the sub with s only partly solved.
        For n1 = 2 To NPI_2
            r(n1) = c(n1 - 1) / bt
            bt = b(n1) - a(n1) * r(n1)
            If bt = 0 Then Exit Sub
            s(n1).X = (F(n1).X - a(n1) * s(n1 - 1).X) / bt
            s(n1).Y = (F(n1).Y - a(n1) * s(n1 - 1).Y) / bt
        Next n1

        ' Back substitution, from the last unknown up to the first.
        For n1 = NPI_2 - 1 To 1 Step -1

            s(n1).X = s(n1).X - r(n1 + 1) * s(n1 + 1).X
            s(n1).Y = s(n1).Y - r(n1 + 1) * s(n1 + 1).Y
        Next n1

    End Sub


    ''' <summary>Calcola il piede della perpendicolare condotta dal punto (xp, yp)
    ''' al segmento (Xm1, Ym1) - (xm2, ym2)</summary>
    Public Function CalcPerpend(ByRef Xm1 As Double, ByRef Ym1 As Double, ByRef xm2 As Double,
                                ByRef ym2 As Double, ByRef xp As Double, ByRef yp As Double) As Coord

        Dim Lunghezza As Double        ' lunghezza del segmento
        Dim DistRetta As Double        ' distanza del punto dalla retta
        Dim Dist1 As Double            ' distanza del punto dal primo estremo
        Dim Dist2 As Double            ' distanza del punto dal secondo estremo
        Dim Proiez1 As Double
        Dim Proiez2 As Double
        Dim xr As Double
        Dim yr As Double

        Lunghezza = ((Xm1 - xm2) ^ 2 + (Ym1 - ym2) ^ 2) ^ 0.5
        ' A zero-length segment has no direction, and the function returns an unset Coord.
        If Lunghezza = 0 Then Exit Function

        ' The absolute cross product divided by the length is the distance from P to the infinite
        ' line. Example: M1=(0,0), M2=(10,0), P=(3,4) gives 4, then Proiez1 3 and a foot of (3,0).
        DistRetta = Math.Abs((Ym1 * (xm2 - xp) + ym2 * (xp - Xm1) + yp * (Xm1 - xm2)) / Lunghezza)

        ' A point within 0.01 of the line is returned as its own foot.
        If DistRetta < 0.01 Then
            ' il punto giace sulla retta
            xr = xp
            yr = yp
        Else
            Dist1 = ((Xm1 - xp) ^ 2 + (Ym1 - yp) ^ 2) ^ 0.5
            If Dist1 = 0 Then Exit Function

            On Error Resume Next
            Proiez1 = (Dist1 ^ 2 - DistRetta ^ 2) ^ 0.5
            If Proiez1 < 0.01 Then
                xr = Xm1
                yr = Ym1
            Else
                Dist2 = ((xm2 - xp) ^ 2 + (ym2 - yp) ^ 2) ^ 0.5
                If Dist2 = 0 Then Exit Function

                Proiez2 = (Dist2 ^ 2 - DistRetta ^ 2) ^ 0.5
                If Proiez2 < 0.01 Then
                    xr = xm2
                    yr = ym2
                ElseIf Lunghezza > Proiez1 And Lunghezza > Proiez2 Then
                    xr = Xm1 + Proiez1 / Lunghezza * (xm2 - Xm1)
                    yr = Ym1 + Proiez1 / Lunghezza * (ym2 - Ym1)
                Else
                    ' Here the foot lies outside the segment. Proiez1 - Proiez2 equals ±Lunghezza,
                    ' which places the foot on the extended line. Example: M1=(0,0), M2=(10,0),
                    ' P=(13,4) gives Proiez1 13, Proiez2 3 and a result of (13,0).
                    xr = Xm1 + (xm2 - Xm1) * Proiez1 / (Proiez1 - Proiez2)
                    yr = Ym1 + (ym2 - Ym1) * Proiez1 / (Proiez1 - Proiez2)
                End If
            End If
        End If

        CalcPerpend.X = xr
        CalcPerpend.Y = yr


    End Function

    ''' <summary>Calcola l'orientamento dei tre vertici P, Q, R dell'array
    ''' </summary>
    ''' <returns>-1 o 1 secondo il verso, altrimenti il valore del prodotto vettoriale</returns>
    Public Function orienta(ByRef v() As Coord, ByRef Pnr As Short, ByRef Qnr As Short, ByRef Rnr As Short) As Integer

        On Error Resume Next
        ' Cross product: positive means counter-clockwise with Y up. Values beyond ±250 become ±1,
        ' and smaller ones are kept. Example: (0,0), (10,0), (0,10) gives 100, while (0,0),
        ' (100,0), (0,100) gives 1.
        orienta = CInt(v(Qnr).X - v(Pnr).X) * (v(Rnr).Y - v(Pnr).Y) - CInt(v(Qnr).Y - v(Pnr).Y) * (v(Rnr).X - v(Pnr).X)
        If orienta < -250 Then
            orienta = -1
        ElseIf orienta > 250 Then
            orienta = 1
        End If
    End Function

    ''' <summary>Calcola l'orientamento di due vettori (u1, u2) e (v1, v2)
    '''</summary>
    Public Function Orientation(ByRef u1 As Double, ByRef u2 As Double, ByRef v1 As Double, ByRef v2 As Double) As Integer

        ' Same rule for two vectors: values beyond ±250 become ±1.
        Orientation = CInt(u1) * v2 - CInt(u2) * v1
        If Orientation < -250 Then
            Orientation = -1
        ElseIf Orientation > 250 Then
            Orientation = 1
        End If
    End Function

    ''' <summary>Calcola la spezzata parallela alla spezzata data</summary>
    ''' <param name="Vert">Array delle coordinate della spezzata (indici da 1 a nv)</param>
    ''' <param name="nv">Numero dei vertici</param>
    ''' <param name="v2">Coordinate della spezzata di offset</param>
    ''' <param name="OffDim">Distanza Offset</param>
    ''' <param name="OffDir">Direzione dell'offset</param>
    ''' <returns>True se riesce</returns>
    Public Function OffsetLine(ByRef Vert() As Coord, ByRef nv As Short, ByRef v2() As Coord, ByRef OffDim As Double, ByRef OffDir As Short) As Boolean

        ' Vertices are 1-based, from Vert(1) to Vert(nv). v2 is resized to nv, and fewer than 2
        ' vertices returns False.
        Dim Vn2 As Short, n2 As Short
        Dim MDir() As rkMline, VxArr() As Coord
        Dim P2 As Coord, P3 As Coord
        Dim t2 As Coord, t1 As Coord
        Dim PInt As Coord

        If nv < 2 Then
            OffsetLine = False : Exit Function
        End If
        ' A variable passed as OffDim comes back multiplied by OffDir.
        OffDim = OffDim * OffDir
        ReDim MDir(nv)
        ReDim v2(nv)
        ReDim VxArr(nv - 2)

        ' Calcola i lati paralleli
        For n2 = 1 To nv - 1
            Vn2 = n2 + 1  'aggiunge offset perpendicolare ai punti lineari
            ' Each side is moved OffDim across itself. Both of its ends use the same side
            ' direction, so the shifted side stays parallel.
            MDir(n2).StartPoint = Perpend2(Vert(n2), Vert(Vn2), Vert(n2), OffDim)
            MDir(n2).EndPoint = Perpend2(Vert(n2), Vert(Vn2), Vert(Vn2), OffDim)
        Next n2

        If nv = 2 Then
            v2(1) = MDir(1).StartPoint
            v2(2) = MDir(1).EndPoint
            OffsetLine = True
            Exit Function
        End If

        ' Calcola le intersezioni tra i lati adiacenti
        For n2 = 1 To nv - 2
            Vn2 = n2 + 1
            P2 = MDir(n2).StartPoint
            P3 = MDir(n2).EndPoint
            t2 = MDir(Vn2).StartPoint
            t1 = MDir(Vn2).EndPoint

            ' Each inner corner is where two consecutive shifted sides meet. If those sides are
            ' parallel, the end of the first shifted side is used.
            If Not LINE_INTERSECTION(P2.X, P2.Y,
                                     P3.X, P3.Y,
                                     t2.X, t2.Y,
                                     t1.X, t1.Y, PInt.X, PInt.Y) Then
                VxArr(n2) = PInt
            Else
                VxArr(n2) = P3
            End If
        Next n2

        ' A polyline counts as closed only when its first and last vertices are exactly equal. Its
        ' end vertices then become the corner between the last and first sides.
        If Vert(1).X = Vert(nv).X And Vert(1).Y = Vert(nv).Y Then
            ' spezzata chiusa
            P2 = MDir(1).StartPoint
            P3 = MDir(1).EndPoint
            t2 = MDir(nv - 1).StartPoint
            t1 = MDir(nv - 1).EndPoint
            LINE_INTERSECTION(P2.X, P2.Y, P3.X, P3.Y, t2.X, t2.Y, t1.X, t1.Y, PInt.X, PInt.Y)
            v2(1) = PInt
            For n2 = 1 To nv - 2
                v2(n2 + 1) = VxArr(n2)
            Next n2
            v2(nv) = PInt
        Else
            v2(1) = MDir(1).StartPoint 'primo punto della linea
            For n2 = 1 To nv - 2
                v2(n2 + 1) = VxArr(n2)
            Next n2
            v2(nv) = MDir(nv - 1).EndPoint 'ultimo punto della linea
        End If

        OffsetLine = True

    End Function

    ''' <summary>Calcola dato un punto se interno al poligono
    ''' </summary>
    ''' <returns>0 esterno, 1 esterno con somma angoli nulla, 2 coincide con un vertice,
    ''' 3 giace su un lato, 4 interno</returns>
    Public Function INSIDEP(ByRef Apex() As Coord, ByRef napex As Short, ByRef xpt As Double, ByRef ypt As Double) As Short

        'Determina se (xpt, ypt) è interno al poligono con vertici
        '   Apex(0) .. Apex(napex), dove Apex(0) = Apex(napex).
        Dim n1 As Short, Upzo As Double, Urctf As Double, Qpzo As Double,
              Qrctf As Double, radian As Double, constant As Double
        radian = 4 * Math.Atan(1)

        ' Return 0 if there are no vertexes
        If napex < 2 Then INSIDEP = 0 : Exit Function

        ' Exact vertex matches are checked first, because a vertex at the point leaves a zero
        ' vector with no direction for Atan2.
        For n1 = 0 To napex
            If (xpt = Apex(n1).X And ypt = Apex(n1).Y) Then
                INSIDEP = 2 : Exit Function
            End If

        Next n1
        ' Apex needs napex+1 slots. The closing slot is overwritten with the first vertex, and
        ' that write reaches the caller's array.
        Apex(napex) = Apex(0)
        ' Angle is the module field, so two INSIDEP calls running at once would share the sum.
        Angle = 0

        For n1 = 0 To napex - 1

            Upzo = Apex(n1).Y - ypt

            Urctf = Apex(n1).X - xpt

            ' Upzo is the direction from the point to vertex n1. Rotating the next vertex by it
            ' makes Atan2 return the signed turn between consecutive vertex directions, within
            ' -π..π.
            Upzo = Atan2(Upzo, Urctf)
            Qpzo = (Apex(n1 + 1).X - xpt) * Math.Cos(Upzo) + (Apex(n1 + 1).Y - ypt) * Math.Sin(Upzo)

            Qrctf = (Apex(n1 + 1).Y - ypt) * Math.Cos(Upzo) - (Apex(n1 + 1).X - xpt) * Math.Sin(Upzo)

            constant = Atan2(Qrctf, Qpzo)

            If constant = radian Then
                INSIDEP = 3 : Exit Function
            End If
            Angle = Angle + constant
        Next n1


        ' The turns add up to 2π times the winding number. A sum near zero returns 1 (outside). A
        ' sum above π returns 4 (inside). Example: the centre of a square sees four turns of π/2,
        ' summing to 2π.
        If Math.Abs(Angle) < 0.0001 Then
            INSIDEP = 1 : Exit Function
        ElseIf Math.Abs(Angle) > radian Then
            INSIDEP = 4 : Exit Function
        Else
            INSIDEP = 0
        End If
    End Function

    ''' <summary>Calcola angolo dati dx e dy
    ''' </summary>
    ''' <remarks>Restituisce un valore da -pi a pi in radianti</remarks>
    Public Function Atan2(ByRef y As Double, ByRef x As Double) As Single

        ' Takes y first like Math.Atan2 and covers the axes without dividing by zero. The result
        ' is Single, and the origin gives 0.
        Dim Pi As Double, hf As Double
        Pi = 4 * Math.Atan(1)
        hf = Pi / 2

        If x = 0 Then
            If y > 0 Then Atan2 = hf
            If y < 0 Then Atan2 = -hf
            If y = 0 Then Atan2 = 0
        ElseIf y = 0 Then
            If x < 0 Then Atan2 = Pi
            If x > 0 Then Atan2 = 0
        ElseIf x < 0 Then
            If y > 0 Then Atan2 = Math.Atan(y / x) + Pi
            If y < 0 Then Atan2 = Math.Atan(y / x) - Pi
        Else
            Atan2 = Math.Atan(y / x)
        End If
    End Function

    ''' <summary>Calcola l'angolo in radianti della linea da p1 a p2
    ''' </summary>
    Public Function LineAngle(ByRef p1 As Coord, ByRef p2 As Coord) As Double

        'Return angle from one point to another.  

        Dim pu1 As Double = p2.X - p1.X
        Dim pu2 As Double = p2.Y - p1.Y
        LineAngle = AngleFromComponents(pu1, pu2)

    End Function

    ''' <summary>Calcola il punto di intersezione (xi, yi) delle rette passanti per i punti dati</summary>
    ''' <returns>True se le rette sono parallele</returns>
    Public Function LINE_INTERSECTION(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double,
                                      ByRef x3 As Double, ByRef y3 As Double,
                                      ByRef x4 As Double, ByRef y4 As Double,
                                      ByRef xi As Double, ByRef yi As Double) As Boolean

        ' Returns True when the lines are parallel and False when they cross, so callers test Not
        ' LINE_INTERSECTION for success. The lines are infinite, not segments. Example:
        ' (0,0)-(2,2) and (0,2)-(2,0) have slopes 1 and -1 and meet at (1,1).
        Dim Dx1, Dy1, Dx2, Dy2 As Double ' Differences of end points.
        Dim slope, c, slope2, c2 As Double ' Slopes and y-intercept parameters.

        If x1 = x2 Then ' Deal properly with vertical lines ( slope = infinity ).

            If x3 = x4 Then ' two vertical lines: parallel

                ' Two vertical lines count as parallel even when they coincide, and xi, yi keep
                ' whatever the caller passed in.
                LINE_INTERSECTION = True

            Else

                xi = x1
                yi = (y4 - y3) * (xi - x3) / (x4 - x3) + y3

            End If

        Else

            If x3 = x4 Then ' Deal properly with vertical lines ( slope = infinity ).

                xi = x3
                yi = (y2 - y1) * (xi - x1) / (x2 - x1) + y1

            Else ' Both are not vertical lines
                Dx1 = x2 - x1
                Dy1 = y2 - y1
                Dx2 = x4 - x3
                Dy2 = y4 - y3
                slope = Dy1 / Dx1
                c = y1 - Dy1 / Dx1 * x1
                slope2 = Dy2 / Dx2
                c2 = y3 - Dy2 / Dx2 * x3

                ' The slopes are compared exactly. Collinear lines also return True here, with xi
                ' and yi left as they were.
                If slope = slope2 Then
                    LINE_INTERSECTION = True    ' Parallel
                    Exit Function

                End If

                xi = (c2 - c) / (slope - slope2)

                yi = xi * slope + c

            End If
        End If

    End Function

    ''' <summary>Come LINE_INTERSECTION con coordinate Single</summary>
    ''' <returns>True se le rette sono parallele</returns>
    Public Function LINE_INTERSECTION_S(ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single,
                                        ByRef x3 As Single, ByRef y3 As Single,
                                        ByRef x4 As Single, ByRef y4 As Single,
                                        ByRef xi As Single, ByRef yi As Single) As Boolean

        Dim slope, c, slope2, c2 As Double ' Slopes and y-intercept parameters.

        If x1 = x2 Then
            If x3 = x4 Then
                LINE_INTERSECTION_S = True
            Else
                xi = x1
                yi = (y4 - y3) * (xi - x3) / (x4 - x3) + y3
            End If
        ElseIf x3 = x4 Then
            xi = x3
            yi = (y2 - y1) * (xi - x1) / (x2 - x1) + y1
        Else
            slope = (y2 - y1) / (x2 - x1)
            c = y1 - x1 * slope
            slope2 = (y4 - y3) / (x4 - x3)
            c2 = y3 - x3 * slope2
            If slope = slope2 Then
                LINE_INTERSECTION_S = True    ' Parallel
            Else
                xi = (c2 - c) / (slope - slope2)
                yi = xi * slope + c
            End If
        End If

    End Function

#Region "  UTILITY FUNCTION"
    ''' <summary>Verifica se due segmenti si intersecano</summary>
    ''' <returns>True se i segmenti si intersecano</returns>
    Public Function SEGMENT_INTERSECT(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double,
                                      ByRef x3 As Double, ByRef y3 As Double, ByRef x4 As Double, ByRef y4 As Double) As Boolean


        Dim a1, b1 As Boolean
        ' Two vertical or two horizontal segments return False at once, even if they overlap.
        If x1 = x2 AndAlso x3 = x4 Then Exit Function
        If y1 = y2 AndAlso y3 = y4 Then Exit Function

        If x1 = x2 Then

            a1 = (x3 <= x1 AndAlso x4 >= x1) OrElse (x3 >= x1 AndAlso x4 <= x1)

        ElseIf y1 = y2 Then

            a1 = (y3 <= y1 AndAlso y4 >= y1) OrElse (y3 >= y1 AndAlso y4 <= y1)

        Else

            ' p3 and p4 must be on opposite sides of line p1-p2, or on it, so touching ends count.
            a1 = (((x3 - x1) * (y2 - y1) >= (y3 - y1) * (x2 - x1)) AndAlso ((x4 - x1) * (y2 - y1) <= (y4 - y1) * (x2 - x1))) _
            OrElse (((x3 - x1) * (y2 - y1) <= (y3 - y1) * (x2 - x1)) AndAlso ((x4 - x1) * (y2 - y1) >= (y4 - y1) * (x2 - x1)))

        End If


        If x3 = x4 Then

            b1 = (x1 <= x3 AndAlso x2 >= x3) OrElse (x1 >= x3 AndAlso x2 <= x3)
        ElseIf y3 = y4 Then
            b1 = (y1 <= y3 AndAlso y2 >= y3) OrElse (y1 >= y3 AndAlso y2 <= y3)
        Else
            b1 = (((x1 - x3) * (y4 - y3) >= (y1 - y3) * (x4 - x3)) AndAlso ((x2 - x3) * (y4 - y3) <= (y2 - y3) * (x4 - x3))) _
            OrElse (((x1 - x3) * (y4 - y3) <= (y1 - y3) * (x4 - x3)) AndAlso ((x2 - x3) * (y4 - y3) >= (y2 - y3) * (x4 - x3)))

        End If


        ' Each segment must straddle the other's line.
        Return a1 AndAlso b1

    End Function

    Public Function SEGMENT_INTERSECT_S(ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single,
                                        ByRef x3 As Single, ByRef y3 As Single, ByRef x4 As Single, ByRef y4 As Single) As Boolean

        Dim a1, b1 As Boolean
        If x1 = x2 AndAlso x3 = x4 Then Exit Function
        If y1 = y2 AndAlso y3 = y4 Then Exit Function

        If x1 = x2 Then

            a1 = (x3 <= x1 AndAlso x4 >= x1) OrElse (x3 >= x1 AndAlso x4 <= x1)

        ElseIf y1 = y2 Then

            a1 = (y3 <= y1 AndAlso y4 >= y1) OrElse (y3 >= y1 AndAlso y4 <= y1)

        Else

            a1 = (((x3 - x1) * (y2 - y1) >= (y3 - y1) * (x2 - x1)) AndAlso ((x4 - x1) * (y2 - y1) <= (y4 - y1) * (x2 - x1))) _
            OrElse (((x3 - x1) * (y2 - y1) <= (y3 - y1) * (x2 - x1)) AndAlso ((x4 - x1) * (y2 - y1) >= (y4 - y1) * (x2 - x1)))

        End If


        If x3 = x4 Then

            b1 = (x1 <= x3 AndAlso x2 >= x3) OrElse (x1 >= x3 AndAlso x2 <= x3)
        ElseIf y3 = y4 Then
            b1 = (y1 <= y3 AndAlso y2 >= y3) OrElse (y1 >= y3 AndAlso y2 <= y3)
        Else
            b1 = (((x1 - x3) * (y4 - y3) >= (y1 - y3) * (x4 - x3)) AndAlso ((x2 - x3) * (y4 - y3) <= (y2 - y3) * (x4 - x3))) _
            OrElse (((x1 - x3) * (y4 - y3) <= (y1 - y3) * (x4 - x3)) AndAlso ((x2 - x3) * (y4 - y3) >= (y2 - y3) * (x4 - x3)))

        End If

        Return a1 AndAlso b1

    End Function

    Public Function SEGMENT_INTERSECT_2(ByRef p1 As Coord, ByRef p2 As Coord,
                                        ByRef p3 As Coord, ByRef p4 As Coord) As Boolean

        ' Coordinates are narrowed to Single, about 7 significant digits.
        Dim x1, y1, x2, y2, x3, y3, x4, y4 As Single
        x1 = p1.X : y1 = p1.Y
        x2 = p2.X : y2 = p2.Y
        x3 = p3.X : y3 = p3.Y
        x4 = p4.X : y4 = p4.Y
        Return SEGMENT_INTERSECT_S(x1, y1, x2, y2, x3, y3, x4, y4)

    End Function

    Public Function LINE_INTERSECTION_2(ByRef p1 As Coord, ByRef p2 As Coord,
                                      ByRef p3 As Coord, ByRef p4 As Coord, ByRef pInt As Coord) As Boolean

        Dim x1, y1, x2, y2, x3, y3, x4, y4 As Single
        x1 = p1.X : y1 = p1.Y
        x2 = p2.X : y2 = p2.Y
        x3 = p3.X : y3 = p3.Y
        x4 = p4.X : y4 = p4.Y

        Return LINE_INTERSECTION_S(x1, y1, x2, y2, x3, y3, x4, y4, pInt.X, pInt.Y)


    End Function


#End Region

#Region "QuickSort"

    Public Sub QuickSort(ByRef Top As Short, ByRef Bottom As Short, ByRef ar() As Short)

        Dim i, J As Short
        Dim V As Integer

        If Bottom <= Top Then Exit Sub
        i = Top
        J = Bottom
        ' The middle element is the pivot, and Top..Bottom is inclusive. Short indices limit the
        ' range to 32767.
        V = ar(Int((Top + Bottom) / 2))
        Do While (i <= J)

            Do While (ar(i) < V) : i = (i + 1) : Loop
            Do While (V < ar(J)) : J = (J - 1) : Loop

            If (i < J) Then Swap(ar(i), ar(J))

            ' When i meets J, both step past, which ends the loop with the two parts split.
            If i <= J Then
                i = (i + 1)
                J = (J - 1)
            End If
        Loop

        If (Top < J) Then QuickSort(Top, J, ar)
        If (i < Bottom) Then QuickSort(i, Bottom, ar)
    End Sub

    Public Sub QuickSortD(ByRef Top As Short, ByRef Bottom As Short, ByRef ar() As Double)

        Dim i, J As Short
        Dim tmp As Double
        Dim V As Double

        If Bottom <= Top Then Exit Sub
        i = Top
        J = Bottom
        V = ar(Int((Top + Bottom) / 2))
        Do While (i <= J)

            Do While (ar(i) < V) : i = (i + 1) : Loop
            Do While (V < ar(J)) : J = (J - 1) : Loop

            If (i < J) Then
                tmp = ar(i) : ar(i) = ar(J) : ar(J) = tmp
            End If

            If i <= J Then
                i = (i + 1)
                J = (J - 1)
            End If
        Loop

        If (Top < J) Then QuickSortD(Top, J, ar)
        If (i < Bottom) Then QuickSortD(i, Bottom, ar)
    End Sub

    Public Sub Swap(ByRef v1 As Short, ByRef v2 As Short)
        Dim temp As Short
        temp = v2
        v2 = v1
        v1 = temp
    End Sub

#End Region

    Public Function LineIntersectsRect(p1 As PointF, p2 As PointF, r As RectangleF) As Boolean
        ' The Contains test catches a segment wholly inside, which crosses no edge.
        Return LineIntersectsLine(p1, p2, New PointF(r.X, r.Y), New Point(r.X + r.Width, r.Y)) _
            OrElse LineIntersectsLine(p1, p2, New PointF(r.X + r.Width, r.Y), New Point(r.X + r.Width, r.Y + r.Height)) _
            OrElse LineIntersectsLine(p1, p2, New PointF(r.X + r.Width, r.Y + r.Height), New Point(r.X, r.Y + r.Height)) _
            OrElse LineIntersectsLine(p1, p2, New PointF(r.X, r.Y + r.Height), New Point(r.X, r.Y)) _
            OrElse (r.Contains(p1) AndAlso r.Contains(p2))
    End Function
    Private Function LineIntersectsLine(ByVal l1p1 As PointF, ByVal l1p2 As PointF, ByVal l2p1 As PointF, ByVal l2p2 As PointF) As Boolean
        ' r is the position along the first segment and s along the second. Both must lie in 0..1,
        ' ends included.
        Dim q As Single = (l1p1.Y - l2p1.Y) * (l2p2.X - l2p1.X) - (l1p1.X - l2p1.X) * (l2p2.Y - l2p1.Y)
        Dim d As Single = (l1p2.X - l1p1.X) * (l2p2.Y - l2p1.Y) - (l1p2.Y - l1p1.Y) * (l2p2.X - l2p1.X)

        ' Parallel or collinear segments report no intersection even when they overlap.
        If d = 0 Then
            Return False
        End If

        Dim r As Single = q / d

        q = (l1p1.Y - l2p1.Y) * (l1p2.X - l1p1.X) - (l1p1.X - l2p1.X) * (l1p2.Y - l1p1.Y)
        Dim s As Single = q / d

        If r < 0 OrElse r > 1 OrElse s < 0 OrElse s > 1 Then
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' Holds one shifted side for OffsetLine.
    ''' </summary>
    Private Structure rkMline
        Public StartPoint As Coord
        Public EndPoint As Coord
    End Structure

End Module
