' Shows and computes the bearing capacity of a shallow foundation for the current test, with one
' calculation method chosen from a tree. Load copies the stored inputs and results of
' Fondaz(JFond) into the text boxes, builds the method tree, and marks the method saved in
' CorrelazioneUsare. Leaving an input box or selecting a method node runs Calcola, which picks a
' Module_PortanzaMod routine by node key and writes its results to the result boxes.
' Double-clicking a node records it as the method to keep. The OK button copies the boxes back
' into Fondaz(JFond), and the SPT node shows a per-layer liquefaction grid in place of the input
' panel.
Imports C1.Win.FlexGrid
Friend Class FRM_PortanzaFondazSup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the current test into Fondaz and ProvaX, set once in Load from Provacorrente.
    ''' </summary>
    Private JFond As Short
    Private erroreprovider As New System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Node last marked as the chosen method, set in Load or on double-click; its Text is saved as
    ''' the method name.
    ''' </summary>
    Private NodoSelezionato As System.Windows.Forms.TreeNode

    Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdHelp.Click
        HTMLHelpContextual(Me, 1032, "")
    End Sub

    Private Sub Command1_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _Command1_1.Click
        ' A zero method means nothing was double-clicked, and a negative one the root or a group
        ' node, which is no method. The dialog stays open and nothing is stored.
        If Fondaz(JFond).CorrelazioneUsare <= 0 Then
            GMsgBox(Lr(802), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        With Fondaz(JFond)
            ' Points are turned into commas before ValR, so either separator typed reaches ValR as
            ' a comma.
            .Larghezza = ValR(Replace(_Text1_1.Text, ".", ","))
            .Immorsamento = ValR(Replace(_Text1_2.Text, ".", ","))
            .PesoMedio = ValR(Replace(_Text1_3.Text, ".", ","))
            .ProfFalda = ValR(Replace(_Text1_4.Text, ".", ","))
            .NsptMedio = ValR(Replace(_Text1_5.Text, ".", ","))
            .PressAmmisSub = ValR(Replace(_Text1_6.Text, ".", ","))
            .QuotaRifNspt = ValR(Replace(_Text1_7.Text, ".", ","))
            .SpessoreStratoCompr = ValR(Replace(_Text1_8.Text, ".", ","))
            .OutNomecorrelazione = NodoSelezionato.Text
            ' Results are read back with CSng, so they must hold numeric text; the settlement box
            ' is kept as text because it can show a message that is not a number.
            .OutCdImmorsamento = CSng(_Textr1_1.Text)
            .OutCoeffCwFalda = CSng(_Textr1_2.Text)
            .OutCedimento = _Textr1_3.Text
            .OutTensioneAmm = CSng(_Textr1_4.Text)
        End With

        Me.Close()
    End Sub
    Private Sub FRM_PortanzaFondazSup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The overlay is applied when the registration version is not FULL.
        DormetoTrial.DemoOverlay.Cover(Me, Not (ClassRegistrazione.VersioneGPA_WP() = ClassRegistrazione.EVersion.FULL), Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)

        On Error GoTo errore
        Dim Nodo1 As TreeNode
        Dim f As Short
        JFond = Provacorrente

        Translate_TranslateForm(Me)
        ' The unit is appended after the form is translated, so it follows the translated label
        ' text.
        Label14.Text = Label14.Text & " (n/mq)"

        With FG2

            Flex_HeaderGriglia(FG2, TextAlignEnum.CenterBottom, 50)
            ' Row 0 is the header and layer i uses at most row i, so the grid needs at least
            ' UBound(strati)+1 rows.
            If UBound(ProvaX(JFond).strati) >= .Rows.Count Then
                .Rows.Count = UBound(ProvaX(JFond).strati) + 1
            End If

            .Item(0, 0) = Lr(457)
            .Item(0, 1) = "Presenza " & Lr(811)
            .Item(0, 2) = "Sovrac." & Lr(811)
            .Item(0, 3) = "Liq." & Lr(811)
            .Item(0, 4) = "K" & Lr(811)
            .Item(0, 5) = Lr(812)

        End With
        With Fondaz(JFond)
            _Text1_1.Text = .Larghezza
            _Text1_2.Text = .Immorsamento
            _Text1_3.Text = .PesoMedio
            _Text1_4.Text = .ProfFalda
            _Text1_5.Text = .NsptMedio
            _Text1_6.Text = .PressAmmisSub
            _Text1_7.Text = .QuotaRifNspt
            _Text1_8.Text = .SpessoreStratoCompr

            _Textr1_1.Text = .OutCdImmorsamento
            _Textr1_2.Text = .OutCoeffCwFalda
            ' OutCedimento is text and may be Nothing, which becomes an empty box.
            If IsNothing(.OutCedimento) Then
                _Textr1_3.Text = ""
            Else
                _Textr1_3.Text = .OutCedimento
            End If
            _Textr1_4.Text = .OutTensioneAmm
            ' Both result boxes start from the saved allowable stress; Calcola later overwrites
            ' the first only with a positive result.
            _Textr1_5.Text = .OutTensioneAmm
        End With
        With Trv
            Dim K4 As String = Lr(690) & " " & JFond
            ' Clearing first lets each load rebuild the tree from scratch.
            .Nodes.Clear()

            ' Tags: -1 marks the root and -2 the method group, so neither can be chosen; positive
            ' tags are the method codes stored in CorrelazioneUsare.
            Nodo1 = .Nodes.Add("root", K4)
            Nodo1.Tag = -1
            Nodo1 = .Nodes.Find("root", True)(0).Nodes.Add("0", Lr(807))
            Nodo1.Tag = -2
            ' The third argument is the image index: 10 shows an unmarked node, and 1 shows the
            ' chosen one.
            Nodo1 = .Nodes.Find("0", True)(0).Nodes.Add("Meyerhof", "Meyerhof".ToString, 10)
            Nodo1.Tag = 1
            Nodo1 = .Nodes.Find("0", True)(0).Nodes.Add("Peck_Bazaraa", "Peck-Bazaraa", 10)
            Nodo1.Tag = 2
            Nodo1 = .Nodes.Find("0", True)(0).Nodes.Add("Hanson", "Hanson", 10)
            Nodo1.Tag = 3
            Nodo1 = .Nodes.Find("0", True)(0).Nodes.Add("Vesic", "Vesic", 10)
            Nodo1.Tag = 4
            Nodo1 = .Nodes.Find("0", True)(0).Nodes.Add("terz.Meigh&Hobbs", "Terz. Meigh & Hobbs", 10)
            Nodo1.Tag = 5

            ' The eight sub-methods get keys "1" to "8" (tags 6 to 13); Calcola turns the key back
            ' into index 1 to 8.
            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("1", Lr(803), 10)
            Nodo1.Tag = 6
            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("2", Lr(617), 10)
            Nodo1.Tag = 7
            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("3", Lr(624), 10)
            Nodo1.Tag = 8

            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("4", Lr(804), 10)
            Nodo1.Tag = 9
            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("5", Lr(806), 10)
            Nodo1.Tag = 10
            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("6", Lr(639), 10)
            Nodo1.Tag = 11
            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("7", Lr(640), 10)
            Nodo1.Tag = 12
            Nodo1 = .Nodes.Find("terz.Meigh&Hobbs", True)(0).Nodes.Add("8", Lr(805), 10)
            Nodo1.Tag = 13

            Nodo1 = .Nodes.Find("0", True)(0).Nodes.Add("BurlandBerry", "BurlandBerry", 10)
            Nodo1.Tag = 14
            ' This node has the same text as the "Vesic" node, but Calcola dispatches on the key,
            ' so it runs BURLAND and not DEBEER_MARTENS.
            Nodo1 = .Nodes.Find("0", True)(0).Nodes.Add("vesic_euc", "Vesic", 10)
            Nodo1.Tag = 15


            ' SPT hangs from the root, not the method group, so clicking it opens the liquefaction
            ' grid and not the calculation panel.
            Nodo1 = .Nodes.Find("root", True)(0).Nodes.Add("SPT", Lr(733), 10)
            Nodo1.Tag = 16
            Nodo1 = .Nodes.Find("SPT", True)(0).Nodes.Add("Alphsoils", "Alphsoils", 10)
            Nodo1.Tag = 17

            .ExpandAll()

            ' The search walks four levels because sub-methods sit at depth four; for example f =
            ' 8 is found as root, group, "terz.Meigh&Hobbs", then key "3". Exit Sub ends Load at
            ' the first match, which is its last piece of work.
            f = Fondaz(JFond).CorrelazioneUsare
            If f > 0 Then
                For Each n1 As TreeNode In Trv.Nodes

                    If n1.Tag = f Then
                        n1.ImageIndex = 1
                        NodoSelezionato = n1
                        Exit Sub
                    End If
                    For Each n2 As TreeNode In n1.Nodes
                        If n2.Tag = f Then
                            n2.ImageIndex = 1
                            NodoSelezionato = n2
                            Exit Sub
                        End If

                        For Each n3 As TreeNode In n2.Nodes
                            If n3.Tag = f Then
                                n3.ImageIndex = 1
                                NodoSelezionato = n3
                                Exit Sub
                            End If
                            For Each n4 As TreeNode In n3.Nodes
                                If n4.Tag = f Then

                                    n4.ImageIndex = 1
                                    NodoSelezionato = n4
                                    Exit Sub
                                End If
                            Next
                        Next
                    Next
                Next
            End If

        End With
        Exit Sub

errore:
        ' Resume Next carries on with the statement after the failing one, so one bad step shows a
        ' message without stopping the rest of the load.
        GMsgBox(Err.Description, MsgBoxStyle.Information, My.Application.Info.Title)
        Resume Next

    End Sub
    ''' <summary>
    ''' Reads the inputs, runs the routine for the selected node, and shows its results. Each
    ''' routine fills OutQamm, OutCedimento, Output, Res and rq by reference.
    ''' </summary>
    Private Sub Calcola()
        On Error GoTo errore
        Dim L, W, D As Single
        Dim Res As Single
        Dim Output As String = "0"
        Dim Ind As Short
        Dim rq As String = ""
        Dim OutQamm, OutCedimento, Nsptmedio, QRifNspt, SpCompr, PressAmmisSub, PesoMedio As Single
        L = ValR(Replace(_Text1_1.Text, ".", ","))
        W = ValR(Replace(_Text1_2.Text, ".", ","))
        Nsptmedio = ValR(Replace(_Text1_3.Text, ".", ","))
        D = ValR(Replace(_Text1_4.Text, ".", ","))
        PressAmmisSub = ValR(Replace(_Text1_5.Text, ".", ","))
        PesoMedio = ValR(Replace(_Text1_6.Text, ".", ","))
        QRifNspt = ValR(Replace(_Text1_7.Text, ".", ","))
        SpCompr = ValR(Replace(_Text1_8.Text, ".", ","))
        ' Depth, reference elevation and layer thickness may be zero, but any other input at or
        ' below zero skips the calculation and leaves the old results shown.
        If L <= 0 Or W <= 0 Or Nsptmedio <= 0 Or PressAmmisSub <= 0 Or PesoMedio <= 0 Then Exit Sub
        If Trv.SelectedNode Is Nothing Then Exit Sub
        With Trv
            ' Dispatch is by node key. The Enabled flags show which optional inputs a method
            ' reads: the reference elevation box is read by Peck_Bazaraa, Hanson and Vesic, and
            ' the thickness box only by Vesic.
            Select Case .SelectedNode.Name
                ' Selecting the group node itself runs TERZAGHI_PECK.
                Case "Terzaghi-Peck", "terz.Meigh&Hobbs"
                    Label11.Enabled = False
                    Label12.Enabled = False
                    _Text1_7.Enabled = False
                    _Text1_8.Enabled = False
                    Call Module_PortanzaMod.TERZAGHI_PECK(L, W, Nsptmedio, D, PressAmmisSub, PesoMedio, OutQamm, OutCedimento, Output, Res, rq)
                Case "Meyerhof"
                    Label11.Enabled = False
                    Label12.Enabled = False
                    _Text1_7.Enabled = False
                    _Text1_8.Enabled = False

                    Call Module_PortanzaMod.MEYERHOF(L, W, Nsptmedio, D, PressAmmisSub, PesoMedio, OutQamm, OutCedimento, Output, Res, rq)

                Case "Peck_Bazaraa"
                    Label11.Enabled = True
                    Label12.Enabled = False
                    _Text1_7.Enabled = True
                    _Text1_8.Enabled = False
                    Call Module_PortanzaMod.PECK_BAZARAA(L, W, Nsptmedio, D, QRifNspt, PressAmmisSub, PesoMedio, OutQamm, OutCedimento, Output, Res, rq)

                Case "Hanson"
                    Label11.Enabled = True
                    _Text1_7.Enabled = True
                    _Text1_8.Enabled = False
                    Label12.Enabled = False
                    Call Module_PortanzaMod.Peck_Hanson(L, W, Nsptmedio, D, QRifNspt, PressAmmisSub, PesoMedio, OutQamm, OutCedimento, Output, Res, rq)

                Case "1", "2", "3", "4", "5", "6", "7", "8"

                    ' The key is a single digit, so Right(...,1) is the whole key; for example key
                    ' "5" gives Ind 5.
                    Ind = CShort(Val(Strings.Right(Trv.SelectedNode.Name, 1)))
                    Label11.Enabled = False
                    _Text1_7.Enabled = False
                    _Text1_8.Enabled = False
                    Label12.Enabled = False
                    Call Module_PortanzaMod.MEIGH_HOBBS(Ind, L, W, Nsptmedio, D, PressAmmisSub, PesoMedio, OutQamm, OutCedimento, Output, Res, rq)

                Case "Vesic"
                    Label11.Enabled = True
                    _Text1_7.Enabled = True
                    _Text1_8.Enabled = True
                    Label12.Enabled = True
                    Call Module_PortanzaMod.DEBEER_MARTENS(SpCompr, L, W, Nsptmedio, D, QRifNspt, PressAmmisSub, PesoMedio, OutQamm, OutCedimento, Output, Res, rq)

                Case "vesic_euc", "BurlandBerry"
                    Label11.Enabled = True
                    Label12.Enabled = False
                    _Text1_7.Enabled = True
                    _Text1_8.Enabled = False
                    Call Module_PortanzaMod.BURLAND(L, W, Nsptmedio, D, PressAmmisSub, PesoMedio, OutQamm, OutCedimento, Output, Res, rq)

            End Select
        End With
        ' The routine's message text becomes the frame caption.
        Frame1.Text = rq
        _Textr1_1.Text = Format(OutQamm, "0.0000")
        _Textr1_2.Text = Format(OutCedimento, "0.0000")
        Dim d1 As Double
        ' Output is parsed first with the current culture and then with the invariant one. For
        ' example, 3.14159 is shown as "3.14" and 3 as "3.0", with the current culture's
        ' separator.
        If Double.TryParse(Output, Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, d1) OrElse Double.TryParse(Output, Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, d1) Then
            If Double.IsNaN(d1) OrElse Double.IsInfinity(d1) Then
                _Textr1_3.Text = ""
            Else
                _Textr1_3.Text = d1.ToString("0.0#")
            End If
        Else
            ' Text that parses in neither culture is shown unchanged.
            _Textr1_3.Text = Output
        End If


        ' A zero or negative Res leaves the previous value in the box that OK saves, while the
        ' second box always shows the latest Res.
        If Res > 0 Then _Textr1_4.Text = Format(Res, "0.0000")
        _Textr1_5.Text = Format(Res, "0.0000")


        Exit Sub
errore:
        GMsgBox(Err.Description, MsgBoxStyle.Information, My.Application.Info.Title)
        Resume Next

    End Sub
    ''' <summary>
    ''' On a single click, a method node shows the input panel and recalculates, and the SPT node
    ''' fills the liquefaction grid.
    ''' </summary>
    Private Sub Trv_NodeClick(ByVal eventSender As Object, ByVal eventArgs As TreeNodeMouseClickEventArgs) Handles Trv.NodeMouseClick
        Dim i, j, k As Short
        Dim Nodo As TreeNode = eventArgs.Node
        Dim s As Single
        Dim rq1 As String = ""
        Dim Err1 As String = ""
        ' Root and group nodes (negative tags) are ignored; this also keeps Nodo.Parent from being
        ' read on the root, which has none.
        If Not Nodo.Tag < 0 Then
            erroreprovider.SetError(Label13, "")
            lblmetodo_panel.Text = Nodo.Text
            If Nodo.Parent.Name = "0" Or Nodo.Parent.Name = "terz.Meigh&Hobbs" Then
                FG2.Visible = False
                PanelPortanza.Visible = True
                ' The leave handler is called directly so the same recalculation path runs as when
                ' an input box loses focus.
                _Text1_1_Leave(_Text1_1, New System.EventArgs())
            ElseIf Nodo.Name = "SPT" Then
                ' Alphsoils, under SPT, matches neither branch, so it only updates the method
                ' label.
                PanelPortanza.Visible = False
                With FG2 : .Visible = True
                    .Top = PanelPortanza.Top
                    .Left = PanelPortanza.Left
                    j = 0
                    ' Layers start at index 1, and only layers with TipoTerr = 1 get a row.
                    For i = 1 To UBound(ProvaX(JFond).strati)
                        If ProvaX(JFond).strati(i).TipoTerr = 1 Then
                            Err1 = ""
                            ' Rows are packed. For example, if layers 1 and 3 qualify, they fill
                            ' rows 1 and 2, labelled with 1 and 3.
                            j += 1
                            For k = 1 To 4

                                LiqueFazione(JFond, i, ProvaX(JFond).strati(i).NsptMedio, ProvaX(JFond).strati(i).z, k, s, rq1)
                                ' Err1 is reset per layer and keeps only the first message from
                                ' the four liquefaction checks; it goes to column 5.
                                If Len(rq1) > 0 And Len(Err1) = 0 Then Err1 = rq1
                                .Item(j, k) = s

                            Next

                            .Item(j, 0) = Lr(457) & Space(1) & i
                            .Item(j, 5) = Err1

                        Else

                            rq1 = Lr(3130, "Puntuale")
                            ' A layer of another soil type sets the warning beside Label13; the
                            ' next click clears it first.
                            erroreprovider.SetError(Label13, rq1)

                        End If
                    Next

                End With

            End If

        End If

    End Sub
    Private Sub _Command1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' All eight input boxes share this handler, so leaving any of them recalculates.
    ''' </summary>
    Private Sub _Text1_1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Text1_8.Leave, _Text1_7.Leave, _Text1_6.Leave, _Text1_5.Leave, _Text1_4.Leave, _Text1_3.Leave, _Text1_2.Leave, _Text1_1.Leave
        Calcola()
    End Sub

    ''' <summary>
    ''' Clears the mark from every node down to the fourth level, marks the double-clicked node, and
    ''' stores its tag as the method OK will require.
    ''' </summary>
    Private Sub Trv_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Trv.NodeMouseDoubleClick
        For Each n1 As TreeNode In Trv.Nodes

            n1.ImageIndex = 10
            For Each n2 As TreeNode In n1.Nodes
                n2.ImageIndex = 10

                For Each n3 As TreeNode In n2.Nodes
                    n3.ImageIndex = 10
                    For Each n4 As TreeNode In n3.Nodes
                        n4.ImageIndex = 10
                    Next
                Next
            Next
        Next
        With Trv
            ' Double-clicking the root or the group stores -1 or -2, which OK then rejects.
            Fondaz(JFond).CorrelazioneUsare = Val(e.Node.Tag)
            e.Node.ImageIndex = 1

            NodoSelezionato = e.Node
            ' No node built in Load has key "500", so FirstOrDefault yields Nothing and the
            ' selection is cleared.
            Trv.SelectedNode = Trv.Nodes.Find("500", True).FirstOrDefault()

        End With
    End Sub
    ''' <summary>
    ''' Only children of the method group or of "terz.Meigh&amp;Hobbs" recalculate; the root has no
    ''' parent, and SPT and Alphsoils fail the parent test.
    ''' </summary>
    Private Sub Trv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Trv.AfterSelect
        If e.Node Is Nothing Then Exit Sub
        If e.Node.Parent Is Nothing Then Exit Sub
        If e.Node.Parent.Name = "0" OrElse e.Node.Parent.Name = "terz.Meigh&Hobbs" Then
            FG2.Visible = False
            PanelPortanza.Visible = True
            Calcola()
        End If
    End Sub
End Class
