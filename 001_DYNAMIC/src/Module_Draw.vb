' Holds the drawing state shared across the program (current tool, zoom, grid and snap flags,
' image tables) and renders the global object list obj and the test list ProvaX onto a Class_VD
' canvas. Redraw is the main entry point: it optionally clears the canvas, calls Redraw_Object for
' polylines, texts, dimensions, circles and images, then draws each test's hole, label and
' optional blow-count bars through Draw_Ncolpi2D, then the section path listed in CollSezione, and
' finally calls DrawAll. NewObj and NewVert grow obj, while Del_i and Del_BMP compact it in place
' and redraw. The obj, ProvaX and RastObj arrays are walked from index 1, with element 0 left out
' of the loops.
Imports System.Math

Imports DYNAMIC.Module_Setup


Imports System.Runtime.InteropServices
Imports System.IO


Imports Dormeto.DXF.Converter
Imports Dormeto.xDirectCad.DormeToCad.Objects



Module Module_Draw
    '    Module_Draw - Modulo principale per la gestione del disegno
    'scopo            - Modulo per la gestione e il coordinamento delle funzioni di disegno


    Public Const PIXEL_MOUSE_TOLERANCE As Integer = 10


    Public VistaProve As Boolean

    ''' <summary>
    ''' Image table that Redraw_Object searches from index 1 to UBound, matching an image object's
    ''' Text against each entry's Text.
    ''' </summary>
    Public RastObj() As Raster
    Public RastObjWriter() As RasterWriter


    ''' <summary>
    ''' Byte-array counterpart of Raster: it pairs the same kind of text key with raw image bytes
    ''' instead of a loaded Image.
    ''' </summary>
    Public Structure RasterWriter

        Public Text As String
        Public Pic() As Byte

    End Structure


    Public Structure Raster
        Public Text As String
        Public Pic As Image
    End Structure

    ''' <summary>
    ''' Drawing tools that can be assigned through Xtool.
    ''' </summary>
    Public Enum tTools
        T_SELECT
        T_ZDIN
        T_PAN
        T_ZOOMF
        T_PLINE
        T_TEXT
        T_DIM_ORTO
        T_DIM_FREE
        T_RESIZE
        T_RASTER
        T_PROVA
        T_SEZIONE
        T_LINEA
        T_CERCHIO
        T_DISTANZA
        T_OUTOBJ
        T_OUTPROVA
        T_CURVA
        T_PINNER
        T_OUTSEZIONE
        T_SPOSTAMENTO
        T_MIRROR
        T_MOVE
        T_GRID
        T_OUTGRID
    End Enum

    Public VistaGrid As Boolean
    Public SnapAbilitato As Boolean
    Public ZoomP As New Collection

    Public GridSize As Single

    Public CurObj As Integer

    Private _XTool As Module_Draw.tTools

    ''' <summary>
    ''' Setting the tool always clears FRM_DISEGNO.TMPPoints, even when the new value equals the
    ''' current one, so points collected under the previous tool are never carried into the next
    ''' one.
    ''' </summary>
    Public Property Xtool As Module_Draw.tTools
        Get
            Return _XTool
        End Get
        Set(ByVal Value As Module_Draw.tTools)
            _XTool = Value
            With FRM_DISEGNO
                .TMPPoints.Clear()

            End With
        End Set
    End Property

    Public Bx As BoxStructure

    Public Structure BoxStructure

        Dim Min As Coord
        Dim max As Coord

    End Structure

    ''' <summary>
    ''' Double-precision point with a selection flag, used for the extents held in BoxD.
    ''' </summary>
    Public Structure CoordStruct

        Dim X As Double
        Dim Y As Double
        Dim z As Double
        Dim Selected As Short


    End Structure

    ''' <summary>
    ''' Extent box filled by MaxMin: Min holds the smallest X and Y found, Max the largest.
    ''' </summary>
    Public Structure BoxD

        Dim Min As CoordStruct
        Dim Max As CoordStruct

    End Structure

    Public IngM As BoxD
    Public Zoom As Single

    Private Structure Rk

        Dim Id As Integer                               ' identificativo di oggetto
        Dim SubID As Integer                            ' identificativo di sotto oggetto
        Dim Vert() As Coord
        Dim nv As Integer                               ' numero di vertici
        Dim Color As Integer                            ' codice colore oggetto

        Dim Text As String
        Dim FontSize As Single
        Dim FontName As String

        Dim FontBold As Boolean
        Dim FontItalic As Boolean
        Dim FontUnderline As Boolean

        ' raster
        Dim W As Single
        Dim h As Single
        Dim Selected As Boolean
        Dim Risoluzione As Integer
        Dim ScalaOrigine As Integer


    End Structure

    'MaxMin
    '--------------------------------------------------------------------------------
    ' Descrizione : Calcola gli estremi del disegno (oggetti e prove).
    '--------------------------------------------------------------------------------
    '
    Public Sub MaxMin(ByRef IngM As BoxD)
        ' With On Error Resume Next, a statement that fails (for example reading Vert(1) of an
        ' object without vertices) is skipped and the scan continues with the next statement.
        On Error Resume Next

        ' Sentinels are chosen so that the first real point replaces them. With no objects and no
        ' tests they stay as they are, with Max below Min, and the widening checks at the end do
        ' not fire.
        IngM.Max.X = -3200000000.0#
        IngM.Max.Y = -3200000000.0#
        IngM.Min.X = 3200000000.0#
        IngM.Min.Y = 3200000000.0#

        Dim i As Short
        Dim cx, cy As Object
        Dim j As Short
        Dim P As Coord

        For i = 1 To nObj
            With obj(i)
                ' The far corner Vert(1) + (W, h) is also included, so a sized object extends the
                ' box. Example: Vert(1) = (10, 20), W = 5, h = 3 adds the point (15, 23). When W
                ' and h are 0 this is just Vert(1) again.
                cx = obj(i).Vert(1).X + obj(i).W
                cy = obj(i).Vert(1).Y + obj(i).h
                For j = 1 To .nv
                    P = .Vert(j)
                    If P.X > IngM.Max.X Then IngM.Max.X = P.X
                    If P.Y > IngM.Max.Y Then IngM.Max.Y = P.Y
                    If P.X < IngM.Min.X Then IngM.Min.X = P.X
                    If P.Y < IngM.Min.Y Then IngM.Min.Y = P.Y
                Next j

                If cx > IngM.Max.X Then IngM.Max.X = cx
                If cy > IngM.Max.Y Then IngM.Max.Y = cy
                If cx < IngM.Min.X Then IngM.Min.X = cx
                If cy < IngM.Min.Y Then IngM.Min.Y = cy
            End With
        Next i

        ' Tests contribute only their centre, Vert(1). The hole radius and the labels drawn by
        ' Redraw are not added to the box.
        For j = 1 To UBound(ProvaX)
            With ProvaX(j)
                P = .Vert(1)
                If P.X > IngM.Max.X Then IngM.Max.X = P.X
                If P.Y > IngM.Max.Y Then IngM.Max.Y = P.Y
                If P.X < IngM.Min.X Then IngM.Min.X = P.X
                If P.Y < IngM.Min.Y Then IngM.Min.Y = P.Y
            End With
        Next j

        ' A flat extent is widened by 15 on each side so the box always has height and width.
        ' Example: a single point at (100, 50) gives X from 85 to 115 and Y from 35 to 65.
        If IngM.Max.Y = IngM.Min.Y Then
            IngM.Max.Y = IngM.Max.Y + 15
            IngM.Min.Y = IngM.Min.Y - 15
        End If

        If IngM.Min.X = IngM.Max.X Then
            IngM.Max.X = IngM.Max.X + 15
            IngM.Min.X = IngM.Min.X - 15
        End If

    End Sub

    'Redraw
    '--------------------------------------------------------------------------------
    ' Descrizione : Ridisegna oggetti, prove e sezioni.
    '--------------------------------------------------------------------------------
    '
    Public Sub Redraw(ByRef p As Class_VD, Optional ByRef Pscala As Single = 1, Optional ByRef FlagP As Integer = 0, Optional ByRef DXF As Boolean = False)

        p.GetCad().SetAsDefaultCad()

        ' With FlagP = 0 the canvas is cleared first. Any other value draws on top of the existing
        ' content.
        If FlagP = 0 Then
            p.dwCLS()
        End If

        p.FontSize = OpzChart.DimensioneFont1

        Dim i As Short
        Dim x1 As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim y2 As Single
        Dim r As Single
        Dim j As Short
        Dim k As Short

        Dim FontH As Single
        Dim FontN As String
        Dim Testo As String

        ' Objects are drawn before tests and section lines, so the later primitives are added
        ' after them.
        Redraw_Object(p, DXF, Pscala)

        p.ForeColor = 0

        For i = 1 To UBound(ProvaX)
            With ProvaX(i)

                ' A zero hole size is replaced by 0.5 and written back into ProvaX, so the default
                ' remains in the data after this call.
                If .DimensioneForo = 0 Then .DimensioneForo = 0.5

                ' Find_Strumento maps the test index to its entry in Strumenti. A positive
                ' Rivestimento adds a second circle 0.1 larger than the hole.
                j = Find_Strumento(i)

                If Strumenti(j).Rivestimento > 0 Then
                    p.dwCircle(.Vert(1).X, .Vert(1).Y, .DimensioneForo + 0.1, 33023, 0, 0)
                End If

                p.dwCircle(.Vert(1).X, .Vert(1).Y, .Vert(1).z, .DimensioneForo, 0, 0, .ColoreProva)

                ' A selected test in 2D gets an X drawn across the square that bounds its hole.
                ' Example: centre (10, 10) with size 0.5 gives the lines (9.5, 10.5)-(10.5, 9.5)
                ' and (10.5, 10.5)-(9.5, 9.5).
                If .Selected And Not p.Getview3D() Then
                    r = .DimensioneForo
                    x1 = .Vert(1).X - r
                    y1 = .Vert(1).Y + r
                    x2 = .Vert(1).X + r
                    y2 = .Vert(1).Y - r
                    p.dwLine(x1, y1, x2, y2, 0)
                    p.dwLine(x2, y1, x1, y2, 0)
                End If

                If Not p.Getview3D() Then

                    ' Draw_Ncolpi2D changes the canvas font size, so the font size and name are
                    ' saved before it and restored after it.
                    If OpzChart.VistaDinamica And Not p.Getview3D() Then
                        FontH = p.FontSize
                        FontN = p.FontName
                        Draw_Ncolpi2D(p, i, .Vert(1).X, .Vert(1).Y, .ColoreProva)
                        p.FontSize = FontH
                        p.FontName = FontN
                    End If

                    ' The label is built line by line: the trimmed code, then the date and note if
                    ' the options allow them, each followed by a newline. It is placed 0.2 right
                    ' of the hole edge and raised by 1.3 times the hole size. Example: size 0.5 at
                    ' (10, 10) gives (10.7, 10.65).
                    Testo = .SiglaProva.TrimStart() & Environment.NewLine

                    If OpzChart.Visualizzadata Then
                        Testo = Testo + (.Data & Environment.NewLine)
                    End If

                    If OpzChart.VisualizzaNote And .Note IsNot Nothing Then
                        Testo = Testo & .Note & Environment.NewLine
                    End If

                    p.dwPrintToRect(Testo, .Vert(1).X + .DimensioneForo + 0.2, .Vert(1).Y + (.DimensioneForo + .DimensioneForo * 0.3), 0, 0, OpzChart.DimensioneFont1, 0, 0, 0)

                End If

            End With
        Next i

        ' linee di sezione
        For i = 1 To UBound(CollSezione) - 1
            ' CollSezione lists test indices in path order, and each consecutive pair is joined by
            ' a dashed light-gray line once both indices are within ProvaX. Any exception shrinks
            ' CollSezione to element 0 only, which drops the whole section. The marker loop below
            ' then runs zero times.
            Try
                k = CollSezione(i)
                If k <= ProvaX.GetUpperBound(0) AndAlso CollSezione(i + 1) <= ProvaX.GetUpperBound(0) Then
                    x1 = ProvaX(k).Vert(1).X
                    y1 = ProvaX(k).Vert(1).Y
                    k = CollSezione(i + 1)
                    x2 = ProvaX(k).Vert(1).X
                    y2 = ProvaX(k).Vert(1).Y
                    p.dwLine(x1, y1, x2, y2, Color.LightGray.ToArgb()).DashStyle = Drawing2D.DashStyle.Dash
                End If
            Catch ex As Exception
                k = 0
                ReDim CollSezione(0)
            End Try
        Next i

        ' Each test on the section path is marked with a small circle of radius 0.21, skipping
        ' indices beyond ProvaX.
        For i = 1 To UBound(CollSezione)
            k = CollSezione(i)
            If k <= ProvaX.GetUpperBound(0) Then
                x1 = ProvaX(k).Vert(1).X
                y1 = ProvaX(k).Vert(1).Y
                p.dwCircle(x1, y1, 0.21, Color.Red.ToArgb(), Color.Green.ToArgb(), 0)
            End If
        Next i

        ' Everything added above is rendered by this single call at the end.
        p.GetCad().DrawAll()

    End Sub

    'NewObj
    '--------------------------------------------------------------------------------
    ' Modulo      : Modulo 3D
    ' Tipo        : Function NewObj(ByRef Id As Integer, ByRef Color As Integer) As Integer
    ' Descrizione : Crea una nuova struttura per l' inserimento di l'oggetto.
    '               Restituisce il numero della struttura (= numero di oggetto).
    '--------------------------------------------------------------------------------
    '
    Public Function NewObj(ByRef Id As Integer, ByRef Color As Integer) As Integer
        ' F starts at 0 and is returned unchanged when the temporary save throws. Callers must
        ' therefore read 0 as "nothing added".
        Dim F As Integer
        Dim tempSaveFailed As Boolean = False

        ' salvataggio su disco di ObjStack prima di effettuare le modifiche
        Try

            ' The current state is written to the temporary file before obj is changed.
            Put_FileTemp(MDIFORM1.File1)

        Catch ex As Exception
            tempSaveFailed = True
        End Try

        ' On success obj is grown to nObj with Preserve. The new element keeps default values
        ' apart from Id and Color, so nv starts at 0 and vertices are added afterwards with
        ' NewVert.
        If Not tempSaveFailed Then
            ' inserimento del nuovo oggetto
            nObj = nObj + 1
            ReDim Preserve obj(nObj)
            obj(nObj).Id = Id
            obj(nObj).Color = Color
            F = nObj

        End If

        Return F

    End Function

    'NewVert
    '--------------------------------------------------------------------------------
    ' Modulo      : Modulo 3D
    ' Tipo        : Function NewVert(ByRef n As Integer, ByRef x As Single, ByRef y As Single) As Integer
    ' Descrizione : Crea nuova struttura per l'inserimento di un vertice.
    '               Restituisce il numero della struttura.
    '--------------------------------------------------------------------------------
    '
    Public Function NewVert(ByRef n As Integer, ByRef x As Single, ByRef Y As Single) As Integer
        ' Appends a vertex to object n and returns the new vertex count, which is also its 1-based
        ' index. Example: an object with 2 vertices gets Vert(3) and the function returns 3. When
        ' n > nObj nothing changes and 0 is returned.
        Dim F As Integer

        If n <= nObj Then
            With obj(n)
                .nv = .nv + 1
                ReDim Preserve .Vert(.nv)
                .Vert(.nv).X = x
                .Vert(.nv).Y = Y
                F = .nv
            End With
        End If

        Return F

    End Function


    '--------------------------------------------------------------------------------
    ' Modulo      : Modulo Vista
    ' Tipo        : Public Sub DrawOrto(ByRef plscala As Single, ByRef p As Class_VD, ByRef P1 As Coord, ByRef P2 As Coord, ByRef P3 As Coord, Optional ByRef flag As Integer = 0)
    ' Descrizione : Disegno di una quota ortogonale.
    '--------------------------------------------------------------------------------
    '
    Public Sub DrawOrto(ByRef plscala As Single, ByRef p As Class_VD, ByRef P1 As Coord, ByRef P2 As Coord, ByRef P3 As Coord, Optional ByRef flag As Integer = 0)
        'imposta varibili utilizzate per arrotondamenti
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim Y2 As Double

        'imposta la distanza fra le linee della quota e le linee della geometria
        Const Dx = 4.0#

        Dim r As Double

        Dim PT As Coord

        Dim l As GCadLine
        Dim Txt As GCadText

        ' And binds tighter than Or, so a horizontal dimension is chosen when P3.X lies between
        ' P1.X and P2.X in either order. Example: P1 (0,0), P2 (10,0), P3 (5,8) gives extension
        ' lines up to y = 8 + 4 = 12, a dimension line at y = 8 from x 0 to 10, and the value 10.
        If P3.X >= P1.X And P3.X <= P2.X Or P3.X >= P2.X And P3.X <= P1.X Then

            'Quota orizzontale

            If P1.Y < P3.Y Then
                r = Dx
            Else
                r = -Dx
            End If

            x1 = P1.X
            y1 = P1.Y
            x2 = P1.X
            Y2 = P3.Y + r
            ' All line endpoints are divided by plscala, and the text position is divided the same
            ' way further down.
            l = p.dwLine(x1 / plscala, y1 / plscala, x2 / plscala, Y2 / plscala, 0)
            Module_Utilities.Dispose(l)


            If P2.Y < P3.Y Then
                r = Dx
            Else
                r = -Dx
            End If
            x1 = P2.X
            y1 = P2.Y
            x2 = P2.X
            Y2 = P3.Y + r
            l = p.dwLine(x1 / plscala, y1 / plscala, x2 / plscala, Y2 / plscala, 0)
            Module_Utilities.Dispose(l)

            x1 = P1.X
            y1 = P3.Y
            x2 = P2.X
            Y2 = P3.Y
            l = p.dwLine(x1 / plscala, y1 / plscala, x2 / plscala, Y2 / plscala, 0)
            Module_Utilities.Dispose(l)


            ' r is reused here: it held the extension offset and now holds the measured length
            ' along X.
            r = Dist(P1.X, P3.Y, P2.X, P3.Y)

            PT.X = P3.X
            ' The text is lowered by half the height of a sample text taken from ir, so it sits
            ' about centred on the dimension line.
            PT.Y = P3.Y - p.TextHeight(ir(50171)) * 0.5


        Else

            'Quota verticale

            If P1.X > P3.X Then
                r = Dx
            Else
                r = -Dx
            End If

            ' For a vertical dimension, the extension lines run horizontally from P1 and P2 to 4
            ' units past P3.X. Example: P1 (0,0), P2 (0,10), P3 (6,5) gives r = -4, so x2 = 10, a
            ' dimension line at x = 6 from y 0 to 10, and the value 10.
            x1 = P1.X
            y1 = P1.Y
            x2 = P3.X - r
            Y2 = P1.Y

            l = p.dwLine(x1 / plscala, y1 / plscala, x2 / plscala, Y2 / plscala, 0)
            Module_Utilities.Dispose(l)

            If P2.X > P3.X Then
                r = Dx
            Else
                r = -Dx
            End If

            x1 = P2.X
            y1 = P2.Y
            x2 = P3.X - r
            Y2 = P2.Y

            l = p.dwLine(x1 / plscala, y1 / plscala, x2 / plscala, Y2 / plscala, 0)
            Module_Utilities.Dispose(l)
            x1 = P3.X
            y1 = P1.Y
            x2 = P3.X
            Y2 = P2.Y
            l = p.dwLine(x1 / plscala, y1 / plscala, x2 / plscala, Y2 / plscala, 0)
            Module_Utilities.Dispose(l)

            r = Dist(P3.X, P1.Y, P3.X, P2.Y)

            ' The value is centred horizontally on P3.X by moving left half the width of its
            ' formatted text.
            PT.X = P3.X - p.TextWidth(VB6_Format(r, ir(49152), "")) * 0.5
            PT.Y = P3.Y

        End If

        'Disegno della quota

        If flag = 0 Then
            ' Only flag = 0 prints the value. Redraw_Object passes its own flag here, so its flag
            ' = 1 mode draws the dimension lines without the number.
            p.CurrentX = PT.X / plscala
            p.CurrentY = PT.Y / plscala

            Txt = p.PrintVB(VB6_Format(r, ir(49152), ""))
            Module_Utilities.Dispose(Txt)

        End If

    End Sub

    'ObjChangeProperty
    '--------------------------------------------------------------------------------
    ' Modulo      : Modulo Proprieta' di Disegno
    ' Tipo        : Public Sub ObjChangeProperty(ByVal FontH As Single, ByVal Color As Integer)
    ' Descrizione : Modifica della proprieta' di stile di un oggetto
    '--------------------------------------------------------------------------------
    '
    Public Sub ObjChangeProperty(ByVal FontH As Single, ByVal Color As Integer)

        ' Only the first selected object (lowest index) is changed, and only if it is a text
        ' object (Id 5). A FontH of 0 or less, or a Color of 0, leaves that property as it is.
        Dim n As Integer
        Dim i As Integer

        For i = 1 To nObj
            If obj(i).Selected Then
                n = i
                Exit For
            End If
        Next i

        If n > 0 And n <= UBound(obj) Then

            ' seleziona di oggetto

            Select Case obj(n).Id
                Case 5

                    ' aggiornamento stili di testo per testo standard

                    If FontH > 0 Then obj(n).FontSize = FontH
                    If Color <> 0 Then obj(n).Color = Color

            End Select
        End If


    End Sub

    ''' <summary>
    ''' Removes every selected object by shifting the later elements down and stepping i back, so
    ''' the element moved into slot i is checked too. Example: of 4 objects, 2 and 3 are selected;
    ''' the result is the old 1 and the old 4, with nObj = 2. Under On Error Resume Next, a failing
    ''' temporary save does not stop the deletion.
    ''' </summary>
    Public Sub Del_i(ByVal canvas As Class_VD)
        ' cancella tutti gli oggetti selezionati
        On Error Resume Next


        Put_FileTemp(MDIFORM1.File1)

        Dim j As Integer
        Dim i As Integer

        Dim tmpnobj As Integer


        tmpnobj = nObj
        i = 0
        Do While i < nObj
            i = i + 1
            If obj(i).Selected Then

                ' ricerca già fatta - rif. Canc_obj

                For j = i To nObj - 1
                    obj(j) = obj(j + 1)
                Next j
                nObj = nObj - 1
                i = i - 1
            End If
        Loop


        ' The array is resized only when something was removed, keeping elements 0 to nObj.
        If tmpnobj <> nObj Then ReDim Preserve obj(nObj)

        Redraw(canvas)

    End Sub


    ''' <summary>
    ''' Draws every object according to its Id. With flag = 1, only selected objects are drawn and
    ''' the text and orthogonal-dimension values are left out. Pscala divides the text cursor
    ''' position, the orthogonal dimensions and the free-dimension endpoints. Polylines, circles,
    ''' images and the text rectangle use the vertex coordinates unscaled.
    ''' </summary>
    Public Sub Redraw_Object(ByRef p As Class_VD, ByRef DXF As Boolean, ByRef Pscala As Single, Optional ByRef flag As Integer = 0)


        ' funzioni per la gestione del disegno e dei file disegno relativi all'oggetto

        On Error Resume Next
        On Error Resume Next

        Dim PT As Coord

        Dim N As Short
        Dim PP As Coord

        Dim P1 As Coord
        Dim P2 As Coord

        Dim cx As Single
        Dim cy As Single

        Dim Qx1 As Double
        Dim Qy1 As Double
        Dim Qx2 As Double
        Dim Qy2 As Double

        Dim TxtW As Single
        Dim TxtH As Single

        Dim i As Short
        Dim fh As Single
        Dim FN As String

        For N = 1 To nObj


            ' The foreground colour is set per object before any Id-specific drawing.
            p.ForeColor = obj(N).Color

            With obj(N)

                If flag = 1 Then
                    'flag = 1 e se non è selezionato Visibilita' ridotta solo agli oggetti selezionati
                    If Not .Selected Then
                        Continue For
                    End If
                End If

                Select Case .Id
                    ' Ids 4 and 12 join consecutive vertices, then add a segment from the last
                    ' vertex back to Vert(1) when there are at least two vertices. Example:
                    ' vertices A, B, C give AB, BC and then CA. When the object is selected, every
                    ' vertex gets a knot marker.
                    Case 4, 12

                        ' stila stringa di un polilinea o di una linea:
                        If .nv > 0 Then
                            P1 = .Vert(1)
                            If .Selected Then
                                PP = P1
                                Gosub_Knots(p, PP)
                            End If

                            For i = 2 To .nv

                                P2 = .Vert(i)

                                ' Disegna Polilinea
                                p.dwLine(P1.X, P1.Y, P2.X, P2.Y, obj(N).Color)

                                ' Disegna punti selezionati - nodi
                                If .Selected Then
                                    PP = P2
                                    Gosub_Knots(p, PP)
                                End If


                                P1 = P2

                            Next i

                            P1 = .Vert(1)

                            If .nv > 1 Then p.dwLine(P1.X, P1.Y, P2.X, P2.Y, obj(N).Color)

                        End If


                    Case 5 'Testo standard

                        ' Text is drawn with the object's own font. The canvas font is restored
                        ' afterwards so the next objects are not affected, and "|B" in the stored
                        ' text becomes a line break.
                        P1 = .Vert(1)
                        p.CurrentX = P1.X / Pscala
                        p.CurrentY = P1.Y / Pscala


                        fh = p.FontSize
                        FN = p.FontName

                        p.FontName = obj(N).FontName
                        p.FontSize = obj(N).FontSize


                        If flag = 0 Then


                            p.dwPrintToRect(Replace(obj(N).Text, "|B", System.Environment.NewLine), P1.X, P1.Y, TxtW, TxtH, obj(N).FontSize, 0, obj(N).Color, 0)

                        End If
                        If obj(N).Selected Then
                            ' The selection frame hangs down from P1 using the measured text size.
                            ' Example: P1 (10, 20), width 4, height 1 gives corners (10,20),
                            ' (10,19), (14,19) and (14,20).
                            cx = p.GetCad().TextWidth(obj(N).Text.Replace("|B", vbCrLf), p.FontSize)
                            cy = p.GetCad().TextHeight(obj(N).Text.Replace("|B", vbCrLf), p.FontSize)

                            With p.GetCad().dwPolyLine(New Double() {P1.X, P1.X, P1.X + cx, P1.X + cx}, New Double() {P1.Y, P1.Y - cy, P1.Y - cy, P1.Y}, 4, Color.Black)
                                .ClosePolygon()
                            End With
                            PT = P1
                            Gosub_Knots(p, PT)
                        End If


                        p.FontSize = fh
                        p.FontName = FN

                    Case 6

                        ' dim ortogonale

                        DrawOrto(Pscala, p, .Vert(1), .Vert(2), .Vert(3), flag)
                        If .Selected Then
                            PT = .Vert(1)
                            Gosub_Knots(p, PT)
                            PT = .Vert(2)
                            Gosub_Knots(p, PT)
                            PT = .Vert(3)
                            Gosub_Knots(p, PT)

                        End If

                    Case 7

                        ' dim libera

                        Qx1 = .Vert(1).X / Pscala
                        Qy1 = .Vert(1).Y / Pscala


                        Qx2 = .Vert(2).X / Pscala
                        Qy2 = .Vert(2).Y / Pscala


                        p.GetCad().dwDim(Qx1, Qy1, Qx2, Qy2, EnumQuoteType.EAligned, p.FontSize, p.FontSize, ColorTranslator.FromOle(obj(N).Color))

                        If .Selected Then
                            PT.X = Qx1
                            PT.Y = Qy1
                            Gosub_Knots(p, PT)
                            PP.X = Qx2
                            PP.Y = Qy2
                            Gosub_Knots(p, PP)
                        End If

                    ' Ids 8, 10 and 11 are matched but draw nothing, as are Ids with no Case.
                    Case 8

                    Case 13

                        ' The radius is the distance between the two vertices. Example: centre
                        ' (0,0) and second point (3,4) give radius 5.
                        If obj(N).nv > 1 Then
                            P1 = obj(N).Vert(1)
                            P2 = obj(N).Vert(2)
                            p.dwCircle(P1.X, P1.Y, Distanza(P1.X, P1.Y, P2.X, P2.Y), 0, obj(N).Color, 0)
                            If .Selected Then
                                PT = P1
                                Gosub_Knots(p, PT)
                                PT = P2
                                Gosub_Knots(p, PT)
                            End If

                        End If

                    Case 10

                    Case 11

                    Case 9

                        ' An image object is drawn from the first RastObj entry whose Text
                        ' matches. The search stops at that entry even if it has no picture, and
                        ' the picture is drawn as a new Bitmap copy at P1 with width W. The key
                        ' "gwi" is drawn at 50 percent alpha.
                        P1 = obj(N).Vert(1)

                        For i = 1 To UBound(RastObj)

                            If obj(N).Text = RastObj(i).Text Then

                                If (RastObj(i).Pic IsNot Nothing) Then
                                    With (p.dwImage(New Bitmap(RastObj(i).Pic), P1.X, P1.Y, obj(N).W, Class_VD.VdConstImg.VdImageShowImageTransparent))
                                        If obj(N).Text = "gwi" Then .AlphaPercent = 50
                                    End With


                                    Exit For
                                Else
                                    Exit For

                                End If

                            End If
                        Next i


                        If obj(N).Selected Then

                            ' A selected image gets a rectangle from P1 to P1 + (W, h), with its
                            ' Transparency set to 5.
                            p.dwRect(P1.X, P1.Y, P1.X + obj(N).W, P1.Y + obj(N).h, 0, 0, "", 0).Transparency = 5

                            PT = P1
                        End If

                End Select

            End With

        Next N


    End Sub

    ''' <summary>
    ''' Draws a black point of size 10 at c, with IsWidthPixel set, to mark a vertex or handle of a
    ''' selected item.
    ''' </summary>
    Public Sub Gosub_Knots(ByVal canvas As Class_VD, ByVal c As Coord)

        canvas.GetCad.dwPoint(c.X, c.Y, Color.Black, 10, 0, False).IsWidthPixel = True

    End Sub


    ''' <summary>
    ''' Removes every image object (Id 9) using the same shift-and-recheck compaction as Del_i. No
    ''' temporary save is made before it, and the canvas is redrawn at the end.
    ''' </summary>
    Public Sub Del_BMP(ByVal canvas As Class_VD)


        Dim j As Integer
        Dim i As Integer

        Dim tmpnobj As Integer


        tmpnobj = nObj
        i = 0
        Do While i < nObj
            i = i + 1
            If obj(i).Id = 9 Then

                ' ricerca già fatta - rif. Canc_obj

                For j = i To nObj - 1
                    obj(j) = obj(j + 1)
                Next j
                nObj = nObj - 1
                i = i - 1
            End If
        Loop


        If tmpnobj <> nObj Then ReDim Preserve obj(nObj)

        Redraw(canvas)

    End Sub


    ''' <summary>
    ''' Clears the selection flag on objects 1 to nObj. Test selection in ProvaX is left unchanged.
    ''' </summary>
    Public Sub Desel()
        ' Sets obj.selected = false

        Dim i As Integer

        For i = 1 To nObj
            obj(i).Selected = False
        Next i

    End Sub


    ''' <summary>
    ''' Draws the blow-count bars of test JAnalysis as rectangles placed along depth from ZpianoPC.
    ''' The step Passo from Strumenti must be positive, and tests with Tipo 200 are skipped.
    ''' </summary>
    Public Sub Draw_Ncolpi(ByRef Canvas As Class_VD, ByRef JAnalysis As Short, ByRef Xo As Single, ByRef Yo As Single, ByVal ZpianoPC As Single, ByVal col As Integer)

        On Error Resume Next
        Dim i As Short
        Dim zi As Single
        Dim Hstrato As Single
        Dim max_colpi As Short
        Dim Q As Short
        Dim Ii As Short
        Dim PasseggioCm As Short
        Dim PasseggioCm_ As Single

        Dim j As Short = Find_Strumento(JAnalysis)

        PasseggioCm = Strumenti(j).Passo

        If PasseggioCm <= 0 Then
            Exit Sub
        End If
        With ProvaX(JAnalysis)

            If ProvaX(JAnalysis).Tipo = 200 Then
                Exit Sub
            End If

            ' lunghezza tratto prova

            Q = ProvaX(JAnalysis).Prof * 100 / PasseggioCm

            With ProvaX(JAnalysis)

                ReDim Preserve .NColpi(Q)

            End With

            ' dimensione diametrica foro in cm

            Hstrato = 4.0#


            ' passo

            PasseggioCm_ = PasseggioCm / 100

            If Q <= 0 Then Exit Sub

            If UBound(ProvaX(JAnalysis).NColpi) = 0 Then Exit Sub


            ' The largest count is found first and scales every bar, so that count gets the full
            ' length Hstrato = 4. Example: counts 5 and 10 give bars of 2 and 4. If every count is
            ' 0, nothing is drawn.
            max_colpi = 0
            For i = 1 To Q
                Ii = ProvaX(JAnalysis).NColpi(i)
                If Ii > max_colpi Then max_colpi = Ii
            Next i


            If max_colpi = 0 Then Exit Sub

            For i = 1 To Q
                Ii = ProvaX(JAnalysis).NColpi(i)
                zi = ZpianoPC - i * PasseggioCm_
                With Canvas

                    .dwRect(Xo, Yo, zi, Hstrato * Ii / max_colpi, PasseggioCm_, 0, col)

                End With

            Next i

        End With

    End Sub

    ''' <summary>
    ''' The 2D version draws the same bars starting from Yo. Each bar is then followed by a column
    ''' of layers and, optionally, a column of water-table readings to its right.
    ''' </summary>
    Public Sub Draw_Ncolpi2D(ByRef Canvas As Class_VD, ByRef JAnalysis As Short, ByRef Xo As Single, ByRef Yo As Single, ByVal col As Integer)

        Dim PasseggioCm As Short
        Dim PasseggioCm_ As Single
        Dim i As Short
        Dim zi As Single
        Dim Hstrato As Single
        Dim max_colpi As Short
        Dim Q As Short
        Dim Ii As Short

        Dim j As Short = Find_Strumento(JAnalysis)
        PasseggioCm = Strumenti(j).Passo

        If PasseggioCm <= 0 Then
            Exit Sub
        End If

        With ProvaX(JAnalysis)

            If .Tipo = 200 Then
                Exit Sub
            End If


            ' lunghezza tratto prova

            Q = .Prof * 100 / PasseggioCm

            ReDim Preserve .NColpi(Q)

            ' dimensione diametrica foro in cm

            Hstrato = 4.0#


            PasseggioCm_ = PasseggioCm / 100

            If Q <= 0 Then Exit Sub

            If UBound(ProvaX(JAnalysis).NColpi) = 0 Then Exit Sub


            max_colpi = 0
            For i = 1 To Q
                Ii = ProvaX(JAnalysis).NColpi(i)
                If Ii > max_colpi Then max_colpi = Ii
            Next i

            If max_colpi = 0 Then Exit Sub

            For i = 1 To Q
                Ii = ProvaX(JAnalysis).NColpi(i)
                ' Bar i is centred one step per index below Yo, with half a step above and below
                ' that centre. Example: Yo = 100 and a step of 0.1 give bar 1 spanning 99.95 to
                ' 99.85, running from Xo to Xo + wm.
                zi = Yo - i * PasseggioCm_

                Dim wm As Single = Hstrato * Ii / max_colpi

                With Canvas


                    .dwRect(Xo, (zi + PasseggioCm_ * 0.5), Xo + wm, zi - PasseggioCm_ * 0.5, 0, col, "", 0)

                End With

            Next i

            Dim DD As Single
            Dim cc1 As Single
            Dim Cc2 As Single
            Dim Cc3 As Single
            Dim Cx As Single


            ' The font is shrunk here for the depth labels. Redraw saves and restores the font
            ' around this call.
            Canvas.FontSize = OpzChart.Dimensionefont2 * 0.5

            DD = 0

            ' cc1 is the width of a resource text, used below to shift the water-table column
            ' right of the layer labels.
            cc1 = Canvas.TextWidth(ir(50837))

            Dim color As Integer

            color = Global.System.Drawing.Color.Green.ToArgb

            With Canvas

                ' Layers are drawn as a 1-unit-wide column starting at Xo + 4. Each layer runs
                ' from the z of the previous entry (strati(0) for the first) down to its own z,
                ' and is labelled with its depth at the bottom. A Colore of 0 keeps the previous
                ' colour, which starts as green.
                If UBound(ProvaX(JAnalysis).strati) > 0 Then ' Strati
                    Dim y As Single
                    Dim yp As Single
                    Cc2 = Xo + Hstrato + DD
                    Cc3 = Cc2 + 1
                    Dim Ic As Short
                    For Ic = 1 To UBound(ProvaX(JAnalysis).strati)
                        If ProvaX(JAnalysis).strati(Ic).Colore <> 0 Then
                            color = ProvaX(JAnalysis).strati(Ic).Colore
                        End If
                        y = Yo - ProvaX(JAnalysis).strati(Ic - 1).z
                        yp = Yo - ProvaX(JAnalysis).strati(Ic).z


                        .dwRect(Cc2, y, Cc3, yp, 0, color, "", 0)


                        Canvas.CurrentX = Cc3
                        Canvas.CurrentY = yp + DD

                        Canvas.PrintVB((ir(50860) + VB6_Format(ProvaX(JAnalysis).strati(Ic).z, ir(50858), "")))
                    Next Ic

                    ' The water-table column is drawn only when PreseFalda is set and readings
                    ' exist, and only inside the layers branch, so a test without layers shows
                    ' none. Each reading is a 0.5-wide blue band from Qs to Qi, labelled at both
                    ' ends.
                    If ProvaX(JAnalysis).PreseFalda And UBound(ProvaX(JAnalysis).Qfalda) > 0 Then
                        Cc3 = Cc3 + cc1

                        Cx = Cc3 + 0.5

                        For Ic = 1 To UBound(ProvaX(JAnalysis).Qfalda)
                            y = Yo - ProvaX(JAnalysis).Qfalda(Ic).Qs
                            yp = Yo - ProvaX(JAnalysis).Qfalda(Ic).Qi
                            .dwRect(Cc3, y, Cx, yp, 0, Global.System.Drawing.ColorTranslator.ToOle(Global.System.Drawing.Color.Blue), "", 0)

                            Canvas.CurrentX = Cx
                            Canvas.CurrentY = y + DD
                            Canvas.PrintVB((ir(50860) + VB6_Format(ProvaX(JAnalysis).Qfalda(Ic).Qs, ir(50858), "")))

                            Canvas.CurrentX = Cx
                            Canvas.CurrentY = yp + DD
                            Canvas.PrintVB((ir(50860) + VB6_Format(ProvaX(JAnalysis).Qfalda(Ic).Qi, ir(50858), "")))

                        Next
                        Cc3 = Cx
                    End If

                End If
            End With

        End With

    End Sub


    ''' <summary>
    ''' Returns SizeUser unchanged; obj is not read.
    ''' </summary>
    Function FontUserTOSize(ByRef obj As Object, ByVal SizeUser As Single) As Single

        Return SizeUser

    End Function

End Module
