' Builds the correlation report for the current test: it copies that test's layer array into the
' shared strati array, lists the layers in the FG2 grid and rebuilds the Trv tree of correlation
' methods for cohesive and granular layers. When the test is not yet computed, it runs the
' per-layer correlation routines with the methods chosen in SetCorrelaz and passes each branch key
' and choice to ColoraNodo. The results table is then written into TXTR through Genera_Table,
' between BeginBusy and EndBusy of a new report printer. Jprova, strati, calcolata,
' AccelerazioneAg and PreseFalda are not declared in the routine, so each call overwrites them for
' the rest of the form.
Imports C1.Win.FlexGrid
Imports System.Drawing.Drawing2D
Imports DYNAMIC.Module_Coesivi
Imports DYNAMIC.Module_FlexC1
Imports DYNAMIC.Module_Incoerenti
Imports DYNAMIC.Module_Report
Imports DYNAMIC.Module_ReportPub
Imports Dormeto

Partial Friend Class FRM_Correlazioni
    Inherits Form


    '********************************************************δ
    'Routine di Calcolo Report Con TreeView e Flex
    'δ
    Private Sub TreviewReport()

        ' Handles pending window messages so the form can repaint before the long build starts;
        ' any event handled here runs before the routine reads Provacorrente.
        Application.DoEvents()


        ' The current test index drives every ProvaX and ProvaXPasso lookup below; 0 means no test
        ' is selected.
        Jprova = Provacorrente

        ' The title is set before the zero check, so with Jprova = 0 it is built from ProvaX(0)
        ' and the routine then exits.
        Me.Text = ax.ir(52204) + ProvaX(Jprova).SiglaProva + ax.ir(51214) & CStr(Jprova)

        Dim i As Short, k As String
        Dim scelta As Short
        Dim numLayerCoesivi As Short, numLayerIncoerenti As Short
        Dim modeTask As Boolean
        Dim stat As Boolean
        Dim hardLock As Short
        Dim nomeFile As String
        Dim Jtmp As Short

        Dim Trv As TreeView


        ' With no test selected, it shows a message and leaves before strati, the grid or the tree
        ' are touched.
        If Jprova = 0 Then
            GMsgBox(Lr(688, ax.ir(51210)), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        ' Progress is reported with rising values 10, 20, 30, 40, 60 and 100 across the routine.
        ControllaAvanzamentoCalcolo(10)

        'Passo Unico
        If ProvaX(Jprova).TipoElaborazione = 1 AndAlso UBound(ProvaXPasso(Jprova).strati) = 0 Then
            ' A step-wise test whose step array has upper bound 0 has no layers, because layers
            ' start at index 1. Here it falls back to single processing, and the change is written
            ' back into ProvaX, so later calls also take the single path.
            ProvaX(Jprova).TipoElaborazione = 0
        End If

        ' These two copies let the shared calculation routines see the current test's acceleration
        ' and water-table values.
        AccelerazioneAg = ProvaX(Jprova).ag
        PreseFalda = ProvaX(Jprova).PreseFalda

        If ProvaX(Jprova).TipoElaborazione = 0 Then
            ' ReDim gives strati the same upper bound as the source, so Array.Copy over the full
            ' Length fills it from index 0 up.
            ReDim strati(ProvaX(Jprova).strati.GetUpperBound(0))
            Array.Copy(ProvaX(Jprova).strati, strati, ProvaX(Jprova).strati.Length)
            ' The calculated flag comes from the same source as the layers, so the check at the
            ' calculation block refers to the copied data.
            calcolata = ProvaX(Jprova).calcolata
            mostraetichettegrafico = True
        Else
            ' Any TipoElaborazione other than 0 or 1 leaves strati and calcolata as the previous
            ' call left them.
            If ProvaX(Jprova).TipoElaborazione = 1 Then
                ReDim strati(ProvaXPasso(Jprova).strati.GetUpperBound(0))
                Array.Copy(ProvaXPasso(Jprova).strati, strati, ProvaXPasso(Jprova).strati.Length)
                calcolata = ProvaXPasso(Jprova).calcolata
                mostraetichettegrafico = False
            End If
        End If

        ' Index 0 of strati is skipped here and in every later loop; layers live at 1 to UBound.
        For i = 1 To UBound(strati)
            ' A missing or non-positive Id is replaced by the layer's index, so layer 3 with Id 0
            ' gets Id 3.
            If strati(i).Id <= 0 Then strati(i).Id = i
            ' An empty description gets the localized default text, so the grid and tree never
            ' show a blank layer name.
            If Len(strati(i).Descrizione) <= 0 Then strati(i).Descrizione = Lr(457, ax.ir(51247))
        Next

        ' The licence call reports through hardLock, stat and modeTask. If it throws, the Catch
        ' sets hardLock to 1 and both flags to True.
        Try
            ClassRegistrazione.LicenzaGPA_WP.CheckUpdateUserCor("", hardLock, stat, modeTask)
        Catch
            hardLock = 1
            stat = True
            modeTask = True
        End Try

        ' Only hardLock = 0 reaches this block. There each layer's NsptMedio is multiplied by
        ' Rnd(), which is in [0, 1), and the test colour becomes magenta. Because strati is
        ' reloaded from ProvaX on every call, the scaling does not build up across calls.
        If hardLock = 0 Then
            For i = 1 To UBound(strati)
                strati(i).NsptMedio = strati(i).NsptMedio * Rnd()
            Next
            ProvaX(Jprova).ColoreProva = Color.Magenta.ToArgb()
        End If


        'HEADING DATI -----------------------------------------------------------------------------

        Module_FlexC1.Flex_HeaderGriglia(FG2, TextAlignEnum.CenterTop, 50)
        ' Five columns: layer Id, index, description, rounded NsptMedio and depth z, filled row by
        ' row below.
        FG2.Cols.Count = 5

        FG2.Item(0, 0) = ax.ir(53057)  'δ N. Strato

        FG2.Item(0, 1) = Lr(457, "")  'δ Descrizione
        FG2.Item(0, 2) = Lr(769, ax.ir(62098))  'δ Nsamples

        ' The NSPT column heading comes from ScriviNSPT for the current test, the same text passed
        ' to Genera_Table at the end.
        FG2.Item(0, 3) = ScriviNSPT(Jprova, False)

        ' The heading is joined from localized pieces, and that column receives strati(i).z in
        ' each data row.
        FG2.Item(0, 4) = Lr(689, "") + ax.ir(62186) + Lr(457, "") + ax.ir(62214)

        ' END HEADING DATI -----------------------------------------------------------------------------

        If UBound(strati) >= FG2.Rows.Count Then FG2.Rows.Count = UBound(strati) + 1

        ' Grid row i holds layer i, with row 0 kept for the heading. Rows are only ever added
        ' above, so a grid left with more rows by an earlier, larger test keeps that test's rows
        ' under the new data.
        For i = 1 To UBound(strati)
            FG2.Item(i, 0) = strati(i).Id
            FG2.Item(i, 1) = CStr(i)
            FG2.Item(i, 2) = strati(i).Descrizione
            ' Math.Round uses to-even rounding on exact midpoints by default; only the shown value
            ' is rounded, not strati.
            FG2.Item(i, 3) = Math.Round(strati(i).NsptMedio, 2)
            FG2.Item(i, 4) = strati(i).z
        Next i


        ' The local variable only shortens the calls below; it refers to the same TreeView control
        ' as Me.Trv.
        Trv = Me.Trv
        nomeFile = ProvaX(Jprova).SiglaProva

        ' Clearing first lets each call rebuild the whole tree from the current test, with no
        ' leftover nodes from the previous one.
        Trv.Nodes.Clear()

        ' The root is keyed, and every later Nodes.Find call locates its parent by key. A parent
        ' must therefore be added before its children, or Find returns an empty array and indexing
        ' (0) throws.
        Trv.Nodes.Add(ax.ir(64157), nomeFile).NodeFont = New Font(Trv.Font, FontStyle.Bold)
        ' The two layer counters read after this call decide which subtrees are built and which
        ' calculations run.
        NumLayerType(strati, numLayerCoesivi, numLayerIncoerenti)

        'Coesivi 
        Trv.Nodes.Find(ax.ir(64157), True)(0).Nodes.Add(ax.ir(64149), Lr(422, ""))
        ' The cohesive category node is always added, but its method groups only when at least one
        ' cohesive layer exists.
        If numLayerCoesivi > 0 Then

            ' Nodes.Add(key, text, imageIndex) is used for the leaves. The Tag set on each leaf
            ' holds that method's enum value, and leaves added without a Tag keep Nothing.
            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(65011), Lr(439, ""))

            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(57868), ax.ir(58082), _
            10).Tag = Method_Cu.TERZAGHIPECK
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(58157), ax.ir(60191), _
            10).Tag = Method_Cu.SUNDA
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60218), ax.ir(60210), _
            10).Tag = Method_Cu.Sanglerat
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60232), ax.ir(60243), _
            10).Tag = Method_Cu.TERZAGHI_PECK_1948
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60277), ax.ir(60318), _
            10).Tag = Method_Cu.USDMSM
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(61415), ax.ir(61412), _
            10).Tag = Method_Cu.Schmertmann_1975
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60423), ax.ir(60437), _
            10).Tag = Method_Cu.Fletcher_1965
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60449), ax.ir(60492), _
            10).Tag = Method_Cu.Houston_1960
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60505), ax.ir(60502), _
            10).Tag = Method_Cu.Shioi_Fukui_1982
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60574), ax.ir(60571), _
            10).Tag = Method_Cu.Begemann
            Trv.Nodes.Find(ax.ir(65011), True)(0).Nodes.Add(ax.ir(60582), ax.ir(60598), _
            10).Tag = Method_Cu.De_Beer

            ' The qc branch has a single method, which matches the constant 1 passed to ColoraNodo
            ' for it after the calculation.
            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(60612), Lr(691, "")) 'Coesivi resistenza qc
            Trv.Nodes.Find(ax.ir(60612), True)(0).Nodes.Add(ax.ir(60608), ax.ir(60633), _
            10).Tag = Method_Qc.Robertson_1983

            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(60648), Lr(427, "")) 'Coesivi modulo

            Trv.Nodes.Find(ax.ir(60648), True)(0).Nodes.Add(ax.ir(60641), ax.ir(36959), _
            10).Tag = Method_Mo.Stroud_Butler_1975
            Trv.Nodes.Find(ax.ir(60648), True)(0).Nodes.Add(ax.ir(36960), ax.ir(37372), _
            10).Tag = Method_Mo.Vesic_1970
            Trv.Nodes.Find(ax.ir(60648), True)(0).Nodes.Add(ax.ir(38412), ax.ir(38424), _
            10).Tag = Method_Mo.Trofimenkov_1974
            Trv.Nodes.Find(ax.ir(60648), True)(0).Nodes.Add(ax.ir(38492), ax.ir(38600), _
            10).Tag = Method_Mo.Buisman_Sanglerat

            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(38673), Lr(436, "")) 'Coesivi espansione

            Trv.Nodes.Find(ax.ir(38673), True)(0).Nodes.Add(ax.ir(39829), ax.ir(39928), _
            10).Tag = Method_Ey.Schultze
            Trv.Nodes.Find(ax.ir(38673), True)(0).Nodes.Add(ax.ir(33286), ax.ir(33352), _
            10).Tag = Method_Ey.Appollonia

            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(34495), Lr(435, "")) 'Coesivi Velocita
            ' The velocity, unit weight and Poisson groups get one untagged leaf each; these
            ' quantities are computed without a method choice below.
            Trv.Nodes.Find(ax.ir(34495), True)(0).Nodes.Add(ax.ir(34545), ax.ir(34573), _
            10)
            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(34591), Lr(434, "")) 'Coesivi peso Specifico umido
            Trv.Nodes.Find(ax.ir(34591), True)(0).Nodes.Add(ax.ir(35116), ax.ir(36186), _
            10)


            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(45315), Lr(526, ""))
            Trv.Nodes.Find(ax.ir(45315), True)(0).Nodes.Add(ax.ir(45341), ax.ir(36186), _
            10)

            Trv.Nodes.Find(ax.ir(64149), True)(0).Nodes.Add(ax.ir(45357), Lr(529, "")) 'Coesivi Poisson
            Trv.Nodes.Find(ax.ir(45357), True)(0).Nodes.Add(ax.ir(42009), ax.ir(42185), _
            10)
            ' Nodes.Item with a key searches only the collection it is called on, so among these
            ' keys only the root sits at top level. The ExpandAll after both subtrees opens every
            ' level either way.
            If Not Trv.Nodes.Item(ax.ir(64157)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(64157)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(64149)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(64149)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(65011)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(65011)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(60648)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(60648)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(38673)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(38673)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(34495)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(34495)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(34591)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(34591)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(60612)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(60612)).Expand()
            End If

        End If

        ControllaAvanzamentoCalcolo(20)

        'Incoerenti
        Trv.Nodes.Find(ax.ir(64157), True)(0).Nodes.Add(ax.ir(42275), Lr(423, ""))

        ' The granular subtree follows the same pattern: the category is always present, and the
        ' method groups appear only when granular layers exist.
        If numLayerIncoerenti > 0 Then

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(42367), Lr(428, ""), _
                10)

            Trv.Nodes.Find(ax.ir(42367), True)(0).Nodes.Add(ax.ir(42359), ax.ir(42396), _
                10).Tag = MethodI_Densita.Gibbs_Holtz1957
            Trv.Nodes.Find(ax.ir(42367), True)(0).Nodes.Add(ax.ir(42444), ax.ir(42457), _
                10).Tag = MethodI_Densita.Meyerhof_1957
            Trv.Nodes.Find(ax.ir(42367), True)(0).Nodes.Add(ax.ir(42495), ax.ir(43524), _
                10).Tag = MethodI_Densita.Skempton_1986
            ' This leaf is added without an image index, so it uses the tree's default image
            ' instead of image 10.
            Trv.Nodes.Find(ax.ir(42367), True)(0).Nodes.Add(ax.ir(43540), ax.ir(43583)).Tag = MethodI_Densita.Schultze_1961

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(43608), Lr(437, ""))

            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(43605), ax.ir(43618), _
            10).Tag = MethodI_Fi.Peck_Hanson_1956
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(43955), ax.ir(43977), _
            10).Tag = MethodI_Fi.Meyerhof_1956
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(44013), ax.ir(44026), _
            10).Tag = MethodI_Fi.Sowers_1961
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(43020), ax.ir(43036), _
            10).Tag = MethodI_Fi.Malcev_1964
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(43061), ax.ir(87182), _
            10).Tag = MethodI_Fi.Meyerhof_1965

            ' This Schmertmann method node also has two children of its own. Find with
            ' searchAllChildren returns the first match, so keys must stay unique for the lookups
            ' to reach the intended parent.
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(87196), ax.ir(87266), _
            10).Tag = MethodI_Fi.Schmertmann_1977
            Trv.Nodes.Find(ax.ir(87196), True)(0).Nodes.Add(ax.ir(87302), Lr(623, ""), _
            10).Tag = MethodI_Fi.Schmertmann_1977
            Trv.Nodes.Find(ax.ir(87196), True)(0).Nodes.Add(ax.ir(87333), Lr(646, ""), _
            10).Tag = MethodI_Fi.Peck_Hanson_1956

            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(87360), ax.ir(87420), _
            10).Tag = MethodI_Fi.Mitchell_1981
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(87464), ax.ir(87532), _
            10).Tag = MethodI_Fi.Shioi_Fukuni_1982
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(88600), ax.ir(88620), _
            10).Tag = MethodI_Fi.Japanese
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(85155), ax.ir(85228), _
            10).Tag = MethodI_Fi.De_Mello
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(96271), ax.ir(96260), _
            10).Tag = MethodI_Fi.Peck_Hanson_1956

            ' This sub-group has no Tag of its own; its five children carry the N160-based
            ' friction angle methods.
            Trv.Nodes.Find(ax.ir(43608), True)(0).Nodes.Add(ax.ir(92064), Lr(416, "") & ax.ir(91196), _
            10)
            Trv.Nodes.Find(ax.ir(92064), True)(0).Nodes.Add(ax.ir(91222), ax.ir(91262), _
            10).Tag = MethodI_Fi.Kulhawy_Mayne_N160
            Trv.Nodes.Find(ax.ir(92064), True)(0).Nodes.Add(ax.ir(92741), ax.ir(92815), _
            10).Tag = MethodI_Fi.Hutanaka_N160
            Trv.Nodes.Find(ax.ir(92064), True)(0).Nodes.Add(ax.ir(92845), ax.ir(92834), _
            10).Tag = MethodI_Fi.Wolff_N160
            Trv.Nodes.Find(ax.ir(92064), True)(0).Nodes.Add(ax.ir(92849), ax.ir(92941), _
            10).Tag = MethodI_Fi.Mayne_et_al_N160
            Trv.Nodes.Find(ax.ir(92064), True)(0).Nodes.Add(ax.ir(92962), ax.ir(93006), _
            10).Tag = MethodI_Fi.JRA_N160


            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(92992), Lr(436, "")) 'espansione
            Trv.Nodes.Find(ax.ir(92992), True)(0).Nodes.Add(ax.ir(93016), ax.ir(93038), _
            10).Tag = MethodI_Ey.Terzaghi

            ' One child of this Schmertmann node carries its own enum value, and the other is
            ' added without a Tag.
            Trv.Nodes.Find(ax.ir(92992), True)(0).Nodes.Add(ax.ir(93052), ax.ir(93176), _
            10).Tag = MethodI_Ey.Schmertmann_1978
            Trv.Nodes.Find(ax.ir(93052), True)(0).Nodes.Add(ax.ir(92160), Lr(623, ""), _
            10).Tag = MethodI_Ey.Schmertmann_1978_Sabbie
            Trv.Nodes.Find(ax.ir(93052), True)(0).Nodes.Add(ax.ir(69779), Lr(693, ""), _
            10)

            ' The Schultze and Menzenbach node holds one child per soil type, each tagged with its
            ' own enum value.
            Trv.Nodes.Find(ax.ir(92992), True)(0).Nodes.Add(ax.ir(69814), ax.ir(39928), _
            10).Tag = MethodI_Ey.Schultze_Menzenbach
            Trv.Nodes.Find(ax.ir(69814), True)(0).Nodes.Add(ax.ir(71550), Lr(624, ""), _
            10).Tag = MethodI_Ey.Schultze_Menzenbach_Sabbia_Fina
            Trv.Nodes.Find(ax.ir(69814), True)(0).Nodes.Add(ax.ir(72309), Lr(636, ""), _
            10).Tag = MethodI_Ey.Schultze_Menzenbach_Sabbia_Media
            Trv.Nodes.Find(ax.ir(69814), True)(0).Nodes.Add(ax.ir(65716), Lr(692, ""), _
            10).Tag = MethodI_Ey.Schultze_Menzenbach_Sabbia_Limosa
            Trv.Nodes.Find(ax.ir(69814), True)(0).Nodes.Add(ax.ir(65902), Lr(616, ""), _
            10).Tag = MethodI_Ey.Schultze_Menzenbach_Limo_Siltoso
            Trv.Nodes.Find(ax.ir(69814), True)(0).Nodes.Add(ax.ir(65888), Lr(640, ""), _
            10).Tag = MethodI_Ey.Schultze_Menzenbach_Sabbia_Ghiaiosa
            Trv.Nodes.Find(ax.ir(69814), True)(0).Nodes.Add(ax.ir(67224), Lr(647, ""), _
            10).Tag = MethodI_Ey.Schultze_Menzenbach_ghiaia_Sabbia

            Trv.Nodes.Find(ax.ir(92992), True)(0).Nodes.Add(ax.ir(68163), ax.ir(68218), _
            10).Tag = MethodI_Ey.Appollonia_1970
            Trv.Nodes.Find(ax.ir(92992), True)(0).Nodes.Add(ax.ir(68264), ax.ir(76314), _
            10).Tag = MethodI_Ey.Bowles_1982

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(76332), Lr(427, "")) 'modulo
            Trv.Nodes.Find(ax.ir(76332), True)(0).Nodes.Add(ax.ir(119587), ax.ir(38600), _
            10).Tag = MethodI_Mo.BuismanSanglerat
            Trv.Nodes.Find(ax.ir(76332), True)(0).Nodes.Add(ax.ir(119641), ax.ir(119673), _
            10).Tag = MethodI_Mo.Begemann_1974
            Trv.Nodes.Find(ax.ir(76332), True)(0).Nodes.Add(ax.ir(119710), ax.ir(118955), _
            10).Tag = MethodI_Mo.Farrent_1963
            Trv.Nodes.Find(ax.ir(76332), True)(0).Nodes.Add(ax.ir(118968), ax.ir(119100), _
            10).Tag = MethodI_Mo.Menzenbach_Malcev

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(119120), Lr(435, "")) 'Incoerenti Velocita
            Trv.Nodes.Find(ax.ir(119120), True)(0).Nodes.Add(ax.ir(121064), ax.ir(121148), _
            10)

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(121194), Lr(434, "")) 'Incoerenti peso Specifico
            ' The unit-weight leaves use plain integers 1 and 2 as Tag instead of enum values; the
            ' saturated group below does the same.
            Trv.Nodes.Find(ax.ir(121194), True)(0).Nodes.Add(ax.ir(121228), ax.ir(121241), _
            10).Tag = 1
            Trv.Nodes.Find(ax.ir(121194), True)(0).Nodes.Add(ax.ir(121277), ax.ir(121283), _
            10).Tag = 2

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(121313), Lr(526, ""))
            Trv.Nodes.Find(ax.ir(121313), True)(0).Nodes.Add(ax.ir(121330), ax.ir(121241), _
            10).Tag = 1
            Trv.Nodes.Find(ax.ir(121313), True)(0).Nodes.Add(ax.ir(122390), ax.ir(121283), _
            10).Tag = 2

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(122457), Lr(433, "")) 'Coefficiente di Poisson
            Trv.Nodes.Find(ax.ir(122457), True)(0).Nodes.Add(ax.ir(122472), ax.ir(122508), _
            10)

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(122543), Lr(432, "")) 'modulo Taglio
            Trv.Nodes.Find(ax.ir(122543), True)(0).Nodes.Add(ax.ir(122559), ax.ir(122544), _
            10).Tag = MethodI_G.Ohsaki_Iwasaki
            Trv.Nodes.Find(ax.ir(122543), True)(0).Nodes.Add(ax.ir(122588), ax.ir(122603), _
            10).Tag = MethodI_G.Robertson_Campanella_1983

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(122651), Lr(529, ""))
            Trv.Nodes.Find(ax.ir(122651), True)(0).Nodes.Add(ax.ir(122659), ax.ir(42185), _
            10)

            ' The label comes from Lr with a fallback argument, unlike the neighbouring groups,
            ' which pass an empty fallback.
            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(121978), Lr(3081, ax.ir(121974)))
            Trv.Nodes.Find(ax.ir(121978), True)(0).Nodes.Add(ax.ir(122058), ax.ir(122107), _
            10)

            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(122186), Lr(429, ""))
            Trv.Nodes.Find(ax.ir(122186), True)(0).Nodes.Add(ax.ir(122182), ax.ir(122200), _
            10)


            Trv.Nodes.Find(ax.ir(42275), True)(0).Nodes.Add(ax.ir(122237), Lr(525, ""))
            Trv.Nodes.Find(ax.ir(122237), True)(0).Nodes.Add(ax.ir(122231), ax.ir(60633), _
            10)


            If Not Trv.Nodes.Item(ax.ir(42275)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(42275)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(42367)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(42367)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(43608)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(43608)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(92992)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(92992)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(93052)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(93052)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(69814)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(69814)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(76332)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(76332)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(119120)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(119120)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(121194)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(121194)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(122457)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(122457)).Expand()
            End If

            If Not Trv.Nodes.Item(ax.ir(121978)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(121978)).Expand()
            End If

            ' EnsureVisible scrolls and expands as needed so the granular category is in view.
            If Not Trv.Nodes.Item(ax.ir(42275)) Is Nothing Then
                Trv.Nodes.Item(ax.ir(42275)).EnsureVisible()
            End If

        End If


        ' Opens every node in both subtrees, whatever the keyed Expand calls above did; setting
        ' Trv to Nothing only drops the local reference.
        Me.Trv.ExpandAll()
        Trv = Nothing

        ' Calculations run only for a test not yet computed. Otherwise strati keeps the values
        ' copied from ProvaX or ProvaXPasso, and the tree is not passed to ColoraNodo.
        If calcolata = 0 Then

            scelta = 4
            ControllaAvanzamentoCalcolo(30)
            If numLayerCoesivi > 0 Then
                ' Each cohesive property is computed on the shared strati array with the method
                ' chosen in SetCorrelaz. The same choice, with its branch key, is then passed to
                ' ColoraNodo.
                Coesivi_Calcolo_Cu(strati, SetCorrelaz.Correlaz_Coesivi_Cu)
                ColoraNodo(ax.ir(65011), SetCorrelaz.Correlaz_Coesivi_Cu)

                Coesivi_Calcolo_Qc(strati, Method_Qc.Robertson_1983)
                ColoraNodo(ax.ir(60612), 1)

                Coesivi_Calcolo_Mo(strati, SetCorrelaz.Correlaz_Coesivi_Mo)
                ColoraNodo(ax.ir(60648), SetCorrelaz.Correlaz_Coesivi_Mo)

                Coesivi_Calcolo_Ey(strati, SetCorrelaz.Correlaz_Coesivi_Ey)
                ColoraNodo(ax.ir(38673), SetCorrelaz.Correlaz_Coesivi_Ey)

                ' These cohesive quantities have no selectable method, so no ColoraNodo call
                ' follows them.
                Coesivi_Calcolo_AGI(strati)
                Coesivi_Calcolo_PUV(strati)
                Jtmp = SetCorrelaz.Correlaz_Coesivi_Ey + 27
                Coesivi_Calcolo_PUVSATURO(strati)
                Coesivi_Calcolo_Velocity(strati)

                scelta = 34

            End If

            ControllaAvanzamentoCalcolo(40)

            ' Granular calculations run after the cohesive ones on the same strati array. A test
            ' with both layer types therefore goes through both blocks in one call.
            If numLayerIncoerenti > 0 Then

                Incoerenti_Calcolo_Dr(strati, SetCorrelaz.Correlaz_Incoerenti_Dr)
                ColoraNodo(ax.ir(42367), SetCorrelaz.Correlaz_Incoerenti_Dr)

                Incoerenti_Calcolo_FI(strati, SetCorrelaz.Correlaz_Incoerenti_Fi)
                ColoraNodo(ax.ir(43608), SetCorrelaz.Correlaz_Incoerenti_Fi)

                Incoerenti_Calcolo_Ey(strati, SetCorrelaz.Correlaz_Incoerenti_Ey)
                ColoraNodo(ax.ir(92992), SetCorrelaz.Correlaz_Incoerenti_Ey)

                Incoerenti_Calcolo_Mo(strati, SetCorrelaz.Correlaz_Incoerenti_Mo)
                ColoraNodo(ax.ir(76332), SetCorrelaz.Correlaz_Incoerenti_Mo)

                Incoerenti_Calcolo_AGI(strati)
                Jtmp = SetCorrelaz.Correlaz_Incoerenti_CAGI + scelta + 38 + 6
                Incoerenti_Calcolo_PUV(strati)  'ok
                ColoraNodo(ax.ir(121194), SetCorrelaz.Correlaz_Incoerenti_Gamma)

                Incoerenti_Calcolo_PUV_SATURO(strati)  'OK
                ColoraNodo(ax.ir(121313), SetCorrelaz.Correlaz_Incoerenti_Gamma_Saturo)

                Incoerenti_Calcolo_POISSON(strati)  'OK
                Jtmp = SetCorrelaz.Correlaz_Incoerenti_Poisson + scelta + 42 + 6
                Incoerenti_Calcolo_G(strati, SetCorrelaz.Correlaz_Incoerenti_G)
                Jtmp = SetCorrelaz.Correlaz_Incoerenti_G + scelta + 48 + 6
                Incoerenti_Calcolo_Velocity(strati)
                Jtmp = SetCorrelaz.Correlaz_Incoerenti_Velocita + scelta + 51 + 6
                ' Liquefaction receives the water table, acceleration and N160 setting straight
                ' from ProvaX, plus the calcolata flag.
                Incoerenti_Calcolo_Liquefazione(strati, ProvaX(Jprova).PreseFalda, ProvaX(Jprova).ag, calcolata, ProvaX(Jprova).N160)
                Jtmp = SetCorrelaz.Correlaz_Incoerenti_Liquefazione + scelta + 51 + 6
                Incoerenti_Calcolo_Ko(strati)
                Jtmp = SetCorrelaz.Correlaz_Incoerenti_Ko + scelta + 51 + 6


                ' qc for granular layers always uses the Robertson 1983 method, with no choice
                ' from SetCorrelaz.
                Incoerenti_Calcolo_Qc(strati, MethodI_Qc.Robertson_1983)  'OK

            End If

            ' Setting the flag here means that, within this call, the calculations run once for
            ' the layers just loaded.
            calcolata = True


        End If

        ControllaAvanzamentoCalcolo(60)

        ' Joins client and description, then the localized test label and code, wrapped between
        ' two localized fragments.
        k = Trim(Trim(DatiG.Committente) + ax.ir(115446) + Trim(DatiG.Descrizione))
        k = k + ax.ir(115446)
        k = k + ax.ir(115446) + Lr(721, "") + ax.ir(115446) + ProvaX(Jprova).SiglaProva
        k = ax.ir(115487) + k + ax.ir(115498)


        Application.DoEvents()
        ' A new printer object is created on TXTR for every call, and the previous cStampa
        ' reference is replaced.
        cStampa = New Dormeto.Report.ClassPrintReport(Me.TXTR)
        Application.DoEvents()
        ' BeginBusy and EndBusy bracket the table generation; EndBusy runs only when Genera_Table
        ' returns normally.
        cStampa.BeginBusy(Nothing)
        ' The table is built from the same strati, test code, water table and NSPT heading used
        ' for the grid, with the shared table colour and style settings.
        Genera_Table(strati, ProvaX(Jprova).SiglaProva, ProvaX(Jprova).PreseFalda, TXTR, True, _
                     TablecolorHeading, _
                     TableStyleCell, _
                     TablecolorBack, _
                     ScriviNSPT(Jprova, False))
        cStampa.EndBusy()

        ' The last progress value, 100, is reported only after the table has been written into
        ' TXTR.
        ControllaAvanzamentoCalcolo(100)

    End Sub

End Class
