''' <summary>
''' Computes the resistance domain in axial force and bending moment for a circular concrete section
''' with a ring of bars and an embedded steel profile, using uniform design strengths, and checks a
''' given N, M and shear T against it. PreProcessing must run first: it stores the material and
''' geometry values in the public fields, fills Barra, pe and pin, and reports whether the profile
''' fits inside the circle. For each neutral-axis depth xc, CalcoloN and CalcoloM cut the concrete
''' circle, the bars and the profile polygons along the horizontal line y = D/2 - xc. They add the
''' compressed parts at fcd, fydArm or fydCarp and subtract the tensioned steel. CalcoloDominioNM
''' sweeps xc from 0 to D to build the domain. VerificaPuntoMN mirrors the domain to negative M,
''' tests the load point with a winding-angle test and derives a safety factor along the ray from
''' the origin, and OutPutPerParatie returns these results together with the shear check.
''' </summary>
Public Class ClassSezCMista

    Public D As Double
    Public c As Double
    Public nb As Short
    Public PI As Double = Math.PI
    Public fcd As Double
    Public fydArm As Double
    Public fydCarp As Double
    Public FiArm As Double
    ''' <summary>
    ''' Bar centre coordinates, 1-based with element 0 unused; filled by GeneraBarre, and an upper
    ''' bound of 0 means no bars.
    ''' </summary>
    Private Barra() As Coord
    ''' <summary>
    ''' Outer outline of the steel profile as a 1-based closed polygon whose last vertex repeats the
    ''' first.
    ''' </summary>
    Private pe() As Coord
    ''' <summary>
    ''' Inner outline of the profile, closed like pe; an upper bound of 0 means the profile has no
    ''' hole, which the Carp methods and EstrapolaSteelSection test for.
    ''' </summary>
    Private pin() As Coord
    ''' <summary>
    ''' Scratch copies of pe and pin, cut in place by EstrapolaSteelSection and overwritten on every
    ''' CalcoloN or CalcoloM call.
    ''' </summary>
    Private pe_in_sup() As Coord
    Private pe_in_inf() As Coord
    Private pi_in_sup() As Coord
    Private pi_in_inf() As Coord
    Private xg_sezione As Double
    Private yg_Sezione As Double

    ''' <summary>
    ''' Default values; ReDim to 0 leaves only the unused slot 0, so every 1-based loop over these
    ''' arrays sees them as empty until PreProcessing runs.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        D = 0.6
        c = 0.03
        nb = 20
        fcd = 25000
        fydArm = 250000
        fydCarp = 250000
        FiArm = 0.016
        ReDim Barra(0)
        ReDim pe(0)
        ReDim pin(0)
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()

    End Sub


    Private Function Valr(ByRef num As Double) As Double
        Rem FUNZIONE PER LA TRASFORMAZIONE
        Rem PER TRASFORMARE DA STRINGA A DOUBLE

        Dim param As Double
        param = Replace(num, ",", ".")
        Valr = param
    End Function
    ''' <summary>
    ''' Concrete compression resultant: area of the circular segment of depth xc, from
    ''' DiscretizzaSezione, times fcd.
    ''' </summary>
    Private Function CalcoloCc(ByRef xc As Double) As Double
        ' Under Resume Next a failing statement is skipped, so any error leaves the result at 0.
        On Error Resume Next
        Dim nt As Short
        Dim pecls() As Coord
        nt = 20
        pecls = DiscretizzaSezione(nt, xc)


        CalcoloCc = CalcoloAreaSezione(pecls) * fcd
    End Function

    ''' <summary>
    ''' Builds the compressed circular segment above the line y = D/2 - xc as a closed polygon,
    ''' walking the arc from theta0 to PI - theta0 in nt steps. Example with D = 0.6 and xc = 0.15:
    ''' (0.3 - 0.15) / 0.3 = 0.5, so theta0 = PI/6 and the arc spans 2PI/3.
    ''' </summary>
    Private Function DiscretizzaSezione(ByRef nt As Short, ByRef xc As Double) As Coord()
        Dim theta0, DTheta, thetai, di, Raggio As Double
        Dim pd() As Coord
        Rem  sezione circolare
        If Math.Round(((D / 2) - xc) / (D / 2), 5) = -1 Then
            theta0 = -PI / 2

        ElseIf xc = 0 Then

            ' Zero depth gives an array with only the unused slot 0, which the area routines read
            ' as zero area.
            ReDim pd(0)
            GoTo fine
        Else
            ' ArcSin returns the angle at which the chord meets the circle; at xc = D/2 the ratio
            ' is 0, theta0 = 0 and the segment is the upper half circle.
            theta0 = ArcSin((D / 2 - xc) / (D / 2))
        End If
        DTheta = (PI - 2 * theta0)
        di = DTheta / nt
        thetai = 0
        Raggio = D / 2
        ' nt is ByRef: on return the caller's variable holds the number of arc points generated,
        ' not the number of steps requested.
        nt = 0
        Dim flag As Short = 0
        ReDim pd(0)
        ' After thetai passes DTheta it is clamped and flag counts the overshoots, so the end
        ' point of the arc can be appended up to three times. Repeated vertices add zero terms to
        ' the shoelace sums in XYG.
        Do While thetai <= DTheta And flag <= 2
            ReDim Preserve pd(UBound(pd) + 1)
            pd(UBound(pd)).x = Raggio * Math.Cos(thetai + theta0)
            pd(UBound(pd)).y = Raggio * Math.Sin(thetai + theta0)

            thetai = thetai + di
            If thetai > DTheta Then
                thetai = DTheta
                flag = flag + 1
            End If
            nt = nt + 1
        Loop
        ' Appends the first arc point again, closing the polygon along the chord that represents
        ' the neutral axis.
        ReDim Preserve pd(UBound(pd) + 1)
        pd(UBound(pd)).x = pd(1).x
        pd(UBound(pd)).y = pd(1).y

