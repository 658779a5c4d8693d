' Menu handlers and hit-testing for the drawing form. Tests live in the parallel arrays ProvaX,
' ProvaXPasso, Fondaz and FondazP, indexed from 1, and Provacorrente holds the current index, with
' 0 meaning none. The handlers that add or delete a test call Put_FileTemp before changing any
' array and call Redraw afterwards. When the user cancels the dialog for a new test, the creation
' handlers call the delete handler, which relies on Provacorrente still pointing at the new slot.
' SelectSingle and Gosub_CheckInt share the fields a, B, Bx and cp to pass segment endpoints, the
' click box and the hit result between them.
Imports Dormeto.xDirectCad.DormeToCad

Partial Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the current test by shifting every later entry of each per-test array down one slot
    ''' and then shrinking the array, so later tests move down one index. For example, with three
    ''' tests and Provacorrente = 2, slot 3 is copied into slot 2, the arrays shrink to an upper
    ''' bound of 2, and Provacorrente stays 2, now pointing at the former third test.
    ''' </summary>
    Public Sub mnuelimina_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuelimina.Click
        Dim c, i, j, k As Short
        If Provacorrente = 0 Then
            GMsgBox(Lr(688, ir(65557)), MsgBoxStyle.Information)
            Exit Sub

        End If
        c = UBound(ProvaX)
        If c > 0 Then
            ' Writes the current state to the temp file before any array is changed.
            Call Put_FileTemp(MDIFORM1.File1)
            k = 0
            j = UBound(ProvaXCat)
            ' The loop never exits early, so if several ProvaXCat entries share the Id, k ends on
            ' the last one.
            For i = 1 To j
                If ProvaXCat(i).Id = ProvaX(Provacorrente).Id Then
                    k = i
                End If
            Next i
            If k > 0 Then
                For i = k To UBound(ProvaXCat) - 1
                    ProvaXCat(i) = ProvaXCat(i + 1)
                Next i
                ReDim Preserve ProvaXCat(j - 1)
            End If
            For i = Provacorrente To UBound(ProvaX) - 1
                ProvaX(i) = ProvaX(i + 1)
            Next i
            ReDim Preserve ProvaX(c - 1)
            For i = Provacorrente To UBound(ProvaXPasso) - 1
                ProvaXPasso(i) = ProvaXPasso(i + 1)
            Next i
            ' Shrinking to c - 1 assumes ProvaXPasso had the same upper bound as ProvaX, which the
            ' two creation handlers keep by growing both together.
            ReDim Preserve ProvaXPasso(c - 1)
            ' The foundation records are per test as well (mnunuova_Click grows them with
            ' ProvaX), so they shift and shrink with it.
            ReDim Preserve Fondaz(c) : ReDim Preserve FondazP(c)
            ' The ReDim to c just above guarantees that index i + 1 exists for the shift even if
            ' these arrays were shorter.
            For i = Provacorrente To c - 1
                Fondaz(i) = Fondaz(i + 1)
                FondazP(i) = FondazP(i + 1)
            Next i
            ReDim Preserve Fondaz(c - 1) : ReDim Preserve FondazP(c - 1)
            ' If the last test was deleted, the current index is clamped to the new last one; for
            ' example, deleting test 3 of 3 leaves Provacorrente = 2.
            If Provacorrente > c - 1 Then Provacorrente = CShort(c - 1)
            ReDim CollSezione(0)
            Dim i32 As Integer = 0
            Call Redraw(canvasVD, 1, i32)
        End If
    End Sub

    Public Sub mnuforo_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuforo.Click
        Dim c As Short
        ' Once more than three tests exist, a trial copy refuses to add another, so it holds at
        ' most four.
        If UBound(ProvaX) > 3 AndAlso ClassRegistrazione.VersioneDiprovaGPA_WP("") Then Exit Sub
        Call Put_FileTemp(MDIFORM1.File1)
        ' The new test takes the next free index and becomes current before any dialog opens.
        c = UBound(ProvaX) + 1
        Provacorrente = c
        ReDim Preserve ProvaX(c)
        ' The sub-arrays are sized to slot 0 only, so they exist before Initialize and the dialog
        ' use them.
        ReDim Preserve ProvaX(c).ProvaForo(0)
        ReDim Preserve ProvaX(c).strati(0)
        ' The foundation arrays grow in step with ProvaX, which keeps the parallel upper bounds
        ' that the delete handler depends on.
        ReDim Preserve Fondaz(c)
        ReDim Preserve FondazP(c)
        ReDim Preserve ProvaXPasso(c)
        ReDim Preserve ProvaXPasso(c).ProvaForo(0)
        ProvaX(c).Initialize()
        ProvaXPasso(c).Initialize()
        With ProvaX(c)
            ' Tipo 200 is the value that mnugenerali_Click and mnuimmissionedati_Click use to
            ' choose the Form_ProvaForo path.
            .Tipo = 200
            .Id = c
            .calcolata = False
            .SiglaProva = ir(65704) + CStr(c)
            .Data = Today
            ' The new test is placed at the form's current Sx, Sy point, with a default depth of
            ' 4.
            .Vert(1).x = Me.Sx
            .Vert(1).y = Me.Sy
            .Prof = 4.0#
            .Selected = True
        End With
        Using fForo As New Form_ProvaForo(True)
            ' On cancel the new test is removed again; mnuelimina_Click acts on it because
            ' Provacorrente was set to c above.
            If fForo.ShowDialog(Me) <> DialogResult.OK Then mnuelimina_Click(Me, EventArgs.Empty)
        End Using
        Dim i32 As Integer = 0
        Call Redraw(canvasVD, 1, i32)
        canvasVD.Zoom(ir(65696), 0, 0, 0, 0)
    End Sub

    Public Sub mnugenerali_Click(eventSender As Object, eventArgs As EventArgs) Handles mnugenerali.Click
        Dim i32 As Integer = 0
        Call Put_FileTemp(MDIFORM1.File1)

        ' The dialog is chosen from the current test's Tipo, and a test with any other Tipo opens
        ' nothing. The False argument here contrasts with the True passed when a test is created.
        If ProvaX(Provacorrente).Tipo = 100 Then
            Using fContinuo As New Form_ProvaContinuo(False)
                fContinuo.ShowDialog(Me)
            End Using
        ElseIf ProvaX(Provacorrente).Tipo = 200 Then
            Using fForo As New Form_ProvaForo(False)
                fForo.ShowDialog(Me)
            End Using
        End If

        Call Redraw(canvasVD, 1, i32) : canvasVD.Zoom(ir(65862))
    End Sub

    Public Sub mnuimmissionedati_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuimmissionedati.Click
        Dim r As Short

        If Provacorrente = 0 Then
            GMsgBox(Lr(688), MsgBoxStyle.Information)
            Exit Sub
        End If

        If ProvaX(Provacorrente).Tipo = 100 Then
            ' Continuous tests need their instrument's Passo to be nonzero, so data entry stops
            ' with a message when it is 0.
            r = Find_Strumento(Provacorrente)
            If Strumenti(r).Passo = 0 Then
                GMsgBox(Lr(853), MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim fSt As New Frm_Strati
            ' Unlike the borehole branch, the layer form is non-modal and is bound into the MDI
            ' tab strip.
            MDIFORM1.TabForms.BindForm(fSt)
            fSt.Show()
        ElseIf ProvaX(Provacorrente).Tipo = 200 Then
            FRM_ImmissioneForo1.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the first test whose Vert(1) lies inside a square centred on (x, y)
    ''' with half-side equal to that test's own DimensioneForo, or 0 when none does. For example, a
    ''' click at (10, 10) with DimensioneForo 0.5 tests the square 9.5 to 10.5, so a test at (10.3,
    ''' 9.8) is found.
    ''' </summary>
    Private Shared Function FindProva(ByRef x As Single, ByRef y As Single) As Short
        Dim i As Integer
        Dim p As Coord
        Dim r As RectangleF
        FindProva = 0
        For i = 1 To UBound(ProvaX)
            With ProvaX(i)
                r = New RectangleF(x - .DimensioneForo, y - .DimensioneForo, .DimensioneForo * 2, .DimensioneForo * 2)
                p = .Vert(1)
                If p.x >= r.Left And p.x <= r.Right And p.y >= r.Top And p.y <= r.Bottom Then
                    FindProva = CShort(i)
                    Exit For
                End If
            End With
        Next i
    End Function

    ''' <summary>
    ''' Adds a test of Tipo 100, following the same steps as mnuforo_Click but with more sub-arrays
    ''' and an instrument choice.
    ''' </summary>
    Public Sub mnunuova_Click(eventSender As Object, eventArgs As EventArgs) Handles mnunuova.Click
        Dim c As Short
        If UBound(ProvaX) > 3 AndAlso ClassRegistrazione.VersioneDiprovaGPA_WP("") Then Exit Sub
        Call Put_FileTemp(MDIFORM1.File1)
        c = UBound(ProvaX) + 1
        Provacorrente = c
        ReDim Preserve ProvaX(c)
        ReDim Preserve ProvaX(c).NColpi(0)
        ReDim Preserve ProvaX(c).NColpiRivestimento(0)
        ReDim Preserve ProvaX(c).rd(0)
        ReDim Preserve ProvaX(c).Qfalda(0)
        ReDim Preserve ProvaX(c).strati(0)
        ReDim Preserve ProvaXPasso(c)
        ReDim Preserve ProvaXPasso(c).NColpi(0)
        ReDim Preserve ProvaXPasso(c).NColpiRivestimento(0)
        ReDim Preserve ProvaXPasso(c).rd(0)
        ReDim Preserve ProvaXPasso(c).Qfalda(0)
        ReDim Preserve ProvaXPasso(c).strati(0)
        ReDim Preserve Fondaz(c)
        ReDim Preserve FondazP(c)
        With ProvaX(c)
            ProvaX(c).Initialize()
            ProvaXPasso(c).Initialize()
            .Tipo = 100
            .Id = c
            .calcolata = False
            .SiglaProva = ir(65875) + CStr(c)
            .Data = Today
            .Vert(1).x = Me.Sx
            .Vert(1).y = Me.Sy
            .Prof = 4.0#
            .Selected = True
            ' The first test gets the preferred instrument, and each later test inherits the
            ' previous slot's StrumentoID.
            If c = 1 Then
                .StrumentoID = ID_StrumentoPreferito
            Else
                .StrumentoID = ProvaX(c - 1).StrumentoID
            End If
        End With
        Using fCont As New Form_ProvaContinuo(True)
            ' Cancelling the dialog deletes the new test, since Provacorrente = c.
            If fCont.ShowDialog(Me) <> DialogResult.OK Then mnuelimina_Click(mnuelimina, EventArgs.Empty)
        End Using
        Dim i32 As Integer = 0
        Call Redraw(canvasVD, 1, i32)
        canvasVD.Zoom(ir(65890))
    End Sub


    Public Sub mnuopzelaborato_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuopzelaborato.Click
        FRM_OPZIONIGRAFICO.ShowDialog(Me)
    End Sub

    Public Sub mnuparametricaratteristici_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuparametricaratteristici.Click
        Dim ActivePrepareCPT As Object
        CallByName(ActivePrepareCPT, ir(65946), CallType.Method)
    End Sub


    Public Sub mnuportanza_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuportanza.Click
        ' A trial copy cannot open this form at all.
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then Exit Sub

        FRM_PortanzaFondazSup.ShowDialog(Me)
        ' Disposing the default instance after it closes means the next click builds a fresh form.
        FRM_PortanzaFondazSup.Dispose()

    End Sub
    Public Sub mnuportanza2_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuportanza2.Click
        FRM_PortFondaProF.ShowDialog(Me)
    End Sub
    Public Sub mnupressione_Click(eventSender As Object, eventArgs As EventArgs) Handles mnupressione.Click
        FRM_PRESSIONI.Show()
    End Sub

    Public Sub mnurielabora_Click(eventSender As Object, eventArgs As EventArgs) Handles mnurielabora.Click
        ' Any runtime error in the rest of this handler is ignored, and execution continues with
        ' the next statement.
        On Error Resume Next
        Dim i As Short

        If Provacorrente = 0 Then
            GMsgBox(Lr(688), MsgBoxStyle.Information)
            Exit Sub
        End If
        i = Provacorrente
        ' The computed flag is cleared in both arrays, so the test counts as not yet calculated.
        ProvaX(i).calcolata = False
        ProvaXPasso(i).calcolata = False
        ' Disposing before Show makes the default instance be created anew instead of reusing one
        ' that is already open.
        FRM_Correlazioni.Dispose()
        FRM_Correlazioni.Show()
    End Sub
    ''' <summary>
    ''' Hit-tests the selected objects at (x, y) and returns True when a handle or body is hit. It
    ''' sets CurObj, CurKnot, Xtool = T_RESIZE and OnDraw as a side effect, and returns False when
    ''' nothing is hit.
    ''' </summary>
    Public Function SelKnot(ByRef x As Single, ByRef y As Single) As Boolean
        Dim t As BoxStructure
        Dim Ht As Integer
        Dim L As Integer
        Dim L1 As Single
        Dim tA As Coord
        ' The tolerance is the drawing-unit width of 10 screen pixels, so the grab area stays the
        ' same size on screen at any zoom.
        L1 = CSng(Math.Abs(VD.ActiveDocument.xPixToPt(0) - VD.ActiveDocument.xPixToPt(10)))
        t.Min.x = x - L1
        t.Min.y = y - L1
        t.Max.x = x + L1
        t.Max.y = y + L1

        ' Vertices take priority: the first vertex of a selected object found inside the tolerance
        ' box sets CurKnot to that vertex's index and returns at once.
        For Ht = 1 To nObj
            If obj(Ht).Selected Then
                With obj(Ht)
                    For L = 1 To .nv
                        tA = .Vert(L)
                        If tA.x >= t.Min.x And tA.x <= t.Max.x And tA.y >= t.Min.y And tA.y <= t.Max.y Then
                            CurKnot = L : CurObj = Ht
                            SelKnot = True
                            Xtool = tTools.T_RESIZE
                            OnDraw = True
                            Exit Function
                        End If
                    Next L
                End With
            End If
        Next

        ' Failing a vertex hit, a click strictly inside a selected object's W by H box from
        ' Vert(1) sets CurKnot = -1. There is no exit, so the last matching object wins.
        For Ht = 1 To nObj
            If obj(Ht).Selected Then
                With obj(Ht)
                    tA = .Vert(1)
                    If x > tA.x And x < tA.x + .W And y > tA.y And y < tA.y + .H Then
                        CurKnot = -1
                        CurObj = Ht
                        SelKnot = True
                        Xtool = tTools.T_RESIZE
                        OnDraw = True
                    End If
                End With
            End If
        Next

    End Function


    ''' <summary>
    ''' Returns the last object whose box contains the point, or -1 when none does. The box runs
    ''' right by W and down by H from Vert(1), inclusive on x and strict on y. It scans to the
    ''' array's upper bound rather than to nObj.
    ''' </summary>
    Public Function FindText(ByVal x, ByVal y) As Integer
        Dim i As Integer
        FindText = -1
        For i = 1 To obj.GetUpperBound(0)
            With obj(i)
                If x >= obj(i).Vert(1).x And x <= obj(i).Vert(1).x + obj(i).W And y < obj(i).Vert(1).y And y > obj(i).Vert(1).y - obj(i).H Then
                    FindText = i
                End If
            End With
        Next i
    End Function

    ''' <summary>
    ''' Marks objects hit by a click at (x, y) according to their Id. It only ever sets Selected to
    ''' True and never clears it, so earlier selections persist.
    ''' </summary>
    Public Sub SelectSingle(ByRef p As Class_VD, ByRef x As Single, ByRef y As Single)
        Dim h, ht, L As Single
        Dim Ln, Si As Double
        Dim n, i As Integer

        ' The click box is 2 units square, and Gosub_CheckInt tests segments against it.
        Bx.Min.x = x - 1
        Bx.Min.y = y - 1
        Bx.Max.x = x + 1
        Bx.Max.y = y + 1

        For n = 1 To nObj
            With obj(n)
                Select Case .Id
                    Case 13
                        a = .Vert(1)
                        ' The half-side of the square is the distance from Vert(1) to Vert(2), the
                        ' circle's radius.
                        L = Distanza(a.x, a.y, .Vert(2).x, .Vert(2).y)
                        If x > a.x - L And x < a.x + L And y > a.y - L And y < a.y + L Then .Selected = True


                    ' Each edge from Vert(i - 1) to Vert(i) is tested against the click box, so a
                    ' click inside the shape but away from its edges does not select it.
                    Case 4, 12
                        a = .Vert(1)
                        For i = 2 To .nv
                            B = .Vert(i)
                            Call Gosub_CheckInt()
                            a = B
                            If cp Then .Selected = True
                        Next i
                        ' After the loop, B still holds the last vertex, so resetting a to Vert(1)
                        ' tests the closing edge.
                        a = .Vert(1)
                        Call Gosub_CheckInt()
                        If cp Then .Selected = True

                    Case 9
                        Bt.Min = .Vert(1)
                        Bt.max.x = .Vert(1).x + .W
                        Bt.max.y = .Vert(1).y + .H

                        If x >= Bt.Min.x And x <= Bt.max.x And y >= Bt.Min.y And y <= Bt.max.y Then .Selected = True

                    Case 5
                        ' The text box is measured through the CAD with the font size, after one
                        ' string in the text is replaced by another.
                        h = CSng(p.GetCad.TextWidth(.Text.Replace(ir(67226), ir(67244)), .FontSize))
                        ht = CSng(p.GetCad.TextHeight(.Text.Replace(ir(67226), ir(67244)), .FontSize))

                        Bt.max.x = .Vert(1).x + h
                        Bt.max.y = .Vert(1).y
                        Bt.Min.x = .Vert(1).x
                        Bt.Min.y = .Vert(1).y - ht

                        If x >= Bt.Min.x And x <= Bt.max.x And y >= Bt.Min.y And y <= Bt.max.y Then .Selected = True

                        ' If the click is not inside the text box, the box's four edges (bottom,
                        ' right, top, left) are tested against the click box, so a box that merely
                        ' overlaps the text's border still selects it.
                        If .Selected = False Then a.x = Bt.Min.x : a.y = Bt.Min.y : B.x = Bt.max.x : B.y = Bt.Min.y : Call Gosub_CheckInt() : If cp Then .Selected = True
                        If .Selected = False Then a.x = Bt.max.x : a.y = Bt.max.y : B.x = Bt.max.x : B.y = Bt.Min.y : Call Gosub_CheckInt() : If cp Then .Selected = True
                        If .Selected = False Then a.x = Bt.max.x : a.y = Bt.max.y : B.x = Bt.Min.x : B.y = Bt.max.y : Call Gosub_CheckInt() : If cp Then .Selected = True
                        If .Selected = False Then a.x = Bt.Min.x : a.y = Bt.Min.y : B.x = Bt.Min.x : B.y = Bt.max.y : Call Gosub_CheckInt() : If cp Then .Selected = True

                    Case 6

                        ' Type 6 uses three vertices: two lines run from Vert(1) and Vert(2) out
                        ' to the level of Vert(3) and 4 units beyond it, and a third line at
                        ' Vert(3) joins them. The tests stop at the first hit.
                        Si = 4.0#
                        If (.Vert(3).x >= .Vert(1).x And .Vert(3).x <= .Vert(2).x) Or (.Vert(3).x >= .Vert(2).x And .Vert(3).x <= .Vert(1).x) Then
                            If .Vert(1).y < .Vert(3).y Then
                                Ln = Si
                            Else
                                Ln = -Si
                            End If
                            ' For example, with Vert(1) = (0, 0) and Vert(3).y = 10, Ln is +4, so
                            ' the segment tested is (0, 0) to (0, 14).
                            a = .Vert(1) : B.x = .Vert(1).x : B.y = .Vert(3).y + Ln : Call Gosub_CheckInt()
                            If cp = False Then
                                If .Vert(2).y < .Vert(3).y Then
                                    Ln = Si
                                Else
                                    Ln = -Si
                                End If
                                a = .Vert(2) : B.x = .Vert(2).x : B.y = .Vert(3).y + Ln : Call Gosub_CheckInt()
                                If cp = False Then
                                    a.x = .Vert(1).x : a.y = .Vert(3).y : B.x = .Vert(2).x : B.y = .Vert(3).y : Call Gosub_CheckInt()
                                End If
                            End If
                        Else
                            ' When Vert(3).x is outside the x span of Vert(1) and Vert(2), the
                            ' lines run horizontally instead. For example, Vert(1).x = 20 and
                            ' Vert(3).x = 5 give an end at x = 1.
                            If .Vert(1).x > .Vert(3).x Then
                                Ln = Si
                            Else
                                Ln = -Si
                            End If
                            a = .Vert(1) : B.x = .Vert(3).x - Ln : B.y = .Vert(1).y : Call Gosub_CheckInt()
                            If cp = False Then
                                If .Vert(2).x > .Vert(3).x Then
                                    Ln = Si
                                Else
                                    Ln = -Si
                                End If
                                a = .Vert(2) : B.x = .Vert(3).x - Ln : B.y = .Vert(2).y : Call Gosub_CheckInt()
                                If cp = False Then
                                    a.x = .Vert(3).x : a.y = .Vert(1).y : B.x = .Vert(3).x : B.y = .Vert(2).y : Call Gosub_CheckInt()
                                End If
                            End If
                        End If
                        If cp = True Then .Selected = True

                    Case 7
                        a = .Vert(1)
                        B = .Vert(2)
                        Call Gosub_CheckInt()
                        If cp Then .Selected = True
                End Select
            End With
        Next n

        ' If any object is selected, whether by this click or earlier, the fallback pass below is
        ' skipped.
        For n = 1 To nObj
            If obj(n).Selected = True Then
                GoTo JumpGraph
            End If
        Next


        'Nessuna entita' e' stata selezionata
        For n = 1 To nObj
            With obj(n)
                Select Case .Id
                    Case 9
                        Bt.Min = .Vert(1)
                        Bt.max.x = .Vert(1).x + .W
                        Bt.max.y = .Vert(1).y + .H

                        If x >= Bt.Min.x And x <= Bt.max.x And y >= Bt.Min.y And y <= Bt.max.y Then .Selected = True
                End Select
            End With
        Next n

JumpGraph:
    End Sub

    ''' <summary>
    ''' Sets cp to True when segment a to B intersects any of the four sides of the click box Bx, by
    ''' calling SEGMENT_INTERSECT once per side.
    ''' </summary>
    Public Sub Gosub_CheckInt()
        cp = SEGMENT_INTERSECT(a.x, a.y, B.x, B.y, Bx.Min.x, Bx.Min.y, Bx.Max.x, Bx.Min.y) Or SEGMENT_INTERSECT(a.x, a.y, B.x, B.y, Bx.Max.x, Bx.Min.y, Bx.Max.x, Bx.Max.y) Or SEGMENT_INTERSECT(a.x, a.y, B.x, B.y, Bx.Max.x, Bx.Max.y, Bx.Min.x, Bx.Max.y) Or SEGMENT_INTERSECT(a.x, a.y, B.x, B.y, Bx.Min.x, Bx.Max.y, Bx.Min.x, Bx.Min.y)
    End Sub

End Class
