' Handles keyboard and mouse input on the drawing control VD, turning presses, drags and releases
' into CAD objects according to the active tool in Xtool. MouseDown starts or extends the object
' being drawn, MouseMove draws rubber-band previews as temporary objects, and MouseUp finishes
' click selection, context menus and resizing. The three handlers share form-level state: OnDraw
' marks a drawing in progress, CurObj indexes it in obj, ptCount counts dimension points,
' TMPPoints holds measuring points, and Sx/Sy hold the last press point. MouseDown sets Sx/Sy as
' its last step, so the preview and the click-versus-drag test in the other handlers always
' measure from the latest press.
Imports Dormeto.xDirectCad
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects

Partial Friend Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the test point under x,Y with FindProva and returns its index. A positive index
    ''' writes that test's code and first-vertex coordinates to MDIFORM1.TXTINFO; otherwise the info
    ''' control is hidden.
    ''' </summary>
    Public Overloads Function MostraInfoProva(ByRef x As Single, ByRef Y As Single) As Short

        Dim Wadm(7) As String
        ' Any runtime error below is skipped and execution moves on, so a failed lookup or format
        ' still returns whatever FindProva produced.
        On Error Resume Next

        MostraInfoProva = FindProva(x, Y)

        If MostraInfoProva > 0 Then

            Dim TT As String
            ' Each coordinate of the test's first vertex is rounded to two decimals before it is
            ' placed in the format pattern, so an X of 12.3456 shows as 12.35.
            TT = Lr(455, ir(66922)) & ir(75165) & ProvaX(MostraInfoProva).SiglaProva _
                 & String.Format(ir(75154) _
                 , Math.Round(ProvaX(MostraInfoProva).Vert(1).X, 2) _
                 , Math.Round(ProvaX(MostraInfoProva).Vert(1).Y, 2) _
                 , Math.Round(ProvaX(MostraInfoProva).Vert(1).Z, 2))

            MDIFORM1.TXTINFO.Text = TT

            ' MouseMove calls this on every cursor move while the test tool is active, and
            ' DoEvents lets the status text repaint between those calls.
            Application.DoEvents()
        Else
            ucInfoProva.Visible = False
        End If

    End Function

    ''' <summary>
    ''' Every ProvaXCat entry from index 1 up whose Id equals the current test's Id gets Id 0, so it
    ''' no longer matches that test; index 0 is not checked.
    ''' </summary>
    Public Sub mnurigeneracategoria_Click(eventSender As Object, eventArgs As EventArgs) Handles mnurigeneracategoria.Click
        Dim i As Short
        For i = 1 To UBound(ProvaXCat)
            If ProvaXCat(i).Id = ProvaX(Provacorrente).Id Then
                ProvaXCat(i).Id = 0
            End If
        Next i
    End Sub

    Public Sub mnusintetica_Click(eventSender As Object, eventArgs As EventArgs) Handles mnusintetica.Click

        FRM_SINTESIPARAMETRI.Show()
    End Sub
    ''' <summary>
    ''' Saves the plan as it is on screen into the temp folder, for the report commands that call
    ''' this just before building the report.
    ''' </summary>
    Public Sub CreaImmaginiTemporaneRelazione()
        ' The image is named from TempDir, the form's Name and a .jpg extension, so each drawing
        ' form writes its own file.
        canvasVD.ExportImage(TempDir & Name & ".jpg")
    End Sub

    ''' <summary>
    ''' KeyPreview brings the keys here: Delete removes the selected drawing objects, Escape
    ''' leaves the current tool for the select tool and clears the selection.
    ''' </summary>
    Private Sub FRM_DISEGNO_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                Del_i(canvasVD)
            Case Keys.Escape
                ' The tool switches back to select and the selection is cleared before the redraw,
                ' so the canvas shows no highlight.
                Xtool = tTools.T_SELECT
                Desel()
                Redraw(canvasVD)
        End Select
    End Sub
    Private Sub VD_DoubleClick(sender As Object, e As EventArgs) Handles VD.DoubleClick

    End Sub

    Public Sub Ridisegna()
        Redraw(canvasVD)
    End Sub

    ''' <summary>
    ''' Converts the release point to drawing coordinates and compares it with Sx/Sy, which
    ''' MouseDown set at the press.
    ''' </summary>
    Private Sub VD_MouseUp(sender As Object, e As MouseEventArgs) Handles VD.MouseUp

        Dim X As Single, Y As Single

        X = GetCadTransposedMouseX(VD, e)
        Y = GetCadTransposedMouseY(VD, e)

        Select Case Xtool

            Case tTools.T_SELECT

                ' The earlier selection is cleared only when Shift is the only modifier held,
                ' because the comparison is exact equality; Shift with Ctrl does not match.
                If CInt(Control.ModifierKeys) = CInt(Keys.Shift) Then
                    Module_Draw.Desel()
                    'Deseleziona
                End If

                ' A release closer than 2 units to the press on both axes counts as a click. A
                ' press at (10,10) with a release at (11.5,9) selects; a release at (12,10) does
                ' not, since the gap of 2 is not below 2.
                If Math.Abs(X - Sx) < 2 And Math.Abs(Y - Sy) < 2 Then
                    'cerca oggetto più vicino
                    'Se gia selezionato lo deseleziona
                    SelectSingle(canvasVD, X, Y)
                    Redraw(canvasVD)
                End If

            Case tTools.T_PROVA

                If e.Button = MouseButtons.Right Then
                    Gestione_MenuRapido_Prove(X, Y, e.X, e.Y)
                End If

            Case tTools.T_SEZIONE

                If e.Button = MouseButtons.Right Then
                    ' The dropdown is detached from its menu item and shown as a context menu at
                    ' the click point inside VD.
                    mnusezione.DropDown.OwnerItem = Nothing
                    mnusezione.DropDown.Show(VD, e.X, e.Y)
                End If

            Case tTools.T_RESIZE

                ' For an object whose Id is 9, a left-button release moves its first vertex to the
                ' release point and redraws.
                If obj(CurObj).Id = 9 Then
                    If e.Button = MouseButtons.Left Then
                        obj(CurObj).Vert(1).X = X
                        obj(CurObj).Vert(1).Y = Y
                        Redraw(canvasVD)
                        Exit Sub

                    End If

                End If

            Case tTools.T_DIM_FREE
                If e.Button = MouseButtons.Left And
                    ptCount = 2 Then

                    Redraw(canvasVD)
                End If

            Case tTools.T_DISTANZA
                ' Every release in the distance tool redraws the canvas.
                Redraw(canvasVD)

            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Each preview is built with a document drawing call and then taken straight back out with
    ''' RemoveLastObject. It is shown only through dwTempLines or dwTempObject and never stays in
    ''' the drawing.
    ''' </summary>
    Private Sub VD_MouseMove(sender As Object, e As MouseEventArgs) Handles VD.MouseMove


        Dim tmpObj As Object
        Dim tmpObj2 As Object
        Dim tmpobj3 As GCadDim
        Dim tmpText As GCadText
        Dim X As Single, Y As Single
        Dim d As Double

        X = GetCadTransposedMouseX(VD, e)
        Y = GetCadTransposedMouseY(VD, e)
        ' The status bar shows the cursor position in drawing units, rounded to two decimals.
        MDIFORM1.TXTCOORD.Text = ir(75192) & Math.Round(X, 2) & ir(75215) & Math.Round(Y, 2)
        Select Case Xtool

            Case tTools.T_PLINE, tTools.T_LINEA
                If OnDraw = True Then
                    ' The preview runs from the last press point to the cursor; for a polyline
                    ' Sx/Sy move with every click, so it always starts at the latest vertex.
                    tmpObj = canvasVD.dwLine(Sx, Sy, X, Y, 0)
                    canvasVD.GetCad().RemoveLastObject()
                    VD.dwTempLines(New List(Of GCadLine) From {tmpObj})
                End If
            Case tTools.T_TEXT
                If TMPPoints.Count > 0 Then
                    ' The text-box preview is a rectangle from the first stored corner to the
                    ' cursor. A start of (0,0) and a cursor at (5,3) give the corners (0,0),
                    ' (0,3), (5,3) and (5,0).
                    VD.dwTempObject(New List(Of GCadObjBase) From {
                                    VD.ActiveDocument.dwPolyGon(
                                    New Double(3) {TMPPoints(0).X, TMPPoints(0).X, X, X},
                                    New Double(3) {TMPPoints(0).Y, Y, Y, TMPPoints(0).Y},
                                    4, Color.Black, Color.Transparent, "")})

                    VD.ActiveDocument.RemoveLastObject()
                End If
            Case tTools.T_DIM_ORTO
                If OnDraw = True Then
                End If
            Case tTools.T_DIM_FREE
                Dim quota As GCadDim
                If OnDraw = True Then
                    ' The preview dimension is labelled with the press-to-cursor distance rounded
                    ' to four places, so (0,0) to (3,4) reads 5.
                    quota = canvasVD.GetCad().dwDim(Sx, Sy, X, Y,
                                                    EnumQuoteType.EAligned,
                                                    canvasVD.FontSize, canvasVD.FontSize,
                                                    Color.Black)
                    quota.Text = CStr(Math.Round(Distanza(Sx, Sy, X, Y), 4))
                    VD.dwTempObject(New List(Of GCadObjBase) From {quota})
                    canvasVD.GetCad().RemoveLastObject()
                End If
            Case tTools.T_RESIZE
                ' With Id 9, dragging with the left button moves the first vertex. With other
                ' objects, a left drag shows a red line from the current knot, while a move with
                ' no left button moves the knot itself as long as CurKnot is not -1.
                If obj(CurObj).Id = 9 Then
                    If e.Button = MouseButtons.Left Then
                        obj(CurObj).Vert(1).X = X
                        obj(CurObj).Vert(1).Y = Y
                        Redraw(canvasVD)
                    End If
                ElseIf e.Button = MouseButtons.Left Then
                    tmpObj = canvasVD.dwLine(obj(CurObj).Vert(CurKnot).X, obj(CurObj).Vert(CurKnot).Y, X, Y, Color.Red.ToArgb())
                    canvasVD.GetCad().RemoveLastObject()
                    VD.dwTempLines(New List(Of GCadLine) From {tmpObj})
                ElseIf CurKnot <> -1 Then
                    obj(CurObj).Vert(CurKnot).X = X
                    obj(CurObj).Vert(CurKnot).Y = Y
                    Redraw(canvasVD)
                End If
            Case tTools.T_CERCHIO
                If OnDraw = True Then
                    ' The radius is the distance from the centre to the cursor. For example, Sx=10,
                    ' Sy=0 and X=13, Y=4 give radius 5.
                    tmpObj2 = canvasVD.dwCircle(Sx, Sy, Distanza(Sx, Sy, X, Y), 0, 0, 0)
                    canvasVD.GetCad().RemoveLastObject()
                    VD.dwTempObject(New List(Of GCadObjBase) From {tmpObj2})
                End If
            Case tTools.T_DISTANZA
                ' The measurement preview appears only while exactly one point is stored. A
                ' dimension line with blank text runs to the cursor, and a separate pixel-fixed
                ' label at the cursor shows the distance rounded to two places.
                If TMPPoints.Count = 1 Then
                    tmpobj3 = VD.ActiveDocument.dwDim(TMPPoints(0).X, TMPPoints(0).Y, X, Y,
                                                      EnumQuoteType.EAligned,
                                                      10, 10,
                                                      Color.Black)

                    tmpobj3.Text = ""
                    VD.ActiveDocument.RemoveLastObject()

                    d = Math.Round(Distanza(TMPPoints(0).X, TMPPoints(0).Y, X, Y), 2)
                    tmpText = VD.ActiveDocument.dwPrint(d.ToString & ir(75211), X, Y, 9, 0, Color.Black)
                    tmpText.IsPixelFixed = True

                    VD.ActiveDocument.RemoveLastObject()
                    VD.dwTempObject(New List(Of GCadObjBase) From {tmpobj3, tmpText})
                End If
            Case tTools.T_PROVA
                MostraInfoProva(X, Y)
            Case tTools.T_OUTOBJ
            Case tTools.T_OUTPROVA
            Case tTools.T_RASTER
            Case Else
        End Select

        ' The last cursor position is kept in kx/ky; MouseDown sets them too.
        kx = X : ky = Y


    End Sub

    ''' <summary>
    ''' Every press marks the file changed, even for tools that do nothing here. The current colour
    ''' is then read from the ribbon button's Tag, and the press is routed by tool. The press point
    ''' is stored in Sx/Sy/kx/ky at the end for the other handlers to use.
    ''' </summary>
    Private Sub VD_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles VD.MouseDown

        Dim k As Short
        Dim PZok As String
        Dim temp As Short
        Dim Xback As Short
        Dim TKN As Coord
        Dim X As Single, Y As Single

        Dim J As Short
        FileChanged = True
        X = GetCadTransposedMouseX(VD, e)
        Y = GetCadTransposedMouseY(VD, e)
        ' CType throws unless the Tag holds a Color; the value is stored in OLE form because the
        ' new objects take that format.
        MDIFORM1_ColoreCorrente = ColorTranslator.ToOle(CType(MDIFORM1.RibbonSplitButton3.Tag, Color))
        Select Case Xtool

            Case tTools.T_SELECT
                ' The select tool picks the knot under the press point.
                SelKnot(X, Y)
                If CurObj > UBound(obj) Then
                End If

            Case tTools.T_SEZIONE
                If e.Button = MouseButtons.Left Then

                    ' A left click on a test toggles it in CollSezione, which is used from index
                    ' 1. A test already there is removed by shifting the later entries down and
                    ' shrinking the array by one, so {_,4,7,9} with 7 clicked becomes {_,4,9}. Any
                    ' other test is appended.
                    Temp = FindProva(X, Y)

                    If Temp > 0 Then
                        For J = 1 To UBound(CollSezione)
                            If CollSezione(J) = Temp Then
                                Xback = J
                                Exit For

                            End If
                        Next

                        If Xback > 0 Then
                            k = UBound(CollSezione)

                            For J = Xback + 1 To k
                                CollSezione(J - 1) = CollSezione(J)
                            Next
                            ReDim Preserve CollSezione(k - 1)
                        Else
                            k = UBound(CollSezione) + 1
                            ReDim Preserve CollSezione(k)
                            CollSezione(k) = Temp
                        End If
                        Redraw(canvasVD)
                    End If

                End If

            Case tTools.T_LINEA

                If e.Button = MouseButtons.Left Then

                    If OnDraw = False Then
                        ' A line takes two clicks. The first creates the object with its start
                        ' vertex, and the second adds the end vertex and returns to the select
                        ' tool.
                        CurObj = NewObj(tTools.T_LINEA, MDIFORM1_ColoreCorrente)
                        NewVert(CurObj, X, Y)
                        OnDraw = True
                    Else
                        NewVert(CurObj, X, Y)
                        OnDraw = False
                        Xtool = tTools.T_SELECT
                    End If

                End If

            Case tTools.T_PLINE
                If e.Button = MouseButtons.Left Then

                    If OnDraw = False Then
                        ' Each left click adds a polyline vertex. A right click ends the polyline,
                        ' redraws and writes the temp file, even when no polyline was in progress.
                        CurObj = NewObj(tTools.T_PLINE, MDIFORM1_ColoreCorrente)
                        NewVert(CurObj, X, Y)
                        OnDraw = True
                    Else
                        NewVert(CurObj, X, Y)
                        Redraw(canvasVD)
                    End If

                ElseIf e.Button = MouseButtons.Right Then
                    OnDraw = False
                    Redraw(canvasVD)
                    Put_FileTemp(MDIFORM1.File1)

                End If

            Case tTools.T_CERCHIO
                If e.Button = MouseButtons.Left Then
                    If OnDraw = False Then
                        ' The first click sets the circle's centre and the second a point on its
                        ' edge; the radius previewed in MouseMove comes from these two points.
                        CurObj = NewObj(tTools.T_CERCHIO, MDIFORM1_ColoreCorrente)
                        NewVert(CurObj, X, Y)
                        OnDraw = True
                    Else
                        NewVert(CurObj, X, Y)
                        OnDraw = False
                        Redraw(canvasVD)
                    End If
                End If

            Case tTools.T_DIM_ORTO, tTools.T_DIM_FREE

                ' A right click cancels the dimension. If one is in progress, the obj array is cut
                ' by one, which drops the last object; this relies on the unfinished dimension
                ' being the last one created.
                If e.Button = MouseButtons.Right Then
                    ptCount = 0
                    If OnDraw = True Then
                        nObj = nObj - 1
                        ReDim Preserve obj(nObj)
                    End If

                    OnDraw = False

                    Redraw(canvasVD)
                    Exit Sub

                ElseIf e.Button = MouseButtons.Left Then

                    If OnDraw = False Then
                        OnDraw = True
                        ptCount = 1
                        CurObj = NewObj(Xtool, MDIFORM1_ColoreCorrente)

                        NewVert(CurObj, X, Y)
                    Else
                        ptCount += 1

                        NewVert(CurObj, X, Y)
                        If Xtool = tTools.T_DIM_ORTO Then
                            TKN.X = X
                            TKN.Y = Y

                        End If

                        ' A free dimension is complete after its second point, an orthogonal one
                        ' after its third (where its line goes), and only then is the temp file written.
                        If ptCount = If(Xtool = tTools.T_DIM_ORTO, 3, 2) Then
                            ptCount = 0
                            OnDraw = False

                            Redraw(canvasVD)
                            Put_FileTemp(MDIFORM1.File1)
                        End If

                    End If

                End If

            ' Any press ends resizing and returns to the select tool.
            Case tTools.T_RESIZE
                Xtool = tTools.T_SELECT
                OnDraw = False


            Case tTools.T_TEXT

                If e.Button = MouseButtons.Left Then

                    ' The Using block disposes the dialog. Blank text leaves the handler at once,
                    ' which also skips the temp-file write, the redraw and the update of Sx/Sy at
                    ' the end.
                    Using FRM As New Form_TestoEFont()

                        If FRM.ShowDialog() = DialogResult.OK Then


                            If String.IsNullOrWhiteSpace(FRM.GetText) Then Exit Sub

                            ' Line breaks are swapped for a marker string. If the separator string
                            ' is found, the text after it is read with Val as the font size and
                            ' only the text before it is kept: a size part of 12 gives CurFontSize
                            ' 12, and 0 or a non-number gives 1.
                            PZok = FRM.GetText.Replace(Environment.NewLine, ir(76300))
                            CurObj = NewObj(tTools.T_TEXT, MDIFORM1_ColoreCorrente)
                            NewVert(CurObj, X, Y)
                            J = InStr(PZok, ir(76316))


                            If J > 0 Then
                                Dim dx As String
                                dx = Mid(PZok, 1, J - 1)
                                PZok = Mid(PZok, J + 1, Len(PZok))
                                CurFontSize = Val(PZok)
                                If CurFontSize <= 0 Then
                                    CurFontSize = 1
                                End If
                                PZok = dx
                            End If

                            obj(CurObj).Text = PZok

                            ' The object takes its font name, size and style from the dialog, and
                            ' its colour always comes from the ribbon colour.
                            Dim font = FRM.GetFont()

                            obj(CurObj).FontSize = font.Size
                            obj(CurObj).FontName = font.Name
                            obj(CurObj).Color = MDIFORM1_ColoreCorrente
                            obj(CurObj).FontBold = font.Bold
                            obj(CurObj).FontItalic = font.Italic
                            obj(CurObj).FontUnderline = font.Underline
                            font = Nothing
                        End If
                    End Using

                End If
                ' The temp file is written and the canvas redrawn after any press in the text
                ' tool, including a right click or a cancelled dialog.
                Put_FileTemp(MDIFORM1.File1)
                Redraw(canvasVD)

            Case tTools.T_DISTANZA

                If e.Button = MouseButtons.Left Then
                    ' A third click starts over: with two points stored, the list is cleared
                    ' before the new point is added. Click A gives one point and a preview, click
                    ' B a second point and no more preview, and click C a fresh single point.
                    If TMPPoints.Count > 1 Then
                        TMPPoints.Clear()
                    End If

                    TMPPoints.Add(New PointF(X, Y))

                End If
            Case tTools.T_OUTPROVA
            Case tTools.T_RASTER
            Case tTools.T_OUTOBJ
            Case tTools.T_CURVA
            Case tTools.T_PINNER
            Case tTools.T_OUTSEZIONE
            Case tTools.T_SPOSTAMENTO
            Case tTools.T_ZOOMF
            Case tTools.T_PROVA
            Case tTools.T_MIRROR
            Case tTools.T_MOVE
            Case tTools.T_GRID
            Case tTools.T_OUTGRID
            Case Else
        End Select
        ' The press point becomes the start for MouseMove previews and the reference for MouseUp's
        ' click test.
        Sx = X : Sy = Y : kx = X : ky = Y
    End Sub

    Private Sub NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem.Click
        FRM_PRESSIONI.Show()
    End Sub

End Class