fine:
        DiscretizzaSezione = VB6Replacer.CopyArray(pd)

    End Function

    ''' <summary>
    ''' Concrete moment about the x axis through the circle centre: first moment of the compressed
    ''' segment times fcd.
    ''' </summary>
    Private Function CalcoloMCc(ByRef xc As Double) As Double
        On Error Resume Next
        Dim nt As Short
        Dim pecls() As Coord
        nt = 20
        pecls = DiscretizzaSezione(nt, xc)

        CalcoloMCc = CalcoloMomenoStatico("yg", pecls) * fcd

    End Function

    ''' <summary>
    ''' Force in compressed bars: every bar at or above the neutral-axis line y = D/2 - xc carries
    ''' fydArm times the bar area. Example: FiArm = 0.016 gives an area of about 2.011e-4, and with
    ''' fydArm = 250000 each bar adds about 50.27.
    ''' </summary>
    Private Function CalcoloCs(ByRef xc As Double) As Double
        Dim i As Short
        Dim yg_Cls As Double
        Dim CS As Double = 0
        yg_Cls = ((D / 2) - xc)
        For i = 1 To UBound(Barra)
            ' A bar lying exactly on the line is counted as compressed here and not in CalcoloTs,
            ' so each bar is counted once.
            If Barra(i).y >= yg_Cls Then
                CS = CS + fydArm * PI / 4 * (FiArm ^ 2)
            End If

        Next i

        CalcoloCs = CS
    End Function

    ''' <summary>
    ''' Same bar selection as CalcoloCs, with each bar force multiplied by its y, giving the moment
    ''' about the circle centre.
    ''' </summary>
    Private Function CalcoloMCs(ByRef xc As Double) As Double
        Dim i As Short
        Dim yg_Cls As Double
        Dim CS As Double = 0
        yg_Cls = ((D / 2) - xc)
        For i = 1 To UBound(Barra)
            If Barra(i).y >= yg_Cls Then
                CS = CS + fydArm * PI / 4 * (FiArm ^ 2) * Barra(i).y
            End If

        Next i

        CalcoloMCs = CS
    End Function

    ''' <summary>
    ''' Force in tensioned bars, which are those strictly below the neutral-axis line; returned
    ''' positive, and the callers subtract it.
    ''' </summary>
    Private Function CalcoloTs(ByRef xc As Double) As Double
        Dim i As Short
        Dim yg_Cls As Double
        Dim CS As Double = 0
        yg_Cls = ((D / 2) - xc)
        For i = 1 To UBound(Barra)
            If Barra(i).y < yg_Cls Then
                CS = CS + fydArm * PI / 4 * (FiArm ^ 2)
            End If

        Next i

        CalcoloTs = CS
    End Function

    ''' <summary>
    ''' Moment of the tensioned bars about the centre; bars below the centre have negative y, so
    ''' subtracting this in CalcoloM adds to the resisting moment.
    ''' </summary>
    Private Function CalcoloMTs(ByRef xc As Double) As Double
        Dim i As Short
        Dim yg_Cls As Double
        Dim CS As Double = 0
        yg_Cls = ((D / 2) - xc)
        For i = 1 To UBound(Barra)
            If Barra(i).y < yg_Cls Then
                CS = CS + fydArm * PI / 4 * (FiArm ^ 2) * Barra(i).y
            End If

        Next i

        CalcoloMTs = CS
    End Function
    ''' <summary>
    ''' Compressed profile force. af is the net steel area of the part already cut above the axis,
    ''' minus the hole if one remains separate. af * fcd is removed because the concrete segment
    ''' from CalcoloCc already counts concrete where the steel sits.
    ''' </summary>
    Private Function CalcoloCsCarp(ByRef pex() As Coord, ByRef pinn() As Coord) As Double
        Dim af As Double
        If UBound(pinn) = 0 Then
            af = CalcoloAreaSezione(pex)
        Else
            af = CalcoloAreaSezione(pex) - CalcoloAreaSezione(pinn)
        End If

        CalcoloCsCarp = af * fydCarp - af * fcd


    End Function
    ''' <summary>
    ''' Moment counterpart of CalcoloCsCarp, using first moments about the x axis instead of areas,
    ''' with the same deduction of the displaced concrete.
    ''' </summary>
    Private Function CalcoloMCsCarp(ByRef pex() As Coord, ByRef pinn() As Coord) As Double
        Dim af As Double
        If UBound(pinn) = 0 Then
            af = CalcoloMomenoStatico("yg", pex)
        Else
            af = CalcoloMomenoStatico("yg", pex) - CalcoloMomenoStatico("yg", pinn)
        End If

        CalcoloMCsCarp = af * fydCarp - af * fcd


    End Function
    ''' <summary>
    ''' Tensioned profile force is the net steel area below the axis times fydCarp; no concrete is
    ''' deducted because concrete below the axis is not counted in tension.
    ''' </summary>
    Private Function CalcoloTsCarp(ByRef pex() As Coord, ByRef pinn() As Coord) As Double
        Dim af As Double
        If UBound(pinn) = 0 Then
            af = CalcoloAreaSezione(pex)
        Else
            af = CalcoloAreaSezione(pex) - CalcoloAreaSezione(pinn)
        End If

        CalcoloTsCarp = af * fydCarp


    End Function
    ''' <summary>
    ''' Moment counterpart of CalcoloTsCarp using first moments of the cut profile below the axis.
    ''' </summary>
    Private Function CalcoloMTsCarp(ByRef pex() As Coord, ByRef pinn() As Coord) As Double
        Dim af As Double
        If UBound(pinn) = 0 Then
            af = CalcoloMomenoStatico("yg", pex)
        Else
            af = CalcoloMomenoStatico("yg", pex) - CalcoloMomenoStatico("yg", pinn)
        End If

        CalcoloMTsCarp = af * fydCarp


    End Function

    ''' <summary>
    ''' Samples the domain at NP + 1 depths evenly spaced from 0 to D, storing N as x and M as y in
    ''' 1-based points. Example with NP = 10 and D = 0.6: xc = 0, 0.06, ..., 0.6. At xc = 0 no
    ''' concrete is compressed, and at xc = D the whole section is compressed.
    ''' </summary>
    Private Function CalcoloDominioNM(ByRef NP As Short) As Coord()
        Dim i As Short
        Dim xc, Nu, Mu As Double
        Dim pd() As Coord
        Dim Dh As Double

        ' With NP = 0 the function exits without assigning, so the caller receives Nothing.
        If NP = 0 Then
            Exit Function
        End If
        Dh = D / NP
        ReDim pd(NP + 1)
        For i = 1 To NP + 1
            xc = (i - 1) * Dh
            Nu = CalcoloN(xc)
            Mu = CalcoloM(xc)
            pd(i).x = Nu
            pd(i).y = (1 * Mu)
        Next i
        CalcoloDominioNM = VB6Replacer.CopyArray(pd)

    End Function


    ''' <summary>
    ''' Builds the domain and intersects it with two lines at angle alfa in degrees: one through the
    ''' load point (N0, M0), giving df, and one through the origin, giving d0f. Positive alfa uses
    ''' the stored half with positive M; otherwise each edge is mirrored to negative M.
    ''' </summary>
    Private Function CalcoloDominioNM_EDistanza(ByRef NP As Short, ByRef N0 As Single, ByRef M0 As Single, ByRef df As Single, ByRef d0f As Single, ByRef alfa As Single, ByRef Nu1 As Double, ByRef Mu1 As Double) As Coord()
        Dim i As Short
        Dim YMin, YMax, XMin, XMax As Single
        Dim R As Single
        Dim x1, y1, x2, y2 As Double
        Dim xi, yi, xi0, yi0 As Double
        Dim theta As Single = CSng(alfa * Math.PI / 180)
        Dim Dominio() As Coord

        Dominio = CalcoloDominioNM(NP)


        ' The bounding box is taken over both M and -M, so it covers the mirrored half as well.
        XMin = 10 ^ 8
        YMin = 10 ^ 8
        YMax = -1 * (10 ^ 8)
        XMax = -1 * (10 ^ 8)

        For i = 1 To UBound(Dominio)

            XMin = Min(XMin, Dominio(i).x)
            YMin = Min(YMin, Dominio(i).y)
            YMin = Min(YMin, -Dominio(i).y)
            XMax = Max(XMax, Dominio(i).x)
            YMax = Max(YMax, Dominio(i).y)
            YMax = Max(YMax, -Dominio(i).y)
        Next i
        ' R is the diagonal of that box, so a segment of half-length R centred on any point of
        ' interest crosses the whole domain.
        R = ((XMax - XMin) ^ 2 + (YMax - YMin) ^ 2) ^ 0.5
        If alfa > 0 Then

            For i = 1 To UBound(Dominio) - 1
                ' The search segment runs from -R to +R along the direction, so it can meet the
                ' boundary on both sides of the load point. df keeps the distance to the last edge
                ' crossed.
                x1 = N0 - R * Math.Cos(theta)
                y1 = M0 - R * Math.Sin(theta)
                x2 = N0 + R * Math.Cos(theta)
                y2 = M0 + R * Math.Sin(theta)
                If IntersezioneRette(x1, y1, x2, y2, Dominio(i).x, Dominio(i).y, Dominio(i + 1).x, Dominio(i + 1).y, xi, yi) Then

                    df = ((xi - N0) ^ 2 + (yi - M0) ^ 2) ^ 0.5
                    Nu1 = xi
                    Mu1 = yi
                End If

                ' Nu1 and Mu1 are set by both searches; a crossing on the origin line in the same
                ' or a later edge overwrites the point found from the load line.
                x1 = 0 - R * Math.Cos(theta)
                y1 = 0 - R * Math.Sin(theta)
                x2 = 0 + R * Math.Cos(theta)
                y2 = 0 + R * Math.Sin(theta)
                If IntersezioneRette(x1, y1, x2, y2, Dominio(i).x, Dominio(i).y, Dominio(i + 1).x, Dominio(i + 1).y, xi0, yi0) Then

                    d0f = ((xi0 - 0) ^ 2 + (yi0 - 0) ^ 2) ^ 0.5
                    Nu1 = xi0
                    Mu1 = yi0
                End If
            Next i
        Else
            For i = 1 To UBound(Dominio) - 1
                x1 = N0 - R * Math.Cos(theta)
                y1 = M0 - R * Math.Sin(theta)
                x2 = N0 + R * Math.Cos(theta)
                y2 = M0 + R * Math.Sin(theta)
                ' Same searches against the mirror image of each edge, with M negated, for
                ' non-positive angles.
                If IntersezioneRette(x1, y1, x2, y2, Dominio(i).x, -Dominio(i).y, Dominio(i + 1).x, -Dominio(i + 1).y, xi, yi) Then

                    df = ((xi - N0) ^ 2 + (yi - M0) ^ 2) ^ 0.5
                    Nu1 = xi
                    Mu1 = yi
                End If

                x1 = 0 - R * Math.Cos(theta)
                y1 = 0 - R * Math.Sin(theta)
                x2 = 0 + R * Math.Cos(theta)
                y2 = 0 + R * Math.Sin(theta)
                If IntersezioneRette(x1, y1, x2, y2, Dominio(i).x, -Dominio(i).y, Dominio(i + 1).x, -Dominio(i + 1).y, xi0, yi0) Then

                    d0f = ((xi0 - 0) ^ 2 + (yi0 - 0) ^ 2) ^ 0.5
                    Nu1 = xi0
                    Mu1 = yi0
                End If
            Next i
        End If

        CalcoloDominioNM_EDistanza = VB6Replacer.CopyArray(Dominio)
    End Function


    ''' <summary>
    ''' Axial resistance for depth xc, taking compression as positive. The profile copies are cut by
    ''' the horizontal line with slope 0 and intercept D/2 - xc: the upper part is compressed and
    ''' the lower part is in tension.
    ''' </summary>
    Private Function CalcoloN(ByRef xc As Double) As Double
        Dim i As Integer
        Dim Ncls As Double
        Dim Ns, Nt, Ns_Carp, Nt_Carp As Double

        ' The copies are needed because EstrapolaSteelSection replaces its arrays in place;
        ' cutting pe or pin directly would destroy the profile for the next depth.
        ReDim pe_in_sup(UBound(pe))
        ReDim pe_in_inf(UBound(pe))
        ReDim pi_in_sup(UBound(pin))
        ReDim pi_in_inf(UBound(pin))


        'per il calcolo per eccentricita positive
        For i = 1 To UBound(pe)
            pe_in_sup(i) = pe(i)
            pe_in_inf(i) = pe(i)
        Next i
        For i = 1 To UBound(pin)

            pi_in_sup(i) = pin(i)
            pi_in_inf(i) = pin(i)
        Next i

        EstrapolaSteelSection(pe_in_sup, pi_in_sup, 0, (D / 2 - xc), True)
        EstrapolaSteelSection(pe_in_inf, pi_in_inf, 0, (D / 2 - xc), False)

        Ncls = CalcoloCc(xc)
        Ns = CalcoloCs(xc)
        Ns_Carp = CalcoloCsCarp(pe_in_sup, pi_in_sup)

        Nt = CalcoloTs(xc)
        Nt_Carp = CalcoloTsCarp(pe_in_inf, pi_in_inf)
        ' Concrete, compressed bars and compressed profile add; tensioned bars and profile
        ' subtract.
        CalcoloN = Ncls + Ns + Ns_Carp - Nt - Nt_Carp
    End Function

    ''' <summary>
    ''' Moment resistance for depth xc about the x axis through the circle centre, using the same
    ''' cutting as CalcoloN but with first moments.
    ''' </summary>
    Private Function CalcoloM(ByRef xc As Double) As Double
        Dim i As Integer
        Dim Mcls As Double
        Dim Ms, Mt, Ms_Carp, Mt_Carp As Double
        ' The upper outer copy here is a local array; pe_in_sup is not touched by this method.
        Dim pe_In(UBound(pe)) As Coord
        ReDim pe_in_inf(UBound(pe))
        ReDim pi_in_sup(UBound(pin))
        ReDim pi_in_inf(UBound(pin))


        'per il calcolo per eccentricita positive
        For i = 1 To UBound(pe)
            pe_In(i) = pe(i)
            pe_in_inf(i) = pe(i)

        Next i
        For i = 1 To UBound(pin)

            pi_in_sup(i) = pin(i)
            pi_in_inf(i) = pin(i)
        Next i

        EstrapolaSteelSection(pe_In, pi_in_sup, 0, (D / 2 - xc), True)
        EstrapolaSteelSection(pe_in_inf, pi_in_inf, 0, (D / 2 - xc), False)
        Mcls = CalcoloMCc(xc)
        Ms = CalcoloMCs(xc)
        Mt = CalcoloMTs(xc)
        Ms_Carp = CalcoloMCsCarp(pe_In, pi_in_sup)
        Mt_Carp = CalcoloMTsCarp(pe_in_inf, pi_in_inf)


        CalcoloM = Mcls + Ms + Ms_Carp - Mt - Mt_Carp
    End Function

    ''' <summary>
    ''' Returns the vertices of closed polygon c that lie on one side of the line y = M*x + q, with
    ''' the crossing points inserted. Example with a 0.2 by 0.3 rectangle centred at the origin and
    ''' q = 0.05: the vertical edges give (0.1, 0.05) and (-0.1, 0.05), and sup keeps those two
    ''' points plus both top corners, a 0.2 by 0.1 rectangle.
    ''' </summary>
    Private Function EstrapolaPoly(ByRef c() As Coord, ByRef M As Double, ByRef q As Double, ByRef sup As Boolean) As Coord()
        On Error Resume Next
        Dim i As Short
        Dim Xmin, Ymin As Double
        Dim x1, x2, y1, y2, x3, x4, y3, y4 As Double
        Dim x5 As Double
        Dim y5 As Double
        Dim Pol() As Coord
        Dim cs() As Coord

        Xmin = 10 ^ 10
        Ymin = -1 * (10 ^ 10)

        ' Xmin collects the smallest x and Ymin the largest x, so the cutting segment from x1 to
        ' x2 spans the polygon's full width.
        For i = 1 To UBound(c)
            Xmin = Min(Xmin, c(i).x)
            Ymin = Max(Ymin, c(i).x)
        Next i
        x1 = Xmin
        y1 = M * x1 + q
        x2 = Ymin
        y2 = M * x2 + q

        ReDim Pol(0)
        ReDim cs(0)
        ' Each original vertex is copied, followed by the crossing point with the next edge if
        ' there is one. Edges parallel to the line report no crossing.
        For i = 1 To UBound(c) - 1

            x3 = c(i).x
            y3 = c(i).y
            x4 = c(i + 1).x
            y4 = c(i + 1).y
            ReDim Preserve Pol(UBound(Pol) + 1)
            Pol(UBound(Pol)).x = c(i).x
            Pol(UBound(Pol)).y = c(i).y
            If IntersezioneRette(x1, y1, x2, y2, x3, y3, x4, y4, x5, y5) Then
                ' A crossing that coincides with an edge end point is already present as a vertex,
                ' so it is not added twice.
                If (x5 = c(i).x And y5 = c(i).y) Or (x5 = c(i + 1).x And y5 = c(i + 1).y) Then
                    Continue For
                End If
                ReDim Preserve Pol(UBound(Pol) + 1)
                Pol(UBound(Pol)).x = x5
                Pol(UBound(Pol)).y = y5
            End If

        Next i
        ' Repeats the first vertex so the filtered list keeps its closing point when that vertex
        ' lies on the kept side.
        ReDim Preserve Pol(UBound(Pol) + 1)
        Pol(UBound(Pol)).x = c(1).x
        Pol(UBound(Pol)).y = c(1).y

        ' Coordinates are rounded to 5 decimals before comparison, so points on the line,
        ' including the inserted crossings, are kept for both sides.
        For i = 1 To UBound(Pol)
            If sup Then
                If Math.Round(Pol(i).y, 5) >= Math.Round(M * Pol(i).x + q, 5) Then

                    ReDim Preserve cs(UBound(cs) + 1)
                    cs(UBound(cs)).x = Pol(i).x
                    cs(UBound(cs)).y = Pol(i).y

                End If
            Else
                If Math.Round(Pol(i).y, 5) <= Math.Round(M * Pol(i).x + q, 5) Then

                    ReDim Preserve cs(UBound(cs) + 1)
                    cs(UBound(cs)).x = Pol(i).x
                    cs(UBound(cs)).y = Pol(i).y

                End If
            End If
        Next i
        EstrapolaPoly = VB6Replacer.CopyArray(cs)

    End Function
    ''' <summary>
    ''' Cuts a profile, an outer outline plus an optional hole, by a line and returns the kept part
    ''' in place. pe_in receives a closed outline, and pi_in receives the hole or an empty array.
    ''' </summary>
    Private Sub EstrapolaSteelSection(ByRef pe_in() As Coord, ByRef pi_in() As Coord, ByRef M As Double, ByRef q As Double, ByRef S As Boolean)
        Dim p1() As Coord
        Dim p2() As Coord
        Dim p3() As Coord
        Dim i As Integer


        p1 = EstrapolaPoly(pe_in, M, q, S)


        ' Without a hole, only the outer cut needs to be closed; p2 stays empty so that callers
        ' subtract nothing.
        If UBound(pi_in) = 0 Then
            ReDim Preserve p1(UBound(p1) + 1)
            p1(UBound(p1)) = p1(1)

            ReDim p3(UBound(p1))
            For i = 1 To UBound(p1)
                p3(i) = p1(i)
            Next i
            ReDim p2(0)
        Else
            p2 = EstrapolaPoly(pi_in, M, q, S)

            ReDim p3(UBound(p1))
            For i = 1 To UBound(p1)
                p3(i) = p1(i)
            Next i
            ' An inner cut with as many points as the inner polygon means the whole hole lies on
            ' the kept side, so it stays a separate closed polygon for the callers to subtract.
            If UBound(p2) = UBound(pi_in) Then
                ReDim Preserve p3(UBound(p3) + 1)
                p3(UBound(p3)) = p3(1)

            Else
                ' Otherwise the cut hole is appended in reverse order after the outer outline, so
                ' the shoelace sum removes it within one polygon. p2 is then emptied so callers do
                ' not subtract it again. This also applies when no part of the hole is kept and p2
                ' is already empty.
                For i = 1 To UBound(p2)
                    ReDim Preserve p3(UBound(p3) + 1)
                    p3(UBound(p3)) = p2(UBound(p2) - (i - 1))
                Next i

                ReDim Preserve p3(UBound(p3) + 1)
                p3(UBound(p3)) = p3(1)
                ReDim p2(0)
            End If

        End If
        pe_in = VB6Replacer.CopyArray(p3)

        pi_in = VB6Replacer.CopyArray(p2)
    End Sub


    ''' <summary>
    ''' Absolute area of a closed 1-based polygon via XYG; the single-precision result is widened to
    ''' Double.
    ''' </summary>
    Private Function CalcoloAreaSezione(ByRef cs() As Coord) As Double
        'Function per il calcolo delle caratteristiche geometriche di un poligono chiuso
        Dim i As Short
        Dim x(UBound(cs)) As Double
        Dim y(UBound(cs)) As Double
        Dim xg, yg, Area As Single
        For i = 1 To UBound(cs)
            x(i) = cs(i).x
            y(i) = cs(i).y
        Next i
        XYG(x, y, Area, xg, yg)
        CalcoloAreaSezione = Area
    End Function

    ''' <summary>
    ''' First moment of a closed polygon: area times the y centroid for "yg" or "yc", otherwise
    ''' times the x centroid. The centroid sums and the signed area share the same sign, so the
    ''' result does not depend on vertex order.
    ''' </summary>
    Private Function CalcoloMomenoStatico(ByRef xd As String, ByRef c() As Coord) As Double
        'Function per il calcolo delle caratteristiche geometriche di un poligono chiuso
        Dim i As Short
        Dim x(UBound(c)) As Double
        Dim y(UBound(c)) As Double
        Dim xg, yg, Area As Single
        For i = 1 To UBound(c)
            x(i) = c(i).x
            y(i) = c(i).y
        Next i
        XYG(x, y, Area, xg, yg)
        If xd = "yg" Or xd = "yc" Then
            CalcoloMomenoStatico = Area * yg
        Else
            CalcoloMomenoStatico = Area * xg
        End If

    End Function

    ''' <summary>
    ''' Checks the point (n, M) against the domain built with 10 depth steps. Returns True only when
    ''' INSIDE reports the point strictly inside. Also outputs the safety factor, the largest M and
    ''' N of the stored half, and the closed N and M outline.
    ''' </summary>
    Private Function VerificaPuntoMN(ByRef M As Double, ByRef n As Double, ByRef Mmax As Double, ByRef Nmax As Double, ByRef Mpol() As Single, ByRef Npol() As Single, ByRef FSF As Single, ByRef Nu1 As Double, ByRef Mu1 As Double) As Boolean
        Dim i As Short
        Dim Poligono() As Coord
        Dim poligono_neg() As Coord
        Dim alfa As Single
        Dim Npp() As Single
        Dim Mpp() As Single
        Dim xt, yt As Single
        Dim Dist, dalf As Single

        ' With n and M both zero, alfa stays 0 and the search runs along the N axis.
        If n <> 0 Or M <> 0 Then
            ' With n = 0 and M <> 0, alfa is +-90 degrees, so the search line runs along the M axis.
            alfa = Atan2(M, n)
        End If
        Poligono = CalcoloDominioNM_EDistanza(10, CSng(n), CSng(M), Dist, dalf, CSng(alfa * 180 / Math.PI), Nu1, Mu1)
        FSF = 0
        ' The mirror omits the first and last domain points, so the end points of the sweep are
        ' not repeated.
        ReDim poligono_neg(UBound(Poligono) - 2)
        For i = 2 To UBound(Poligono) - 1
            poligono_neg(i - 1).x = Poligono(i).x
            poligono_neg(i - 1).y = -Poligono(i).y
        Next i
        ReDim Npp(UBound(Poligono) + UBound(poligono_neg) + 1)
        ReDim Mpp(UBound(Poligono) + UBound(poligono_neg) + 1)
        For i = 1 To UBound(Poligono)
            Npp(i) = CSng(Poligono(i).x)
            Mpp(i) = CSng(Poligono(i).y)
        Next i
        For i = UBound(Poligono) + 1 To UBound(poligono_neg) + UBound(Poligono) + 1
            Npp(i) = CSng(poligono_neg(UBound(poligono_neg) - (i - (UBound(Poligono) + 1))).x)
            Mpp(i) = CSng(poligono_neg(UBound(poligono_neg) - (i - (UBound(Poligono) + 1))).y)

        Next i

        Npp(UBound(Npp)) = Npp(1)
        Mpp(UBound(Mpp)) = Mpp(1)
        xt = CSng(n)
        yt = CSng(M)
        ' Points on a vertex or an edge return 2 or 3 and are treated as not verified.
        If INSIDE(Npp, Mpp, xt, yt) = 4 Then

            VerificaPuntoMN = True
            ' Inside, the load point lies between the origin and the boundary, so dalf - Dist is
            ' its distance from the origin. Example: dalf = 1000 and Dist = 600 give FSF = 1000 /
            ' 400 = 2.5.
            If dalf - Dist <> 0 Then FSF = dalf / (dalf - Dist)
        Else
            VerificaPuntoMN = False
            ' Outside, the load lies beyond the boundary at dalf + Dist from the origin. Example:
            ' dalf = 1000 and Dist = 250 give FSF = 0.8.
            If dalf + Dist <> 0 Then FSF = dalf / (dalf + Dist)
        End If
        If FSF < 0 Then FSF = 0
        Mmax = -10000000
        Nmax = -10000000

        For i = 1 To UBound(Poligono)
            Mmax = Max(Mmax, Poligono(i).y)
            Nmax = Max(Nmax, Poligono(i).x)
        Next i
        ReDim Npol(UBound(Npp))
        ReDim Mpol(UBound(Mpp))
        For i = 1 To UBound(Npp)
            Npol(i) = Npp(i)
            Mpol(i) = Mpp(i)
        Next i

    End Function

    Private Sub GeneraSezioneInterna_TT(ByRef B As Double, ByRef H As Double, ByRef ta As Double, ByRef tal As Double)
        ReDim pe(13)
        ReDim pin(0)


        pe(1).x = B / 2
        pe(1).y = 0 - H / 2

        pe(2).x = pe(1).x
        pe(2).y = pe(1).y + tal

        pe(3).x = ta / 2
        pe(3).y = pe(2).y

        pe(4).x = pe(3).x
        pe(4).y = H / 2 - tal

        pe(5).x = B / 2
        pe(5).y = pe(4).y

        pe(6).x = B / 2
        pe(6).y = H / 2

        pe(7).x = -B / 2
        pe(7).y = H / 2

        pe(8).x = -B / 2
        pe(8).y = H / 2 - tal

        pe(9).x = -ta / 2
        pe(9).y = H / 2 - tal

        pe(10).x = -ta / 2
        pe(10).y = 0 - H / 2 + tal

        pe(11).x = -B / 2
        pe(11).y = 0 - H / 2 + tal

        pe(12).x = -B / 2
        pe(12).y = 0 - H / 2

        pe(13).x = pe(1).x
        pe(13).y = pe(1).y

    End Sub

    ''' <summary>
    ''' Rectangular hollow outline: outer B by H rectangle and inner rectangle inset by t on every
    ''' side, both centred and closed by a fifth point.
    ''' </summary>
    Private Sub GeneraSezioneInterna_TubRett(ByRef B As Double, ByRef H As Double, ByRef t As Double)
        ReDim pe(5)
        ReDim pin(5)
        pe(1).x = B / 2
        pe(1).y = 0 - H / 2
        pe(2).x = B / 2
        pe(2).y = H / 2
        pe(3).x = -B / 2
        pe(3).y = H / 2
        pe(4).x = -B / 2
        pe(4).y = 0 - H / 2

        pe(5).x = pe(1).x
        pe(5).y = pe(1).y

        pin(1).x = B / 2 - t
        pin(1).y = 0 - H / 2 + t

        pin(2).x = B / 2 - t
        pin(2).y = H / 2 - t
        pin(3).x = -B / 2 + t
        pin(3).y = H / 2 - t

        pin(4).x = -B / 2 + t
        pin(4).y = 0 - H / 2 + t

        pin(5).x = pin(1).x
        pin(5).y = pin(1).y

    End Sub
    ''' <summary>
    ''' Circular hollow outline approximated by two 20-gons of radius D/2 and D/2 - t, each closed
    ''' at n + 1. The parameter D hides the field D inside this method.
    ''' </summary>
    Private Sub GeneraSezioneInterna_TubCirc(ByRef D As Double, ByRef t As Double)
        Dim i As Short
        Dim n As Short = 20
        Dim Dtheta As Double
        Dim theta As Double
        ReDim pe(n + 1)
        ReDim pin(n + 1)
        Dtheta = 2 * Math.PI / n
        theta = 0
        i = 1
        Dim Raggio As Double = ((D) / 2)
        Dim Raggio_i As Double = D / 2 - t
        For i = 1 To n
            theta = (i - 1) * Dtheta
            pe(i).x = Raggio * Math.Cos(theta)
            pe(i).y = Raggio * Math.Sin(theta)
            pin(i).x = Raggio_i * Math.Cos(theta)
            pin(i).y = Raggio_i * Math.Sin(theta)
        Next i
        pe(n + 1) = pe(1)
        pin(n + 1) = pin(1)
    End Sub

    Private Sub GeneraVerticiProfilo(ByRef B As Double, ByRef H As Double, ByRef t As Double, ByRef ta As Double)
        If (1000 * ta = -1) And (H <> -1) Then Call GeneraSezioneInterna_TubRett(B, H, t)
        If (1000 * ta = -1) And (H = -1) Then Call GeneraSezioneInterna_TubCirc(B, t)
        If (1000 * ta <> -1) And (H <> -1) Then Call GeneraSezioneInterna_TT(B, H, t, ta)
    End Sub
    ''' <summary>
    ''' Stores the inputs, generates bars and profile, and returns True only if every outer profile
    ''' vertex lies strictly inside the concrete circle polygon. The loop exits with False at the
    ''' first vertex that does not.
    ''' </summary>
    Public Function PreProcessing(ByRef NumeroBarre As Short, ByRef Copriferro As Double, ByRef DiametroSezioneCLS As Double, ByRef DiametroBarre As Double, ByRef fdArm As Double, ByRef BaseProfilo As Double, ByRef AltezzaProfilo As Double, ByRef Spessore1 As Double, ByRef Spessore2 As Double, ByRef fdcls As Double, ByRef fdCarp As Double) As Boolean
        Dim i As Short
        Dim j As Integer
        Dim x, y As Single
        Dim x1(), y1() As Single
        Dim vd() As Coord

        c = Copriferro
        D = DiametroSezioneCLS
        fcd = fdcls
        fydArm = fdArm
        fydCarp = fdCarp
        FiArm = DiametroBarre
        ' GeneraBarre reads D and c, so those fields must be set before this call.
        Call GeneraBarre(NumeroBarre)

        Call GeneraVerticiProfilo(BaseProfilo, AltezzaProfilo, Spessore1, Spessore2)
        ' Depth xc = D makes DiscretizzaSezione return the whole circle.
        vd = DiscretizzaSezione(20, D)
        ReDim x1(UBound(vd))
        ReDim y1(UBound(vd))
        For i = 1 To UBound(vd)
            x1(i) = vd(i).x
            y1(i) = vd(i).y
        Next i
        For j = 1 To UBound(pe)
            x = pe(j).x
            y = pe(j).y
            ' A vertex exactly on the circle polygon returns 3 rather than 4 and fails the check.
            If INSIDE(x1, y1, x, y) = 4 Then
                PreProcessing = True
            Else
                PreProcessing = False
                Exit Function
            End If
        Next j


    End Function

    ''' <summary>
    ''' Places nb bars evenly on a circle of radius D/2 - c, starting at angle 0. Example: nb = 20,
    ''' D = 0.6 and c = 0.03 give radius 0.27 and 18 degrees between bars. With nb = 0 Barra keeps
    ''' its previous contents.
    ''' </summary>
    Private Sub GeneraBarre(ByRef nb As Integer)
        Dim i As Short
        Dim x As Double
        Dim y As Double
        If nb = 0 Then Exit Sub

        Dim Dtheta As Double
        Dim theta As Double
        Dtheta = 2 * Math.PI / nb
        theta = 0
        ReDim Barra(nb)
        Dim Raggio As Double = D / 2 - c
        i = 1
        Barra(i).x = Raggio 'x
        Barra(i).y = 0 'y
        For i = 2 To nb
            theta = theta + Dtheta
            x = Raggio * Math.Cos(theta)
            y = Raggio * Math.Sin(theta)
            Barra(i).x = x
            Barra(i).y = y
        Next i
    End Sub


    ''' <summary>
    ''' Shear check on the steel profile only. The net area A is reduced by 2/PI to a shear area,
    ''' and resistance is that area times fydCarp/sqrt(3). Example: A = 0.01 and fydCarp = 250000
    ''' give Tu of about 918.9.
    ''' </summary>
    Private Function VerificaPuntoT(ByVal t As Double, ByRef Tu As Double, ByRef FST As Double) As Boolean
        Dim A As Double
        Dim TH As Double
        A = CalcoloAreaSezione(pe) - CalcoloAreaSezione(pin)
        TH = (2 / Math.PI) * A
        Tu = TH * (fydCarp / Math.Sqrt(3))
        VerificaPuntoT = True
        ' Both statements belong to the single-line If, so with t = 0 FST is left unchanged and
        ' the check passes.
        If t <> 0 Then FST = (Math.Abs(t)) / Tu : If FST > 1 Then VerificaPuntoT = False

    End Function

    ''' <summary>
    ''' Runs the flexure and shear checks for N = n, M and shear t, and returns "OK" or "KO" for
    ''' each, the safety factors and the domain outline. PreProcessing must have filled the geometry
    ''' first.
    ''' </summary>
    Function OutPutPerParatie(ByVal n As Double, ByVal M As Double, ByVal t As Double, _
ByRef NrBarre As Short, ByRef DiametroBarre As Double, ByRef CondizioneVerificaFlessione As String, _
ByRef FattoreSicurezzaFlessione As Double, ByRef ResistenzaGlobaleTaglio As Double, _
ByRef FattoreSicurezzaTaglio As Double, ByRef CondizioneVerificaTaglio As String, ByRef NpuntD As Short, _
ByRef N_dominio() As Double, ByRef Mx_Dominio() As Double, ByRef Nu1 As Double, ByRef Mu1 As Double) As Object


        ' The bar count is read from the upper bound of Barra, since slot 0 is unused.
        NrBarre = UBound(Barra)
        DiametroBarre = FiArm
        Dim i As Integer
        Dim Mmax As Double
        Dim Nmax As Double
        Dim FSF As Single
        Dim Npol() As Single
        Dim M_pol() As Single
        'Verifiche 


        If VerificaPuntoMN(M, n, Mmax, Nmax, M_pol, Npol, FSF, Nu1, Mu1) Then
            CondizioneVerificaFlessione = "OK"
        Else
            CondizioneVerificaFlessione = "KO"
        End If
        FattoreSicurezzaFlessione = FSF
        If VerificaPuntoT(t, ResistenzaGlobaleTaglio, FattoreSicurezzaTaglio) Then
            CondizioneVerificaTaglio = "OK"
        Else
            CondizioneVerificaTaglio = "KO"
        End If
        'Generazione Array di output

        NpuntD = UBound(Npol)

        ' The output arrays get 10 spare slots; only slots 1 to NpuntD are filled, and NpuntD
        ' includes the closing point.
        ReDim N_dominio(NpuntD + 10)
        ReDim Mx_Dominio(NpuntD + 10)

        For i = 1 To NpuntD

            N_dominio(i) = Npol(i)
            Mx_Dominio(i) = M_pol(i)

        Next i

    End Function

    Private Function Max(ByRef a As Double, ByRef b As Double) As Double
        Dim c As Double
        c = a
        If b > a Then c = b
        Max = c
    End Function
    Private Function Min(ByRef a As Double, ByRef b As Double) As Double
        Dim c As Double
        c = a
        If b < a Then c = b
        Min = c
    End Function

    ''' <summary>
    ''' Arcsine via atan(x / sqrt(1 - x^2)); for |ab| &gt;= 1 it returns 0, which is why
    ''' DiscretizzaSezione handles the ratio -1 itself.
    ''' </summary>
    Private Function ArcSin(ByRef ab As Double) As Double

        Dim ac As Double

        Rem Function che calcola l'arcoseno di un certo valore

        If (1 - ab ^ 2) > 0 Then
            ac = Math.Atan(ab / (1 - ab ^ 2) ^ 0.5)
        End If

        ArcSin = ac

    End Function
    ''' <summary>
    ''' Converts closed 1-based Single outlines into a 0-based Coord array and passes them to
    ''' INSIDEP. An empty outline returns 0.
    ''' </summary>
    Private Function INSIDE(ByRef xpoly() As Single, ByRef ypoly() As Single, ByRef xpt As Single, ByRef ypt As Single) As Short
        Dim n As Short
        Dim sindex As Short
        If UBound(xpoly) = 0 Then
            Exit Function
        End If
        ' n is the number of edges: the last input point repeats the first.
        n = UBound(xpoly) - 1
        Dim ptArray(n) As Coord
        Dim p As Double
        Dim q As Double


        ' define an array of Points

        For sindex = 1 To n + 1

            ptArray(sindex - 1).x = xpoly(sindex)

            ptArray(sindex - 1).y = ypoly(sindex)

        Next sindex

        p = xpt

        q = ypt

        INSIDE = INSIDEP(ptArray, n, p, q)
    End Function
    ''' <summary>
    ''' Winding-angle point test. It returns 2 for a point on a vertex, 3 for a point on an edge, 1
    ''' for an angle sum near 0 and 4 for an angle sum above PI. Fewer than two sides, or a sum in
    ''' between, leaves 0.
    ''' </summary>
    Private Function INSIDEP(ByRef apex() As Coord, ByRef napex As Short, ByRef xpt As Double, ByRef ypt As Double) As Short
        Dim i As Short
        Dim angle As Double
        Dim xnew, ynew, X, y As Double
        If napex < 2 Then
            INSIDEP = 0 'Forget about polygons with less than two sides'
        Else
            For i = 0 To napex

                If xpt = apex(i).x And ypt = apex(i).y Then
                    INSIDEP = 2
                    Exit Function
                End If
            Next i
            ' Overwrites the last slot with the first vertex, so the apex array passed in is
            ' modified.
            apex(napex) = apex(0) 'close polygon
            angle = 0
            ' For each edge, the next vertex is rotated into a frame whose x axis points at the
            ' current vertex; the angle of the rotated point is the signed angle the edge subtends
            ' at the test point.
            For i = 0 To napex - 1
                Dim x_ As Double = apex(i).y - ypt
                Dim y_ As Double = apex(i).x - xpt
                X = Atan2(x_, y_)
                xnew = (apex(i + 1).x - xpt) * Math.Cos(X) + (apex(i + 1).y - ypt) * Math.Sin(X)
                ynew = (apex(i + 1).y - ypt) * Math.Cos(X) - (apex(i + 1).x - xpt) * Math.Sin(X)
                y = Atan2(ynew, xnew)
                ' A subtended angle of PI means the test point lies between the two vertices on
                ' the edge.
                If Math.Abs(Math.Abs(y) - Math.PI) < 0.00001 Then
                    INSIDEP = 3 'punto sul bordo'
                    Exit Function
                End If
                angle = angle + y
            Next i
            If (Math.Abs(angle) < 0.0001) Then
                INSIDEP = 1 'Outside nothing touched'
            ElseIf (Math.Abs(angle) > Math.PI) Then
                INSIDEP = 4
            End If
        End If

    End Function


    ''' <summary>
    ''' Shoelace area and centroid of a 1-based closed outline. Example: the square (0,0), (1,0),
    ''' (1,1), (0,1), (0,0) gives Area = 1 and ygi = 0.5, so yg = 0.5. Area is returned as an
    ''' absolute value, but the centroid keeps the sign convention of the vertex order.
    ''' </summary>
    Private Sub XYG(ByRef x() As Double, ByRef y() As Double, ByRef Area As Single, ByRef xg As Single, ByRef Yg As Single)
        Dim i As Short
        Dim areai, xgi, ygi As Single
        'from Vertices array
        Area = 0
        xgi = 0
        ygi = 0
        For i = 1 To UBound(x) - 1
            areai = (-x(i + 1) * y(i) + x(i) * y(i + 1)) / 2
            Area = Area + areai
            xgi = xgi + areai * (x(i) + x(i + 1)) / 3
            ygi = ygi + areai * (y(i) + y(i + 1)) / 3
        Next i
        ' For zero area, xg and Yg keep whatever values the caller passed in.
        If Area <> 0 Then

            xg = xgi / Area
            Yg = ygi / Area
        End If

        'reset area to positive
        Area = Math.Abs(Area)

    End Sub

    ''' <summary>
    ''' Intersection of segment 1, from point i to point j, with segment 2. Returns True only if the
    ''' crossing of the two lines lies within both bounding boxes, ends included. Example:
    ''' (0,0)-(2,2) and (0,2)-(2,0) give m1 = 1, m2 = -1 and x = y = 1.
    ''' </summary>
    Private Function IntersezioneRette(ByRef x1i As Double, ByRef y1i As Double, ByRef x1j As Double, ByRef y1j As Double, ByRef x2i As Double, ByRef y2i As Double, ByRef x2j As Double, ByRef y2j As Double, ByRef x As Double, ByRef y As Double) As Boolean
        ' On a runtime error, control jumps straight to the bounds test using whatever x and y
        ' hold.
        On Error GoTo L0
        Dim teta1, teta2, a1, a2 As Double
        Dim m1, m2 As Double
        teta1 = 0
        teta2 = 0
        IntersezioneRette = False
        teta1 = Atan2(y1j - y1i, x1j - x1i)

        teta2 = Atan2(y2j - y2i, x2j - x2i)

        ' Calcolo m e q delle due rette
        m1 = Math.Tan(teta1)
        m2 = Math.Tan(teta2)
        ' Slopes from Tan are replaced by exact ratios whenever a segment is not vertical.
        If x1j - x1i <> 0 Then m1 = (y1j - y1i) / (x1j - x1i)
        If x2j - x2i <> 0 Then m2 = (y2j - y2i) / (x2j - x2i)
        a1 = y1i - m1 * x1i
        a2 = y2i - m2 * x2i
        ' CALCOLO INTERSEZIONE TRA RETTE
        If (x1j - x1i = 0) And (x2j - x2i <> 0) Then       'PARALLELE ALL'ASSE Y
            x = x1j
            y = m2 * x + a2
        ElseIf (x2j - x2i = 0) And (x1j - x1i <> 0) Then   'PARALLELE ALL'ASSE Y
            x = x2j
            y = m1 * x + a1
        ElseIf m1 <> m2 Then
            x = (a2 - a1) / (m1 - m2)
            y = m1 * x + a1
        ElseIf m1 = m2 Then
            Exit Function
        End If
L0:
        If x <= Max(x1j, x1i) And x >= Min(x1j, x1i) And x <= Max(x2j, x2i) And x >= Min(x2j, x2i) And y <= Max(y1j, y1i) And y >= Min(y1j, y1i) And y <= Max(y2j, y2i) And y >= Min(y2j, y2i) Then IntersezioneRette = True
    End Function

    ''' <summary>
    ''' Four-quadrant arctangent in single precision with range (-PI, PI]; (0, 0) returns 0.
    ''' </summary>
    Private Function Atan2(ByRef y As Double, ByRef x As Double) As Single
        Dim halfpi As Double = 1.5707963267948966
        If x = 0 Then

            If y > 0 Then
                Atan2 = halfpi
            ElseIf y < 0 Then
                Atan2 = -halfpi
            Else
                Atan2 = 0
            End If
        ElseIf y = 0 Then
            If x < 0 Then
                Atan2 = Math.PI
            Else
                Atan2 = 0
            End If

        ElseIf x < 0 Then
            If y > 0 Then

                Atan2 = CType(System.Math.Atan(y / x) + Math.PI, Single)
            Else
                Atan2 = CType(System.Math.Atan(y / x) - Math.PI, Single)
            End If
        Else
            Atan2 = CType(System.Math.Atan(y / x), Single) 'Arc Tangent
        End If


    End Function

    Public Sub DisegnoSezione(ByRef Vd As Double)

    End Sub
    Public Sub DisegnoDominioNM(ByRef Vd As Double, ByRef NP As Short, ByRef ScalaMsuN As Double)

    End Sub
    Private Sub DisegnoCoord(ByRef c() As Coord, ByRef Vd As Double, ByRef x0 As Double, ByRef y0 As Double)

    End Sub

    ''' <summary>
    ''' Plain 2D point; x and y hold N and M when used for the domain.
    ''' </summary>
    Private Structure Coord
        Dim x As Double
        Dim y As Double
    End Structure

End Class
