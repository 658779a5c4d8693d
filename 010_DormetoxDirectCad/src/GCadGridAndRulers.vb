' Draws the rulers, the dashed grid and the reference guide lines for a DirectCAD view, and keeps
' the world positions of the grid lines it drew so points can be snapped to them. Draw picks a
' label spacing by matching a pixel span against a table of 5, 3, 2 and 1 times powers of ten
' built by CalcolaValoriMultipli. It steps through that spacing with GetNumbersBetween and records
' every major and minor line in lastXGrid and lastYGrid. GetNearestNode reads those lists, so
' snapping only works after a Draw has run. HandleMouseClick adds or removes guides on right
' clicks and then calls CAD.DrawAll.
Imports Dormeto.xDirectCad.DormeToCad

Public Class GCadGridAndRulers

    Private CAD As DirectCAD

    Private Font As New Font(StringLookup.kc(23983), 9)
    Private GuideLinesColor As Color = Color.FromArgb(30, Color.Black)
    Private GuideLinesColor2 As Color = Color.FromArgb(15, Color.Black) 'Tratteggio piu chiaro 
    Private ColoreBordoVuoto As Color = Color.FromArgb(230, 230, 230)
    ''' <summary>
    ''' Width in pixels of both ruler bands. Contains and HandleMouseClick use it even when rulers
    ''' are hidden, while Draw uses 0 in that case.
    ''' </summary>
    Private SpessoreBordo As Integer = 20  'Pixel
    ''' <summary>
    ''' Number of minor ticks between two labels, so the spacing is split into nTick + 1 parts; with
    ''' 3, a spacing of 20 gives minor ticks at +5, +10 and +15.
    ''' </summary>
    Private nTick As Integer = 3 'Trattini tra i numeri visualizzati 
    Private tickGrande As Integer = 6
    Private tickPiccolo As Integer = 3
    Private colorePrincipale As Color = Color.FromArgb(125, 125, 125)

    ''' <summary>
    ''' World coordinates of the user guides. The add paths skip exact duplicates, and Draw paints
    ''' them on top of the grid.
    ''' </summary>
    Public RiferimentiOrizzontali As New List(Of Single)
    Public RiferimentiVerticali As New List(Of Single)

    ''' <summary>
    ''' Target screen distance between labels; the actual spacing is the nearest entry of
    ''' valoriMultipli to this many pixels in world units.
    ''' </summary>
    Public Property PixelApprossimativiQuadrato As Integer = 120

    '----------------------------------

    Public Property ColoreRiferimenti As Color = Color.FromArgb(150, Color.Red)

    ''' <summary>
    ''' Candidate label spacings from largest to smallest, scaled by FattoreAmplificazione. They are
    ''' rebuilt whenever the factor changes, and the constructor fills them before
    ''' RoundToNearestMultiple can read them.
    ''' </summary>
    Dim valoriMultipli() As Single
    Private _fattoreAmplificazione As Single = 1.0
    Public Property FattoreAmplificazione As Single
        Get
            Return _fattoreAmplificazione
        End Get
        Set(value As Single)
            ' Zero or negative factors fall back to 1, so the candidate spacings stay positive and
            ' GetNumbersBetween always moves forward.
            If value <= 0 Then
                value = 1
            End If
            _fattoreAmplificazione = value
            CalcolaValoriMultipli()
        End Set
    End Property

    'Riservo memoria per usarla x il calcolo dei nodi
    Private lastXGrid As New List(Of Single)
    ''' <summary>
    ''' Both lists hold the world coordinates of the major and minor lines from the last Draw, in
    ''' ascending order; GetNearestNode relies on that order to stop early.
    ''' </summary>
    Private lastYGrid As New List(Of Single)

    Public Sub New(ByVal directCAD As DirectCAD)
        Me.CAD = directCAD
        CalcolaValoriMultipli()
    End Sub

    ''' <summary>
    ''' Builds the table in descending order, from 5e7 down to 1e-7, each value times the factor.
    ''' With factor 2 the entries near 10 become 10, 6, 4 and 2, so every spacing doubles.
    ''' </summary>
    Private Sub CalcolaValoriMultipli()
        Dim _valoriMultipli As New List(Of Single)

        'Amplificazione 1 = DefaultMultipli
        'Amplificazione 2 = 2x
        'Amplificazione 0.5 = 1/2x
        For i = 7 To 0 Step -1
            _valoriMultipli.Add(5 * (10 ^ i) * FattoreAmplificazione)
            _valoriMultipli.Add(3 * (10 ^ i) * FattoreAmplificazione)
            _valoriMultipli.Add(2 * (10 ^ i) * FattoreAmplificazione)
            _valoriMultipli.Add(1 * (10 ^ i) * FattoreAmplificazione)
        Next
        For i = -1 To -7 Step -1
            _valoriMultipli.Add(5 * (10 ^ i) * FattoreAmplificazione)
            _valoriMultipli.Add(3 * (10 ^ i) * FattoreAmplificazione)
            _valoriMultipli.Add(2 * (10 ^ i) * FattoreAmplificazione)
            _valoriMultipli.Add(1 * (10 ^ i) * FattoreAmplificazione)
        Next

        Me.valoriMultipli = _valoriMultipli.ToArray()
    End Sub

    ''' <summary>
    ''' Paints in layers: the ruler bands, then the ruler lines, labels and grid, then the corner
    ''' square, then the guides. Each later layer covers the earlier ones.
    ''' </summary>
    Friend Sub Draw()

        ' Nothing is drawn in print preview, and the snap lists keep their previous contents.
        If CAD Is Nothing OrElse CAD.PrintPreview Then Exit Sub

        ' With rulers hidden the band is 0, so the grid starts at the canvas edge and the tick
        ' checks compare against 0.
        Dim dimensioneRighello As Integer = If(Not CAD.ShowRulers, 0, Me.SpessoreBordo)

        'azzero x ora il calcolo precedente dei nodi (che  uso x gli snap forzati)
        lastXGrid.Clear()
        ' Cleared on every draw so snapping follows only what is on screen now.
        lastYGrid.Clear()

        Dim g As Graphics = CAD.getGraphics
        Dim maxExtendRect As RectangleF = CAD.MaxExtendRect
        Dim ozero As Single
        Dim ozeroY As Single

        'RIPULISCI AREA ATTORNO AL GRAFICO (SPORCIZIAA X ZOOM ECC)
        If CAD.ShowRulers Then

            ' Each band is first painted white, then grey where it lies outside MaxExtendRect. For
            ' example, if the extent's left edge maps to pixel 200, the top band is grey from 0 to
            ' 200.
            Using BrushBordo As New SolidBrush(ColoreBordoVuoto)
                g.FillRectangle(Brushes.White, -1, -1, CAD.PScale.Width + 1, dimensioneRighello)  'BORDO ALTO
                ozero = CAD.xToPix(maxExtendRect.Left)
                If ozero > dimensioneRighello Then
                    g.FillRectangle(BrushBordo, 0, 0, Math.Min(ozero, CAD.PScale.Width), dimensioneRighello)
                End If
                ozero = CAD.xToPix(maxExtendRect.Right)
                If ozero < CAD.PScale.Width Then
                    g.FillRectangle(BrushBordo, Math.Max(ozero, dimensioneRighello), 0, CAD.PScale.Width - Math.Max(ozero, dimensioneRighello), dimensioneRighello)
                End If
                g.FillRectangle(Brushes.White, -1, -1, dimensioneRighello, CAD.PScale.Height + 1)  'BORDO SX
                ' Which extent edge is drawn at the top of the screen depends on InvertOrigin, so
                ' the two y edges swap roles.
                If CAD.InvertOrigin Then
                    ozeroY = CAD.yToPix(maxExtendRect.Top)
                Else
                    ozeroY = CAD.yToPix(maxExtendRect.Bottom)
                End If


                If ozeroY > dimensioneRighello Then
                    g.FillRectangle(BrushBordo, 0, -1, dimensioneRighello, Math.Min(ozeroY, CAD.PScale.Height))
                End If
                If CAD.InvertOrigin Then
                    ozeroY = CAD.yToPix(maxExtendRect.Bottom)
                Else
                    ozeroY = CAD.yToPix(maxExtendRect.Top)
                End If
                If ozeroY < CAD.PScale.Height Then
                    g.FillRectangle(BrushBordo, 0, Math.Max(dimensioneRighello, ozeroY), dimensioneRighello, CAD.PScale.Height - Math.Max(dimensioneRighello, ozeroY))
                End If
            End Using 'BrushBordo
        End If

        ' ptDistanzaNumeri is the world length of PixelApprossimativiQuadrato pixels, snapped to
        ' the table. If 120 px covers 37 units, 30 is chosen, because it is 7 away while 50 is 13
        ' away.
        Using linePen As New Pen(colorePrincipale), BrushAreaTesti As New SolidBrush(colorePrincipale)

            'cerco una distanza di circa PixelApprossimativiQuadrato pixel
            Dim ptDistanzaNumeri As Double = RoundToNearestMultiple(CAD.xPixToPt(PixelApprossimativiQuadrato) - CAD.xPixToPt(0))

            If CAD.ShowRulers Then
                g.DrawRectangle(linePen, dimensioneRighello, dimensioneRighello, CAD.PScale.Width - dimensioneRighello, CAD.PScale.Height - dimensioneRighello)  'DRAW BIG RECT 
            End If
            Using guideLinePen As New Pen(GuideLinesColor, 1) With {
                .DashStyle = Drawing2D.DashStyle.Custom,
                .DashPattern = {5, 5}
            }, guideLinePen2 As New Pen(GuideLinesColor2, 1) With {
                .DashStyle = Drawing2D.DashStyle.Custom,
                .DashPattern = {5, 5}
            }
                ' The range starts one spacing before the first multiple inside the view. This
                ' lets the minor ticks between an off-screen label and the first visible label
                ' still appear, while the label itself is skipped by the next check.
                For Each pt As Double In GetNumbersBetween(CAD.xPixToPt(dimensioneRighello), CAD.xPixToPt(CAD.PScale.Width - dimensioneRighello), ptDistanzaNumeri)
                    ' Labels and lines that would fall under the left ruler are skipped and not
                    ' stored for snapping.
                    If CAD.xToPix(pt) > dimensioneRighello Then
                        If CAD.ShowRulers Then
                            g.DrawString(Math.Round(pt, 2), Font, BrushAreaTesti, CAD.xToPix(pt), 0)
                        End If
                        If CAD.ShowRulers Then
                            g.DrawLine(linePen, CAD.xToPix(pt), dimensioneRighello - tickGrande, CAD.xToPix(pt), dimensioneRighello)
                        End If
                        If CAD.ShowGrid Then
                            g.DrawLine(guideLinePen, CAD.xToPix(pt), dimensioneRighello, CAD.xToPix(pt), CAD.PScale.Height)
                        End If
                        lastXGrid.Add(pt)
                    End If


                    For i = 1 To nTick
                        If CAD.xToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i) > dimensioneRighello Then
                            ' The minor ticks of the last label can reach past the right edge; the
                            ' loop stops there, since later ticks lie further right.
                            If CAD.xToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i) >= CAD.PScale.Width Then Exit For
                            If CAD.ShowRulers Then
                                g.DrawLine(linePen, CAD.xToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i), dimensioneRighello - tickPiccolo, CAD.xToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i), dimensioneRighello)
                            End If
                            If CAD.ShowGrid Then
                                g.DrawLine(guideLinePen2, CAD.xToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i), dimensioneRighello, CAD.xToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i), CAD.PScale.Height)
                            End If
                            lastXGrid.Add(pt + (ptDistanzaNumeri / (nTick + 1)) * i)
                        End If
                    Next

                Next

                'Numeri Verticali
                Dim NumeriY As List(Of Double)
                ' GetNumbersBetween only counts upward from A toward B, so the pixel edges are
                ' swapped with InvertOrigin to pass the lower world value first.
                If Not CAD.InvertOrigin Then
                    NumeriY = GetNumbersBetween(CAD.yPixToPt(CAD.PScale.Height - dimensioneRighello), CAD.yPixToPt(dimensioneRighello), ptDistanzaNumeri)
                Else
                    NumeriY = GetNumbersBetween(CAD.yPixToPt(dimensioneRighello), CAD.yPixToPt(CAD.PScale.Height - dimensioneRighello), ptDistanzaNumeri)
                End If
                For Each pt As Double In NumeriY
                    If Not CAD.InvertOrigin Then
                        Dim realY = CAD.yToPix(pt)
                    Else
                        Dim realY = CAD.PScale.Height - CAD.yToPix(pt)
                    End If
                    If CAD.yToPix(pt) > dimensioneRighello Then
                        If CAD.ShowRulers Then
                            ' The label is drawn in a rotated frame that moves the origin to the
                            ' tick and turns it -90 degrees, so the text runs up the ruler.
                            ' Restoring the saved state keeps the rotation off the tick line drawn
                            ' next.
                            Dim txtState = g.Save()
                            g.TranslateTransform(0, CAD.yToPix(pt))
                            g.RotateTransform(-90)
                            g.DrawString(Math.Round(pt, 2), Font, BrushAreaTesti, 0, 0)
                            g.Restore(txtState)
                            g.DrawLine(linePen, dimensioneRighello - tickGrande, CAD.yToPix(pt), dimensioneRighello, CAD.yToPix(pt))
                        End If
                        lastYGrid.Add(pt)
                    End If
                    If CAD.ShowGrid AndAlso CAD.yToPix(pt) > dimensioneRighello Then
                        g.DrawLine(guideLinePen, dimensioneRighello, CAD.yToPix(pt), CAD.PScale.Width, CAD.yToPix(pt))
                    End If
                    For i = 1 To nTick
                        ' Minor ticks above the top ruler are skipped one by one rather than
                        ' ending the loop, because later ticks may move back into view.
                        If CAD.yToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i) < dimensioneRighello Then
                            Continue For
                        End If
                        If CAD.yToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i) < CAD.PScale.Height Then
                            If CAD.ShowRulers Then
                                g.DrawLine(linePen, dimensioneRighello - tickPiccolo, CAD.yToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i), dimensioneRighello, CAD.yToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i))
                            End If
                            If CAD.ShowGrid Then
                                g.DrawLine(guideLinePen2, dimensioneRighello, CAD.yToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i), CAD.PScale.Width, CAD.yToPix(pt + (ptDistanzaNumeri / (nTick + 1)) * i))
                            End If
                            lastYGrid.Add(pt + (ptDistanzaNumeri / (nTick + 1)) * i)
                        End If
                    Next i
                Next pt
            End Using 'guideLinePen2/guideLinePen
        End Using 'BrushAreaTesti/linePen

        'In ultimo bordo
        Using BrushBordo As New SolidBrush(ColoreBordoVuoto)
            If CAD.ShowRulers Then
                ' Painted last, so the corner where the two rulers meet hides any label text that
                ' spilled into it.
                g.FillRectangle(BrushBordo, -1, -1, dimensioneRighello + 1, dimensioneRighello + 1)
            End If
        End Using

        ' Guides are drawn only when strictly inside the area between the ruler band and the far
        ' edge, and they span the full canvas height or width.
        Using NPen As New Pen(ColoreRiferimenti)
            For Each Num In RiferimentiVerticali
                Dim x = CAD.xToPix(Num)
                If x > dimensioneRighello AndAlso x < CAD.PScale.Width Then
                    g.DrawLine(NPen, x, 0, x, CAD.PScale.Height)
                End If
            Next
            For Each Num In RiferimentiOrizzontali
                Dim y = CAD.yToPix(Num)
                If y > dimensioneRighello AndAlso y < CAD.PScale.Height Then
                    g.DrawLine(NPen, 0, y, CAD.PScale.Width, y)
                End If
            Next
        End Using 'NPen

    End Sub

    ''' <summary>
    ''' A right click in the left ruler band acts on horizontal guides by Y; any other right click
    ''' acts on vertical guides by X. The first guide within TollerancePixel of the click is
    ''' removed; if none is that close, the user is asked for a new value, with the clicked position
    ''' rounded to 2 decimals as the default.
    ''' </summary>
    Friend Sub HandleMouseClick(canvas As Canvas, e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            If e.X < Me.SpessoreBordo Then
                'Orizzontali
                Dim i As Integer
                For i = 0 To RiferimentiOrizzontali.Count - 1
                    If Math.Abs(CAD.yToPix(RiferimentiOrizzontali(i)) - e.Y) < CAD.TollerancePixel Then
                        Exit For
                    End If
                Next
                ' If the loop ends without Exit For, i equals Count, so i < Count means a guide
                ' was hit.
                If i < RiferimentiOrizzontali.Count Then
                    'riferimento trovato
                    Me.RiferimentiOrizzontali.RemoveAt(i)
                Else
                    Dim newValue As Single = 0
                    ' A blank or cancelled input adds nothing; duplicates of an existing value are
                    ' ignored.
                    Dim iNewV As String = InputBox(StringLookup.kc(23817), StringLookup.kc(22545), Math.Round(CAD.yPixToPt(e.Y), 2))
                    If Not String.IsNullOrWhiteSpace(iNewV) Then
                        ' If parsing fails, no guide is added. Parsing uses the invariant
                        ' culture after the character replacement.
                        If Single.TryParse(iNewV.Replace(StringLookup.kc(23004), StringLookup.kc(23006)), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, newValue) Then
                            If Not RiferimentiOrizzontali.Contains(newValue) Then
                                RiferimentiOrizzontali.Add(newValue)
                            End If
                        End If
                    End If
                End If
            Else
                'Verticali
                Dim i As Integer
                For i = 0 To RiferimentiVerticali.Count - 1
                    If Math.Abs(CAD.xToPix(RiferimentiVerticali(i)) - e.X) < CAD.TollerancePixel Then
                        Exit For
                    End If
                Next
                If i < RiferimentiVerticali.Count Then
                    'riferimento trovato
                    Me.RiferimentiVerticali.RemoveAt(i)
                Else
                    Dim newValue As Single = 0
                    Dim iNewV As String = InputBox(StringLookup.kc(22992), StringLookup.kc(22545), Math.Round(CAD.xPixToPt(e.X), 2))
                    If Not String.IsNullOrWhiteSpace(iNewV) Then
                        If Single.TryParse(iNewV.Replace(StringLookup.kc(23004), StringLookup.kc(23006)), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, newValue) Then
                            If Not RiferimentiVerticali.Contains(newValue) Then
                                RiferimentiVerticali.Add(newValue)
                            End If
                        End If
                    End If
                End If
            End If

            ' The canvas is redrawn after any right click, even when nothing changed.
            CAD.DrawAll()
        End If
    End Sub

    ''' <summary>
    ''' Returns the table entry with the smallest absolute difference. Because only a strictly
    ''' smaller difference replaces the current one, a tie keeps the larger spacing found first.
    ''' </summary>
    Public Function RoundToNearestMultiple(value As Double) As Double
        Dim nearestMultiple As Double = valoriMultipli(0)
        Dim smallestDifference As Double = Math.Abs(value - valoriMultipli(0))

        For Each multiple In valoriMultipli
            Dim difference As Double = Math.Abs(value - multiple)
            If difference < smallestDifference Then
                smallestDifference = difference
                nearestMultiple = multiple
            End If
        Next

        Return nearestMultiple
    End Function

    ''' <summary>
    ''' Returns the values D apart starting at the multiple of D just below A. For A = 12, B = 31, D
    ''' = 5, the start is ceil(2.4) * 5 - 5 = 10 and the result is 10, 15, 20, 25, 30. A &gt; B
    ''' gives an empty list.
    ''' </summary>
    Public Function GetNumbersBetween(A As Double, B As Double, D As Double) As List(Of Double)
        Dim results As New List(Of Double)
        For I = Math.Ceiling(A / D) * D - D To B Step D
            If I >= A - D Then results.Add(I)
        Next
        Return results
    End Function

    ''' <summary>
    ''' True for any point in the top or left band, even when rulers are hidden.
    ''' </summary>
    Friend Function Contains(location As Point) As Boolean
        If location.X < Me.SpessoreBordo OrElse location.Y < Me.SpessoreBordo Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub AggiungiRiferimentoVerticale(ByVal value As Single)
        If Not RiferimentiVerticali.Contains(value) Then
            RiferimentiVerticali.Add(value)
        End If
    End Sub

    Public Sub AggiungiRiferimentoOrizzontale(ByVal value As Single)
        If Not RiferimentiOrizzontali.Contains(value) Then
            RiferimentiOrizzontali.Add(value)
        End If
    End Sub

    ''' <summary>
    ''' Returns the point made of the nearest recorded x and the nearest recorded y, or p unchanged
    ''' if either list is empty, as before the first Draw.
    ''' </summary>
    Public Function GetNearestNode(p As PointF) As PointF
        If lastXGrid.Count = 0 OrElse lastYGrid.Count = 0 Then
            Return p
        End If

        Dim minDistanceSoFar As Single
        Dim nearestX As Single
        Dim nearestY As Single

        minDistanceSoFar = Single.MaxValue
        ' Because the list is ascending, the distance shrinks and then grows, so the loop ends at
        ' the first rise. For lastXGrid 0, 5, 10 and p.X = 6, the distances are 6, 1, 4 and the
        ' result is 5.
        For Each value As Single In lastXGrid
            If Not (Math.Abs(p.X - value) < minDistanceSoFar) Then
                Exit For 'Se non tornano piu a ridurre esco dal for (> grande di quello che cerco x questo valore della X)
            End If
            minDistanceSoFar = Math.Abs(p.X - value)
            nearestX = value
        Next

        minDistanceSoFar = Single.MaxValue
        For Each value As Single In lastYGrid
            If Not (Math.Abs(p.Y - value) < minDistanceSoFar) Then
                Exit For 'Se non tornano piu a ridurre esco dal for (> grande di quello che cerco x questo valore della Y)
            End If
            minDistanceSoFar = Math.Abs(p.Y - value)
            nearestY = value
        Next

        If nearestX < Single.MaxValue AndAlso nearestY < Single.MaxValue Then
            Return New PointF(nearestX, nearestY)
        Else
            Return p
        End If
    End Function

End Class
