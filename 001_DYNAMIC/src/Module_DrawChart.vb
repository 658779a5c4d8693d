' Draws a test report page on a CAD canvas wrapped by Class_VD. The page holds a header, a bar
' chart of blow counts against depth, and optionally a resistance profile, a layer column and
' water-table bands. FillMatrix (from grids) or FillMatrix_S (from the ProvaX record) must run
' first: they fill the module-level reading and layer arrays, and both draw routines exit while
' NumeroLetture is zero. Draw_Mod renders one test on a portrait sheet; Draw_Mod_Compare plots
' every selected test of Tipo 100 on a landscape sheet, reading ProvaX directly. I_Utente loads
' the header and signature texts, and Intestazione records YCommittente, which Draw_Mod later uses
' to place the date.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Dormeto.xDirectCad.DormeToCad.Objects

Module Module_DrawChart

    ''' <summary>
    ''' Scratch outlines, one per reading of the test being plotted, rebuilt for each test in
    ''' Draw_Mod_Compare and reset to a single empty element once plotting ends.
    ''' </summary>
    Public Ptemp() As PtempSTR
    ''' <summary>
    ''' Y at which Intestazione printed the client line; Draw_Mod prints the test date right-aligned
    ''' on this same row.
    ''' </summary>
    Public YCommittente As Single
    ''' <summary>
    ''' When True, Draw_Mod_Compare draws filled bars for each reading; when False it draws a
    ''' stepped outline per test.
    ''' </summary>
    Public istogrammacomparazione As Boolean
    ''' <summary>
    ''' In comparison charts, True makes each legend entry a short coloured line instead of a filled
    ''' square.
    ''' </summary>
    Public ComparazioneProveTratto, comparazioneProveSpessore As Boolean
    ''' <summary>
    ''' Bar colour for Draw_Mod, taken from the test's colour by FillMatrix or FillMatrix_S; black
    ''' is replaced by OpzChart.ColorIstogramma.
    ''' </summary>
    Public ColoreProvaC As Integer

    ''' <summary>
    ''' Five-corner outline of one reading's bar, using indices 1 to 5 so that point 5 closes the
    ''' shape back at point 1's position.
    ''' </summary>
    Public Structure PtempSTR
        <VBFixedArray(5)> Dim x() As Single
        <VBFixedArray(5)> Dim Y() As Single
        Dim Colore As Integer
        ''' <summary>
        ''' VBFixedArray only declares the size, so each element's arrays must be allocated here
        ''' (indices 0 to 5) before any x or Y is assigned.
        ''' </summary>
        Sub Initialize()
            ReDim x(5)
            ReDim Y(5)
        End Sub
    End Structure

    ''' <summary>
    ''' Number of layers loaded by the last FillMatrix or FillMatrix_S call; it sizes Hstrato and
    ''' the other per-layer arrays.
    ''' </summary>
    Private Numstrati As Short
    ''' <summary>
    ''' Reading count, computed as test depth times 100 divided by the instrument step and rounded
    ''' up; zero makes both draw routines exit early.
    ''' </summary>
    Private NumeroLetture As Short
    ''' <summary>
    ''' Blow count per reading, index 1 to NumeroLetture, capped at OpzChart.ValoreMaxN when a fixed
    ''' N scale is set, so bar lengths stay inside the chart.
    ''' </summary>
    Private NColpi() As Short
    Public NColpiNonTroncati() As Short 'numero di colpi non troncati per valori > di max scala
    Private NColpiRiv() As Short 'numero di colpi rivestimento non troncati per valori > di max scala

    ''' <summary>
    ''' Resistance per reading, index 1 to NumeroLetture, capped at OpzChart.ValoreResDmax when a
    ''' fixed resistance scale is set.
    ''' </summary>
    Private ResD() As Single
    ''' <summary>
    ''' Layer thickness in hundredths, e.g. layer bottoms at 1.2 and 3.0 give 180 for layer 2.
    ''' </summary>
    Private Hstrato() As Single
    ''' <summary>
    ''' OLE colour per layer; in Draw_Mod a 0 or -1 is replaced by a fixed default when the layer
    ''' has no usable texture.
    ''' </summary>
    Private ColorStrato() As Integer
    Private PathTexture() As String
    Private DescrizioneStrato() As String
    ''' <summary>
    ''' Test depth multiplied by 100, as a Short. Draw_Mod_Compare overwrites it with the deepest
    ''' selected test.
    ''' </summary>
    Private ProfonditaProva As Short
    Private DataProva As String
    Private FaldaPresente As Boolean

    Private UtenteRiga1 As String
    Private UtenteRiga2 As String
    Private UtenteRiga3 As String
    Private UtenteRiga4 As String
    Private Autorizzazione_text As String
    Private Firma1_Text As String
    Private Firma2_Text As String
    Private Autorizzazione_logo As String

    ''' <summary>
    ''' Dash pattern shared by every dashed grid and reference line drawn in this module.
    ''' </summary>
    Dim patternLineeTratteggiate As Single() = {0.1F, 0.075F}
    ''' <summary>
    ''' Funzione che restituisce il valore ProfonditaProva
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetProfonditaProva() As Short
        ' Returns the depth set by the last fill routine, or by Draw_Mod_Compare if that ran
        ' afterwards.
        Return ProfonditaProva
    End Function
    ''' <summary>
    ''' Funzione che restituisce il valore Numstrati
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetNumStrati() As Short
        Return Numstrati
    End Function
    ''' <summary>
    ''' Scans the ScalaColori bands from index 1 and returns the first band colour whose inclusive
    ''' range I1..I2 holds the count. If no band matches, the function returns its default of 0.
    ''' </summary>
    Public Function Cercacolore(ByRef NrColpi As Integer) As Integer
        'cerca il colore associato al numero di colpi
        Dim i As Short
        For i = 1 To UBound(ScalaColori.Colori)
            If NrColpi >= ScalaColori.I1(i) And NrColpi <= ScalaColori.I2(i) Then
                Cercacolore = ScalaColori.Colori(i)
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Plots all selected Tipo 100 tests on one landscape sheet: overlaid on shared axes, or in
    ''' side-by-side panels when graficiSeparati is True. Yop and plscala return the chart origin
    ''' and the depth scale used, and JAnalysis supplies the test whose code, instrument and
    ''' certificate appear in the header.
    ''' </summary>
    Public Sub Draw_Mod_Compare(ByRef Canvas As Class_VD, _
            ByRef JAnalysis As Short, ByRef PassoStrumento As Short, ByRef Rivestimento As Short, _
            ByRef Yop As Single, ByRef plscala As Single, Optional ByRef DXF As Boolean = False, _
            Optional ByRef DXFGRAF As Boolean = False, Optional ByVal graficiSeparati As Boolean = False)
        Canvas.GetCad.SetAsDefaultCad()
        ' From here on, any runtime error skips to the next statement instead of aborting the
        ' drawing.
        On Error Resume Next
        If JAnalysis = 0 Then Exit Sub 'la prova non è prevista
        '##########################################
        Dim I As Short, Istr As Short, k As Short
        Dim I2 As Short
        Dim i3 As Integer
        Dim Ox2 As Single
        Dim Tempo1 As Single
        Dim MaxColpi As Short, Profmax As Integer
        Dim PassoC As Single
        Dim plx As Single, Nprova As Integer
        Dim Rx As Object, Ry As Object
        Dim Ox As Single
        Dim plscala2 As Single
        Dim OrizzPoint1 As Single, OrizzPoint2 As Single
        Dim plxmis As Single
        Dim Bordo As Single
        Dim Larghezza As Single
        Dim istring As String 'variabile per le stringhe dei numeri di colpi
        Dim Ymis As Single 'variabile che memorizza la profondità di prova o misura per il disegno della colonna
        Dim Vox1 As Single
        Dim IYbase As String
        Dim OrigineV As Single
        Dim OrizzPointFO As Single
        Dim OrizzpointSP As Single
        Dim JStrumento As Integer
        Dim NColpiAN As Short
        Dim nColpiProva As Integer
        Dim kk As Short
        Dim OrizzPoint As Single
        Dim VediAutot As Boolean
        ' Nothing is drawn until a fill routine has set a reading count.
        If NumeroLetture = 0 Then Exit Sub '16/03/2008
        Bordo = 1.5

        '---------------------------------------
        Dim area1 As Single = 21.0F  '21
        Dim DMpag As Single = 29.0F
        Dim DMfoglio As Single = 21.0F

        '*********************
        ' DIMENSIONAMENTO AREA DI LAVORO
        '*********************
        Canvas.GetCad.BackColor = Drawing.Color.DarkGray
        ' Landscape sheet: 29 wide by 21 high, painted white over the dark grey background.
        Canvas.dwRect(0, 0, DMpag, DMfoglio, Drawing.ColorTranslator.ToOle(Drawing.Color.White), Drawing.ColorTranslator.ToOle(Drawing.Color.White), "", 0)
        Istr = UBound(Hstrato)

        ' Finds the deepest selected test (depth times 100) and the largest single blow count
        ' across all selected tests, so that every overlaid test shares one scale.
        MaxColpi = -32000
        Profmax = 0

        For Nprova = 1 To UBound(ProvaX)
            If ProvaX(Nprova).Selected = True AndAlso ProvaX(Nprova).Tipo = 100 Then
                If ProvaX(Nprova).Prof * 100.0F > Profmax Then
                    Profmax = CInt(ProvaX(Nprova).Prof * 100.0F)
                End If
                For k = 1 To UBound(ProvaX(Nprova).NColpi)
                    If ProvaX(Nprova).NColpi(k) > MaxColpi Then MaxColpi = ProvaX(Nprova).NColpi(k)
                Next
            End If
        Next
        ProfonditaProva = Profmax

        ' For the integer counts held here, these roundings leave the value unchanged. The Mod
        ' step makes an odd maximum even, e.g. 17 becomes 18, so axis labels land on even numbers.
        MaxColpi = Int(MaxColpi + 0.99)

        If MaxColpi Mod 2 <> 0 Then MaxColpi = MaxColpi + 1
        MaxColpi = Int(MaxColpi + 0.99)

        ' Guarantees a positive line width setting for the resistance line.
        If OpzChart.SpesRD <= 0 Then OpzChart.SpesRD = 1.0F

        OrigineV = 0.5
        Select Case OpzChart.VistaGrafici
            Case 0
                Larghezza = (DMpag - Bordo * 2 - 4 * OrigineV) / 3
            Case 1, 3
                Larghezza = (DMpag - Bordo * 2 - 3 * OrigineV) / 2
            Case 2
                Larghezza = (DMpag - Bordo * 2 - 2 * OrigineV) / 1
            Case 4
                Larghezza = (DMpag - Bordo * 2 - 2 * OrigineV) / 1
        End Select
        ' This is the width the rest of the method uses, whatever view was chosen above: 29 -
        ' 3*1.5 - 2*0.5 = 23.5.
        Larghezza = (DMpag - Bordo * 3 - 2 * OrigineV) / 1

        ' Column origins: the chart starts at 2.0, the second column at 2.0 + 23.5 + 1.0 = 26.5,
        ' and the layer column depends on the view.
        OrizzPoint = Bordo + OrigineV   'orizontal point for N Nr Colpi
        OrizzPointFO = Bordo + OrigineV + Larghezza + OrigineV * 2
        OrizzpointSP = Bordo + OrigineV * 4 + Larghezza * 2  'orizzontalPoint per la stratigrafia
        If OpzChart.VistaGrafici = 3 Then
            OrizzpointSP = Bordo + OrigineV * 4 + Larghezza * 1  'orizzontalPoint per la stratigrafia
        ElseIf OpzChart.VistaGrafici = 4 Then
            OrizzpointSP = Bordo + OrigineV * 1  'orizzontalPoint per la stratigrafia
        End If

        Canvas.CurrentY = 0 + Bordo
        Canvas.CurrentX = Bordo

        '#######################################################################
        '############# DISEGNO lEGENDA DELLE PROVA #############################

        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Intestazione, 1)

        Dim bClfiumeSx As Single
        Dim yClfiumeSx As Single

        Dim lh As Single, lw As Single
        Dim Ytt As Single
        Ytt = 0
        ' Ytt adds one text height for each non-empty user line, so the logo is scaled to the
        ' height of the text block beside it.
        Dim LineeUtente As Boolean() = New Boolean(3) {Len(UtenteRiga1) > 0, Len(UtenteRiga2) > 0, Len(UtenteRiga3) > 0, Len(UtenteRiga4) > 0}
        For Each righeUtente As Boolean In LineeUtente
            If righeUtente = True Then
                Ytt = Ytt + Canvas.TextHeight(ir(51071))
            End If
        Next

        bClfiumeSx = Bordo
        yClfiumeSx = Canvas.CurrentY
        ' FileExists returns -1 when the file is present. Without a logo, lw stays 0 and the user
        ' lines start 0.1 from the border.
        If FileExists(OpzChart.NomeFileLogo) = -1 Then
            lw = IIf(OpzChart_Logo_W <= 0, 2.5, OpzChart_Logo_W)
            lh = Ytt
            Canvas.dwImage(OpzChart.NomeFileLogo, bClfiumeSx, yClfiumeSx, lw, lh, 1)
        End If

        If Len(UtenteRiga1) > 0 Then
            Canvas.CurrentX = bClfiumeSx + lw + 0.1
            Canvas.PrintVB(UtenteRiga1)
            If Len(UtenteRiga2) > 0 Then
                Canvas.CurrentX = bClfiumeSx + lw + 0.1
                Canvas.PrintVB(UtenteRiga2)
            End If
            If Len(UtenteRiga3) > 0 Then
                Canvas.CurrentX = bClfiumeSx + lw + 0.1
                Canvas.PrintVB(UtenteRiga3)
            End If
            If Len(UtenteRiga4) > 0 Then
                Canvas.CurrentX = bClfiumeSx + lw + 0.1
                Canvas.PrintVB(UtenteRiga4)
            End If
        End If


        '############################################################################
        Canvas.PrintVB("")
        ' If the logo is taller than the printed text, the cursor drops below it so the separator
        ' line does not cut through the image.
        If Canvas.CurrentY < yClfiumeSx + lh Then Canvas.CurrentY = yClfiumeSx + lh + 0.1

        '############################################################################

        Canvas.dwLine(Bordo, Canvas.CurrentY, DMpag - Bordo, Canvas.CurrentY, 0)

        '############################################################################
        Canvas.PrintVB("")
        '#####################################

        If OpzChart_VistaAutorizzazioneMinisteriale Then

            ModelloAssegnaImpostazioni(Canvas, OpzioniModello.AutorizzazioneMin, 1)

            'separo tutte le prime 4 linee dell'autorizzazione ministeriale
            bClfiumeSx = Bordo
            yClfiumeSx = Canvas.CurrentY
            lw = 0
            lh = 0
            ' The authorization text is split on a separator into lines. The logo height counts
            ' only non-empty lines, but every line is indented past the logo.
            Dim Autorizzaziorighe As Object = Split(Autorizzazione_text, ir(51149))
            Dim tx1 As Single = 0.0F
            For Each riga As Object In Autorizzaziorighe
                If Len(riga) > 0 Then
                    tx1 = tx1 + Canvas.TextHeight(ir(51071))
                End If
            Next

            If FileExists(Autorizzazione_logo) = -1 Then
                lw = IIf(OpzChart_Logo_W <= 0, 2.5, OpzChart_Logo_W)
                lh = tx1
                Canvas.dwImage(Autorizzazione_logo, bClfiumeSx, yClfiumeSx, lw, lh, 1)
            End If
            VediAutot = False
            For I = 0 To UBound(Autorizzaziorighe)
                Canvas.CurrentX = bClfiumeSx + lw
                If Len(Autorizzaziorighe(I)) > 0 Then
                    VediAutot = True
                    Canvas.PrintVB(Autorizzaziorighe(I))
                End If
            Next
            If Canvas.CurrentY < yClfiumeSx + lh Then Canvas.CurrentY = yClfiumeSx + lh + 0.1
            ' The closing separator is drawn only when at least one authorization line was
            ' printed; VediAutot also adds a spacing line further down.
            If VediAutot = True Then
                Canvas.PrintVB("")
                Canvas.dwLine(Bordo, Canvas.CurrentY, DMpag - Bordo, Canvas.CurrentY, 0)
            End If
        End If

        '#####################################
        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.DescrizioneProva, 1)

        If VediAutot = True Then Canvas.PrintVB("")

        '#####################################
        If OpzChart.ViewInfostrumentali = False Then
            ' With instrument info hidden, a blank line keeps the vertical layout the same as when
            ' it is shown.
            istring = ""
            Ytt = Canvas.CurrentY
            Canvas.CurrentX = Bordo
            Canvas.PrintVB(istring)
        Else
            '-------prof profondità strumento-------------------------------------

            istring = (Lr(734) + ir(51158) + Trim$(ProvaX(JAnalysis).SiglaProva))
            Ytt = Canvas.CurrentY

            '-----------------------------------------------------------------
            Canvas.CurrentX = Bordo
            Canvas.PrintVB(istring)

            '------------ricerca dello strumento--------
            JStrumento = Find_Strumento(JAnalysis)
            istring = (Lr(549) + ir(51158) + Strumenti(JStrumento).Tipo)
            Canvas.CurrentX = Bordo
            Canvas.PrintVB(istring)
            '-------

        End If


        ' The certificate is printed in the second column, starting at the height of the
        ' instrument block, only when splitting yields exactly three fields.
        If Len(ProvaX(JAnalysis).Certificato) > 2 And InStr(ProvaX(JAnalysis).Certificato, ir(62549)) > 0 Then

            Dim Certif2


            Certif2 = Split(ProvaX(JAnalysis).Certificato, ir(62549))
            Dim contacer As Object = 0

            If UBound(Certif2) = 2 Then
                '1 campo
                Canvas.CurrentY = Ytt
                Canvas.CurrentX = OrizzPointFO + Bordo
                If Len(Certif2(0)) > 0 Then
                    contacer = contacer + 1
                    Canvas.PrintVB(Certif2(0))
                End If

                '2 campo
                Canvas.CurrentX = OrizzPointFO + Bordo
                If Len(Certif2(1)) > 0 Then
                    contacer = contacer + 1
                    Canvas.PrintVB(Certif2(1))
                End If

                '3 campo
                Canvas.CurrentX = OrizzPointFO + Bordo
                If Len(Certif2(2)) > 0 Then
                    contacer = contacer + 1
                    Canvas.PrintVB(Certif2(2))
                End If
                ' With fewer than two non-empty fields, an extra blank line gives the column
                ' enough height.
                If contacer < 2 Then
                    Canvas.PrintVB("")
                End If
            End If
        End If

        Canvas.PrintVB("")

        Canvas.ForeColor = Nothing

        Canvas.dwLine(Bordo, Canvas.CurrentY, DMpag - Bordo, Canvas.CurrentY, 0)


        '--------stampa headcommitente
        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Committente, 1)

        ' Prints client, description and location, and records YCommittente.
        Intestazione(Canvas, DatiG.Committente, 0, DataProva, DatiG.Descrizione, DatiG.Localita, Bordo, DXF)

        Canvas.dwLine(Bordo, Canvas.CurrentY, DMpag - Bordo, Canvas.CurrentY, 0)

        Canvas.PrintVB("")
        Canvas.CurrentX = Bordo

        '###############################################################################
        ' ************** Diagramma  **************

        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.IntestazioneGrafici, 1)

        Canvas.CurrentX = OrizzPoint


        Dim v_dett As Single = Canvas.CurrentY
        Canvas.CurrentX = OrizzPointFO
        If OpzChart.VistaGrafici = 0 Or OpzChart.VistaGrafici = 1 Then
            istring = ir(62591) + UnitUser.Lm
        Else
            istring = ir(51158)
        End If


        Canvas.CurrentY = v_dett
        Canvas.PrintVB(istring)


        Canvas.CurrentX = OrizzpointSP
        istring = ""
        If OpzChart.VistaGrafici = 0 Or OpzChart.VistaGrafici = 3 Then
            If Istr > 0 Then
                istring = Lr(815)
            End If
        Else
            istring = ""
        End If


        If OpzChart_VistaStratigrafia = 1 Then
            istring = ""
        End If

        Canvas.CurrentY = v_dett

        Canvas.CurrentY = Canvas.CurrentY + 0.5
        ' Ymis is the chart's top edge: one text line below the heading row, plus 0.5. It is also
        ' returned through Yop.
        Ymis = Canvas.CurrentY + Canvas.TextHeight(ir(62601))
        Yop = Ymis
        '######################################################################
        If OpzChart.ScaleImposta = True And OpzChart.ScaleGraf > 0 Then
            plscala = OpzChart.ScaleGraf
            'controllo che la scala non sia troppo piccola, cioè che il grafico
            'disegnato non esca fuori dal foglio A4 21: lunghezza utile del grafico
            plscala2 = Int(ProfonditaProva / (area1 - Yop - Bordo - 0.5) + 0.99)
            If plscala < plscala2 Then
                plscala = plscala2
            End If
        Else
            plscala = Int(ProfonditaProva / (area1 - Yop - Bordo - 0.5) + 0.99)
        End If
        ' Stops before drawing axes when no blow count was found.
        If MaxColpi = 0 Then Exit Sub

        Canvas.ForeColor = Nothing
        ' Height of one reading row on paper, e.g. step 10 at scale 73 is about 0.137.
        PassoC = PassoStrumento / plscala

        If graficiSeparati = False Then

            Yop = Ymis
            '#############################################################################
            'DISEGNAMO DELLE PROFONDITÀ CORRISPONDENTE AGLI ASSI N E PROFONDITÀ
            ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Testiliberi, 1)

            '#######################################
            Canvas.CurrentX = OrizzPoint
            Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(51071))


            Canvas.PrintVB(ir(62614))

            ' Tick spacing is roughly a tenth of the maximum, rounded to an integer. Example: max
            ' 18 gives 2 and plx = 2*23.5/18 = 2.61. A max below 5 gives 0, which is forced to 5;
            ' then plx exceeds the width and no vertical gridlines are drawn.
            Dim maxNtemp As Integer = MaxColpi / 10
            If maxNtemp = 0 Then maxNtemp = 5

            plx = maxNtemp * Larghezza / MaxColpi

            '******DISEGNO ORIZZONTALE
            Ox = OrizzPoint
            I = 0

            ' Adds a dashed vertical gridline and a count label at every tick that still fits
            ' inside the chart width.
            While Ox <= OrizzPoint + Larghezza - plx
                I = I + 1
                Ox = Ox + plx
                Canvas.CurrentX = Ox + 0.001
                Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(51071))
                Canvas.PrintVB(I * maxNtemp)

                With Canvas.dwLine(Ox, Yop - 0.1, Ox, Yop + ProfonditaProva / plscala, Drawing.Color.LightGray)
                    .DashStyle = DashStyle.Dash
                    .DashPattern = patternLineeTratteggiate
                End With
            End While
            '##########################################
            Ox = 0
            Ox2 = OrizzPoint + Larghezza
            I = 0
            ' One horizontal gridline per 100 depth units, labelled 1, 2, 3 and so on. At scale 73
            ' they are 1.37 apart, and the loop stops before passing the chart bottom.
            Tempo1 = 100.0F / plscala
            plxmis = OrizzPoint - OrigineV * 0.5
            ' Labels are placed left of the axis by the width of a sample string, so numbers of
            ' that width end at the axis.
            Vox1 = plxmis - Canvas.TextWidth(ir(62631))
            While Ox <= ProfonditaProva / plscala
                Ox = Ox + Tempo1

                If Ox > ProfonditaProva / plscala Then Exit While
                Call Canvas.dwLine(plxmis, Ox + Yop, Ox2, Ox + Yop, Drawing.Color.LightGray)
                I = I + 1
                IYbase = CStr(I)
                Canvas.CurrentX = Vox1
                Canvas.CurrentY = Yop + Ox - Canvas.TextHeight(IYbase) * 0.5
                Canvas.PrintVB(IYbase)
            End While


            '-------------------------------------------------------
            '    TRACCIO LE LINEE FINALI DEL GRAFICO
            Ymis = Yop
            plxmis = OrizzPoint
            Ox = Yop + ProfonditaProva / plscala
            ' Rx and Ry mark the chart's top-right corner, where the test legend is stacked.
            Rx = (OrizzPoint + Larghezza)
            Ry = Yop
            ' Closes the chart with black lines at the top and at the full test depth.
            Call Canvas.dwLine(OrizzPoint - OrigineV, Yop, OrizzPoint + Larghezza, Yop, RGB(0, 0, 0))  'Chiude il Grafico

            Call Canvas.dwLine(OrizzPoint - OrigineV, Ox, OrizzPoint + Larghezza, Ox, RGB(0, 0, 0)) 'Chiude il grafico


            If Not istogrammacomparazione Then
                For Nprova = 1 To UBound(ProvaX)

                    If ProvaX(Nprova).Selected = True Then
                        If ProvaX(Nprova).Tipo = 100 Then
                            '.............traccio la colonna del nr colpi.................
                            '--------------
                            NColpiAN = UBound(ProvaX(Nprova).NColpi)
                            If NColpiAN < 0 Then
                                NColpiAN = 0
                            End If
                            ReDim NColpi(NColpiAN)

                            System.Array.Copy(ProvaX(Nprova).NColpi, NColpi, ProvaX(Nprova).NColpi.Length)

                            If ComparazioneProveTratto Then
                                i3 = IIf(Nprova < 6, Nprova, 6)
                            End If
                            nColpiProva = UBound(ProvaX(Nprova).NColpi)
                            ' Ptemp gets one outline per reading, indices 1 to nColpiProva.
                            ' Initialize allocates each element's coordinate arrays before they
                            ' are filled.
                            ReDim Ptemp(nColpiProva)
                            For kk = 1 To nColpiProva
                                Ptemp(kk).Initialize()
                            Next

                            For I2 = 1 To CShort(nColpiProva)
                                ' Bar end is proportional to the shared maximum. Example: count 9,
                                ' max 18, width 23.5 gives a bar 11.75 long. The row spans from
                                ' (I2-1)*PassoC to I2*PassoC below the origin.
                                Ox = plxmis + NColpi(I2) * Larghezza / MaxColpi
                                OrizzPoint1 = Ymis + (I2 - 1) * PassoC
                                OrizzPoint2 = Ymis + I2 * PassoC
                                ' Corners run base-bottom, base-top, value-top, value-bottom, then
                                ' back to base-bottom.
                                Ptemp(I2).x(1) = plxmis
                                Ptemp(I2).Y(1) = OrizzPoint2
                                Ptemp(I2).x(2) = plxmis
                                Ptemp(I2).Y(2) = OrizzPoint1
                                Ptemp(I2).x(3) = Ox
                                Ptemp(I2).Y(3) = OrizzPoint1
                                Ptemp(I2).x(4) = Ox
                                Ptemp(I2).Y(4) = OrizzPoint2
                                Ptemp(I2).x(5) = plxmis
                                Ptemp(I2).Y(5) = OrizzPoint2
                            Next
                            ' For each reading, draws the base edge and the value edge, plus
                            ' horizontal joins to the previous and next reading's value edges,
                            ' producing a stepped profile in the test's colour.
                            For i3 = 1 To UBound(Ptemp)
                                Canvas.dwLine(Ptemp(i3).x(1), Ptemp(i3).Y(1), Ptemp(i3).x(1), Ptemp(i3).Y(2), ProvaX(Nprova).ColoreProva)
                                Canvas.dwLine(Ptemp(i3).x(4), Ptemp(i3).Y(4), Ptemp(i3).x(3), Ptemp(i3).Y(3), ProvaX(Nprova).ColoreProva)

                                If i3 > 1 Then
                                    Canvas.dwLine(Ptemp(i3 - 1).x(4), Ptemp(i3 - 1).Y(4), Ptemp(i3).x(3), Ptemp(i3).Y(3), ProvaX(Nprova).ColoreProva)
                                End If
                                If i3 < UBound(Ptemp) Then
                                    Canvas.dwLine(Ptemp(i3).x(4), Ptemp(i3).Y(4), Ptemp(i3 + 1).x(3), Ptemp(i3 + 1).Y(3), ProvaX(Nprova).ColoreProva)
                                End If
                            Next


                        End If
                    End If
                Next
                ' Releases the outlines once all tests are drawn.
                Ptemp = New PtempSTR(0) {}
            Else
                '       *-*-*-*-*-*-*-*-*-*-BLOCCHI PIENI*-*-
                For Nprova = 1 To UBound(ProvaX)
                    If ProvaX(Nprova).Selected = True Then
                        If ProvaX(Nprova).Tipo = 100 Then
                            '--------------
                            NColpiAN = UBound(ProvaX(Nprova).NColpi)
                            If NColpiAN < 0 Then
                                NColpiAN = 0
                            End If
                            ReDim NColpi(NColpiAN)

                            System.Array.Copy(ProvaX(Nprova).NColpi, NColpi, ProvaX(Nprova).NColpi.Length)


                            Dim ncol As Short

                            ncol = UBound(ProvaX(Nprova).NColpi)
                            For I2 = 1 To ncol
                                Ox = plxmis + NColpi(I2) * Larghezza / MaxColpi
                                OrizzPoint1 = Ymis + (I2 - 1) * PassoC
                                OrizzPoint2 = Ymis + I2 * PassoC
                                Canvas.dwRect(plxmis, OrizzPoint1, Ox, OrizzPoint2, 0, ProvaX(Nprova).ColoreProva, "", 0)

                                Canvas.CurrentX = Ox + 0.2
                                ' Centres the label vertically in the row; the text height is
                                ' measured on IYbase before it is updated to the current count.
                                Canvas.CurrentY = OrizzPoint1 + (Math.Abs(OrizzPoint1 - OrizzPoint2) * 0.5 - Canvas.TextHeight(IYbase) * 0.5)
                                IYbase = CStr(NColpi(I2))

                                If OpzChart.ViewNrColpi = 1 Then
                                    If Val(IYbase) > 0 Then
                                        Canvas.PrintVB(IYbase)
                                    End If
                                End If

                                ' A short tick left of the axis marks the bottom of each reading
                                ' row.
                                Call Canvas.dwLine(OrizzPoint - 0.1, OrizzPoint2, OrizzPoint, OrizzPoint2, 0)

                            Next 'FINE del ciclo di riempimento della matrice dei nrcolpi
                        End If
                    End If
                Next
            End If

            ' Legend entries are stacked downward from the chart's top-right corner, 1.5 rows
            ' apart, one per plotted test, in the same order as the tests.
            I2 = 0
            For Nprova = 1 To UBound(ProvaX)
                If ProvaX(Nprova).Selected = True Then
                    If ProvaX(Nprova).Tipo = 100 Then
                        I2 = I2 + 1
                        OrizzPoint1 = Ry + I2 * PassoC * 1.5
                        'si disegna la legenda per il nome della prova
                        If ComparazioneProveTratto Then
                            i3 = IIf(Nprova < 6, Nprova, 6)
                            Canvas.dwLine(Rx, OrizzPoint1, Rx + 1.5 * PassoC, OrizzPoint1, ProvaX(Nprova).ColoreProva)
                            Canvas.CurrentX = Rx + 1.5 * PassoC + 0.2
                            Canvas.CurrentY = OrizzPoint1
                            Canvas.PrintVB(ProvaX(Nprova).SiglaProva)
                        Else
                            Canvas.dwRect(Rx, OrizzPoint1, Rx + PassoC, OrizzPoint1 + PassoC, 0, ProvaX(Nprova).ColoreProva, "", 0)
                            Canvas.CurrentX = Rx + PassoC + 0.2
                            Canvas.CurrentY = OrizzPoint1
                            Canvas.PrintVB(ProvaX(Nprova).SiglaProva)
                        End If
                    End If
                End If

            Next

        Else

            ' Separate-panel mode: collects the indices of the selected Tipo 100 tests so each one
            ' gets its own panel.
            Dim listaIndiciProveSelezionate As System.Collections.Generic.List(Of Integer) = New System.Collections.Generic.List(Of Integer)
            For Nprova = 1 To UBound(ProvaX)
                If ProvaX(Nprova).Selected = True AndAlso ProvaX(Nprova).Tipo = 100 Then
                    listaIndiciProveSelezionate.Add(Nprova)
                End If
            Next
            'Numero di prove da disegnare
            Dim numeroProveTr As Integer = listaIndiciProveSelezionate.Count
            Dim limAreaStart As Single = OrizzPoint
            Dim limAreaEnd As Single = OrizzPointFO
            ' Splits the area from OrizzPoint to OrizzPointFO into equal panels. Example: 2.0 to
            ' 26.5 with 3 tests gives (24.5 - (3 - 1))/3 = 7.5 per panel, with panels starting 8.5
            ' apart.
            Dim larghezzaGrafico As Single = (limAreaEnd - limAreaStart - (2 * OrigineV * (numeroProveTr) - 1)) / (numeroProveTr)

            Yop = Ymis

            '#############################################################################
            'DISEGNAMO DELLE PROFONDITÀ CORRISPONDENTE AGLI ASSI N E PROFONDITÀ
            ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Testiliberi, 1)

            ' First pass draws each panel's axes and grid; the second pass below draws the data
            ' into the same panel positions.
            For nnn As Integer = 0 To numeroProveTr - 1
                '----ridefinisco la posiziona di dove mettere i grafici
                OrizzPoint = limAreaStart + nnn * (larghezzaGrafico + 2 * OrigineV)
                OrizzPointFO = limAreaStart + nnn * (larghezzaGrafico + 2 * OrigineV) + larghezzaGrafico
                Larghezza = OrizzPointFO - OrizzPoint

                'trovo il NumeroColpi Massimo della Singola Prova del gruppo che stò elaborando
                MaxColpi = 0
                Dim provaSelezionata As Integer = listaIndiciProveSelezionate(nnn)
                For k = 1 To UBound(ProvaX(provaSelezionata).NColpi)
                    If ProvaX(provaSelezionata).NColpi(k) > MaxColpi Then
                        MaxColpi = ProvaX(provaSelezionata).NColpi(k)
                    End If
                Next
                '#######################################
                Canvas.CurrentX = OrizzPoint
                Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(51071))


                Canvas.PrintVB(ir(62614))

                ' Ticks are kept at least 0.5 apart. If the tenth-of-max spacing is narrower, plx
                ' becomes 0.5 and the label step is recomputed from it.
                Dim maxNtemp As Integer = MaxColpi / 10

                plx = maxNtemp * Larghezza / MaxColpi
                If plx < 0.5 Then
                    plx = 0.5
                    maxNtemp = plx * MaxColpi / Larghezza
                End If

                '******DISEGNO ORIZZONTALE
                Ox = OrizzPoint
                I = 0

                While Ox <= OrizzPoint + Larghezza - plx
                    I = I + 1
                    Ox = Ox + plx
                    Canvas.CurrentX = Ox + 0.001
                    Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(51071))
                    Canvas.PrintVB(I * maxNtemp)

                    With Canvas.dwLine(Ox, Yop - 0.1, Ox, Yop + ProfonditaProva / plscala, Drawing.Color.LightGray)
                        .DashStyle = DashStyle.Dash
                        .DashPattern = patternLineeTratteggiate
                    End With
                End While
                '##########################################
                Ox = 0
                Ox2 = OrizzPoint + Larghezza
                I = 0
                Tempo1 = 100.0F / plscala
                plxmis = OrizzPoint - OrigineV * 0.5
                Vox1 = plxmis - Canvas.TextWidth(ir(62631))
                While Ox <= ProfonditaProva / plscala
                    Ox = Ox + Tempo1

                    If Ox > ProfonditaProva / plscala Then Exit While
                    Call Canvas.dwLine(plxmis, Ox + Yop, Ox2, Ox + Yop, Drawing.Color.LightGray)
                    I = I + 1
                    IYbase = CStr(I)
                    Canvas.CurrentX = Vox1
                    Canvas.CurrentY = Yop + Ox - Canvas.TextHeight(IYbase) * 0.5
                    Canvas.PrintVB(IYbase)
                End While


                '-------------------------------------------------------
                '    TRACCIO LE LINEE FINALI DEL GRAFICO
                Ymis = Yop
                plxmis = OrizzPoint
                Ox = Yop + ProfonditaProva / plscala
                Call Canvas.dwLine(OrizzPoint - OrigineV, Yop, OrizzPoint + Larghezza, Yop, RGB(0, 0, 0))  'Chiude il Grafico

                Call Canvas.dwLine(OrizzPoint - OrigineV, Ox, OrizzPoint + Larghezza, Ox, RGB(0, 0, 0)) 'Chiude il grafico

            Next
            '-------------------------------------------------
            For nnn As Integer = 0 To numeroProveTr - 1
                'trcponamo la prova da analizzare e definiamo le aree
                Nprova = listaIndiciProveSelezionate(nnn)
                '----ridefinisco la posiziona di dove mettere i grafici
                OrizzPoint = limAreaStart + nnn * (larghezzaGrafico + 2 * OrigineV)
                OrizzPointFO = limAreaStart + nnn * (larghezzaGrafico + 2 * OrigineV) + larghezzaGrafico
                Larghezza = OrizzPointFO - OrizzPoint


                Ymis = Yop
                plxmis = OrizzPoint
                If ProvaX(Nprova).Selected = True Then
                    MaxColpi = 0
                    Dim provaSelezionata As Integer = listaIndiciProveSelezionate(nnn)
                    For k = 1 To UBound(ProvaX(provaSelezionata).NColpi)
                        If ProvaX(provaSelezionata).NColpi(k) > MaxColpi Then
                            MaxColpi = ProvaX(provaSelezionata).NColpi(k)
                        End If
                    Next
                    NColpiAN = UBound(ProvaX(Nprova).NColpi)
                    If NColpiAN < 0 Then
                        NColpiAN = 0
                    End If
                    ReDim NColpi(NColpiAN)

                    System.Array.Copy(ProvaX(Nprova).NColpi, NColpi, ProvaX(Nprova).NColpi.Length)

                    If ComparazioneProveTratto Then
                        i3 = IIf(Nprova < 6, Nprova, 6)
                    End If
                    nColpiProva = UBound(ProvaX(Nprova).NColpi)
                    ReDim Ptemp(nColpiProva)
                    For kk = 1 To nColpiProva
                        Ptemp(kk).Initialize()
                    Next

                    For I2 = 1 To CShort(nColpiProva)
                        ' A zero maximum collapses every bar onto the axis instead of dividing by
                        ' zero.
                        Ox = plxmis + NColpi(I2) * If(MaxColpi <> 0, Larghezza / MaxColpi, 0.0F)
                        OrizzPoint1 = Ymis + (I2 - 1) * PassoC
                        OrizzPoint2 = Ymis + I2 * PassoC
                        Ptemp(I2).x(1) = plxmis
                        Ptemp(I2).Y(1) = OrizzPoint2
                        Ptemp(I2).x(2) = plxmis
                        Ptemp(I2).Y(2) = OrizzPoint1
                        Ptemp(I2).x(3) = Ox
                        Ptemp(I2).Y(3) = OrizzPoint1
                        Ptemp(I2).x(4) = Ox
                        Ptemp(I2).Y(4) = OrizzPoint2
                        Ptemp(I2).x(5) = plxmis
                        Ptemp(I2).Y(5) = OrizzPoint2
                    Next
                    ' Filled mode draws each reading as a four-point polygon built from the
                    ' top-left and bottom-right corners of its outline, with a black border.
                    If istogrammacomparazione = (True) Then
                        For i3 = 1 To UBound(Ptemp)
                            Dim P0 As PointF = New PointF(Ptemp(i3).x(2), Ptemp(i3).Y(2))
                            Dim p1 As PointF = New PointF(Ptemp(i3).x(4), Ptemp(i3).Y(4))
                            Canvas.GetCad.dwPolyGon(New Double() {P0.X, p1.X, p1.X, P0.X}, New Double() {p1.Y, p1.Y, P0.Y, P0.Y}, 4, Drawing.Color.Black, Drawing.ColorTranslator.FromOle(ProvaX(Nprova).ColoreProva), "")
                        Next
                    Else
                        ' The loop stops one short of the last reading so the join to reading i3+1
                        ' always exists; the last reading is reached only through that join.
                        For i3 = 1 To UBound(Ptemp) - 1
                            Canvas.dwLine(Ptemp(i3).x(1), Ptemp(i3).Y(1), Ptemp(i3).x(1), Ptemp(i3).Y(2), ProvaX(Nprova).ColoreProva)
                            Canvas.dwLine(Ptemp(i3).x(4), Ptemp(i3).Y(4), Ptemp(i3).x(3), Ptemp(i3).Y(3), ProvaX(Nprova).ColoreProva)

                            If i3 > 1 Then
                                Canvas.dwLine(Ptemp(i3 - 1).x(4), Ptemp(i3 - 1).Y(4), Ptemp(i3).x(3), Ptemp(i3).Y(3), ProvaX(Nprova).ColoreProva)
                            End If
                            Canvas.dwLine(Ptemp(i3).x(4), Ptemp(i3).Y(4), Ptemp(i3 + 1).x(3), Ptemp(i3 + 1).Y(3), ProvaX(Nprova).ColoreProva)
                        Next
                    End If

                End If
            Next
            ' Releases the outlines after all panels are drawn.
            Ptemp = New PtempSTR(0) {}
        End If

    End Sub

    ''' <summary>
    ''' Darkens a colour by subtracting the same amount from each channel, clamped at 0. Example:
    ''' (100, 30, 200) minus 50 gives (50, 0, 150). The result is fully opaque.
    ''' </summary>
    Public Function RiduciGradazione(ByVal colore As Color, ByVal riduzione As Integer) As Color
        Dim r As Integer = Math.Max(0, colore.R - riduzione)
        Dim g As Integer = Math.Max(0, colore.G - riduzione)
        Dim b As Integer = Math.Max(0, colore.B - riduzione)
        Return Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Draws the single-test portrait sheet from the arrays filled by FillMatrix or FillMatrix_S.
    ''' Yop returns the chart origin, plscala the depth scale, and callRedraw controls whether the
    ''' CAD view is refreshed at the end.
    ''' </summary>
    Public Sub Draw_Mod(ByRef Canvas As Class_VD, _
            ByRef JAnalysis As Short, ByRef PassoStrumento As Short, ByRef Rivestimento As Short, _
            ByRef Yop As Single, ByRef plscala As Single, Optional ByRef DXF As Boolean = False, _
            Optional ByRef DXFGRAF As Boolean = False, Optional ByVal callRedraw As Boolean = True)
        Canvas.GetCad.SetAsDefaultCad()
        If JAnalysis = 0 Then Exit Sub 'la prova non è prevista
        ' Yop is reset here because the header starts at Yop + Bordo.
        Yop = 0
        If NumeroLetture = 0 Then Exit Sub

        Dim I As Short
        Dim MaxColpi As Short, Profmax As Short, Istr As Short
        Dim MaxCpenetrometria As Single
        Dim Bordo As Single, Larghezza As Single, OrigineV As Single
        Dim OrizzPoint As Single, OrizzPointFO As Single, OrizzpointSP As Single
        Dim PassoC As Single, ProfGrafico As Single
        Dim plx As Single, Ox As Single, Oy As Single, Ox2 As Single
        Dim Tempo1 As Single, plxmis As Single, Vox1 As Single
        Dim OrizzPoint1 As Single, OrizzPoint2 As Single
        Dim XRiv As Single, Y1Riv As Single, Y2Riv As Single
        Dim kaux As Short
        Dim PassoRD As Single, ResPrec As Single, ResCorr As Single
        Dim Xc As Single, Yc As Single 'COORDINATE PER IL TESTO DEL NUMERO DI STRATO
        Dim XDescr As Single, XDescrFine As Single, ProfCumulata As Single
        Dim YRiga As Single, XDestra As Single, YF1 As Single
        Dim bClfiumeSx As Single, yClfiumeSx As Single
        Dim lw As Single, lh As Single
        Dim plscala2 As Single
        Dim YFalda1 As Single, YFalda2 As Single
        Dim istring As String
        Dim Autorizzaziorighe() As String
        Dim JStrumento As Integer
        Dim Certif2, contacer As Object
        Dim TestoFalda As String
        Dim Ytt As Single
        Dim hh As Single
        Dim v_dett As Single
        Dim maxNtemp As Integer
        Dim UltimoY As Single
        Dim ColoreRiv As Color
        Dim colore As Integer
        Dim VediAutot As Boolean
        Dim testo As GCadText
        Dim dimTesto As SizeF
        Dim tx1 As Single

        Bordo = 2
        Dim DMfoglio As Single = 21.0F
        Dim DMpag As Single = 29.0F

        '*********************
        ' DIMENSIONAMENTO AREA DI LAVORO
        '*********************
        Canvas.GetCad.BackColor = Drawing.Color.DarkGray
        ' Portrait sheet: 21 wide by 29 high.
        Canvas.dwRect(0, 0, DMfoglio, DMpag, Drawing.ColorTranslator.ToOle(Drawing.Color.White), Drawing.ColorTranslator.ToOle(Drawing.Color.White), "", 0)
        ' In this routine MaxColpi holds the number of readings, and Profmax becomes the largest
        ' blow count; the resistance maximum is found in the same pass.
        MaxColpi = UBound(NColpi)
        Istr = UBound(Hstrato)
        Profmax = -32000
        MaxCpenetrometria = -320000.0F
        For I = 1 To MaxColpi
            If NColpi(I) > Profmax Then Profmax = NColpi(I)
            If ResD(I) > MaxCpenetrometria Then MaxCpenetrometria = ResD(I)
        Next
        Profmax = Int(Profmax + 0.99)

        ' Fixed scale maxima replace the measured ones, matching the caps FillMatrix applied to
        ' the values.
        If OpzChart.ScalaNImpos Then
            If OpzChart.ValoreMaxN > 0 Then
                Profmax = OpzChart.ValoreMaxN
            End If
        End If

        If OpzChart.ScalaImpostaRD Then
            If OpzChart.ValoreResDmax > 0 Then
                MaxCpenetrometria = OpzChart.ValoreResDmax
            End If
        End If

        ' An odd maximum is made even, e.g. 23 becomes 24.
        If Profmax Mod 2 <> 0 Then Profmax = Profmax + 1
        Profmax = Int(Profmax + 0.99)

        If OpzChart.SpesLineeSfondo <= 0 Then OpzChart.SpesLineeSfondo = 1.0F
        If OpzChart.SpesRD <= 0 Then OpzChart.SpesRD = 1.0F

        OrigineV = 0.5
        ' Column width per view: 0 gives (21-4-2)/3 = 5, views 1 and 3 give 7.75, views 2 and 4
        ' give 16. Any other value leaves the width at 0.
        Select Case OpzChart.VistaGrafici
            Case 0
                Larghezza = (DMfoglio - Bordo * 2 - 4 * OrigineV) / 3
            Case 1, 3
                Larghezza = (DMfoglio - Bordo * 2 - 3 * OrigineV) / 2
            Case 2
                Larghezza = (DMfoglio - Bordo * 2 - 2 * OrigineV) / 1
            Case 4
                Larghezza = (DMfoglio - Bordo * 2 - 2 * OrigineV) / 1
        End Select

        ' For view 0: counts chart at 2.5, resistance chart at 8.5 and layer column at 14. View 3
        ' moves the layer column into the second slot, and view 4 to the first.
        OrizzPoint = Bordo + OrigineV
        OrizzPointFO = Bordo + OrigineV + Larghezza + OrigineV * 2
        OrizzpointSP = Bordo + OrigineV * 4 + Larghezza * 2  'orizzontalPoint per la stratigrafia
        If OpzChart.VistaGrafici = 3 Then
            OrizzpointSP = Bordo + OrigineV * 4 + Larghezza * 1
        ElseIf OpzChart.VistaGrafici = 4 Then
            OrizzpointSP = Bordo + OrigineV * 1
        End If

        Canvas.CurrentY = Yop + Bordo
        Canvas.CurrentX = Bordo

        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Intestazione, 1)
        Canvas.ForeColor = OpzioniModello.Intestazione.FontColore

        Ytt = 0
        ' The logo height is the number of non-empty user lines times the height of a sample
        ' string.
        hh = Canvas.TextHeight(ir(38494))
        Dim LineeUtente As Boolean() = New Boolean(3) {Len(UtenteRiga1) > 0, Len(UtenteRiga2) > 0, Len(UtenteRiga3) > 0, Len(UtenteRiga4) > 0}
        For Each righeUtente As Boolean In LineeUtente
            If righeUtente = True Then
                Ytt = Ytt + hh
            End If
        Next

        bClfiumeSx = Bordo
        yClfiumeSx = Canvas.CurrentY
        If FileExists(OpzChart.NomeFileLogo) = -1 Then
            lw = IIf(OpzChart_Logo_W <= 0, 2.5, OpzChart_Logo_W)
            lh = Ytt
            Canvas.dwImage(OpzChart.NomeFileLogo, bClfiumeSx, yClfiumeSx, lw, lh, 2)
        End If

        If Len(UtenteRiga1) > 0 Then
            Canvas.CurrentX = bClfiumeSx + lw + 0.1
            Canvas.PrintVB(UtenteRiga1)
            If Len(UtenteRiga2) > 0 Then
                Canvas.CurrentX = bClfiumeSx + lw + 0.1
                Canvas.PrintVB(UtenteRiga2)
            End If
            If Len(UtenteRiga3) > 0 Then
                Canvas.CurrentX = bClfiumeSx + lw + 0.1
                Canvas.PrintVB(UtenteRiga3)
            End If
            If Len(UtenteRiga4) > 0 Then
                Canvas.CurrentX = bClfiumeSx + lw + 0.1
                Canvas.PrintVB(UtenteRiga4)
            End If
        End If

        Canvas.PrintVB("")
        If Canvas.CurrentY < yClfiumeSx + lh Then Canvas.CurrentY = yClfiumeSx + lh + 0.1

        Canvas.dwLine(Bordo, Canvas.CurrentY, DMfoglio - Bordo, Canvas.CurrentY, 0)

        Canvas.PrintVB("")

        If OpzChart_VistaAutorizzazioneMinisteriale Then
            ModelloAssegnaImpostazioni(Canvas, OpzioniModello.AutorizzazioneMin, 1)

            'separo tutte le prime 4 linee dell'autorizzazione ministeriale
            Autorizzaziorighe = Split(Autorizzazione_text, ir(38542))
            bClfiumeSx = Bordo
            yClfiumeSx = Canvas.CurrentY
            lw = 0
            lh = 0
            tx1 = 0
            For Each riga As String In Autorizzaziorighe
                If Len(riga) > 0 Then
                    tx1 = tx1 + Canvas.TextHeight(ir(38494))
                End If
            Next

            If FileExists(Autorizzazione_logo) = -1 Then
                lw = IIf(OpzChart_Logo_W <= 0, 2.5, OpzChart_Logo_W)
                lh = tx1
                Canvas.dwImage(Autorizzazione_logo, bClfiumeSx, yClfiumeSx, lw, lh, 1)
            End If
            VediAutot = False
            For I = 0 To UBound(Autorizzaziorighe)
                Canvas.CurrentX = bClfiumeSx + lw
                If Len(Autorizzaziorighe(I)) > 0 Then
                    VediAutot = True
                    Canvas.PrintVB(Autorizzaziorighe(I))
                End If
            Next
            If Canvas.CurrentY < yClfiumeSx + lh Then Canvas.CurrentY = yClfiumeSx + lh + 0.1
            If VediAutot = True Then
                Canvas.PrintVB("")
                Canvas.dwLine(Bordo, Canvas.CurrentY, DMfoglio - Bordo, Canvas.CurrentY, 0)
            End If
        End If

        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.DescrizioneProva, 1)

        If VediAutot = True Then Canvas.PrintVB("")

        If OpzChart.ViewInfostrumentali = False Then
            istring = ""
            YRiga = Canvas.CurrentY
            Canvas.CurrentX = Bordo
            Canvas.PrintVB(istring)
        Else
            istring = (Lr(734) + ir(38547) + Trim$(ProvaX(JAnalysis).SiglaProva))
            YRiga = Canvas.CurrentY
            Canvas.CurrentX = Bordo
            Canvas.PrintVB(istring)

            '------------ricerca dello strumento--------
            JStrumento = Find_Strumento(JAnalysis)
            Canvas.CurrentX = Bordo
            Canvas.PrintVB(Lr(549) + ir(38547) + Strumenti(JStrumento).Tipo)
        End If

        ' Certificate fields are printed in the second column from the height of the test-code
        ' line, only when the split gives exactly three parts.
        If Len(ProvaX(JAnalysis).Certificato) > 2 And InStr(ProvaX(JAnalysis).Certificato, ir(38588)) > 0 Then
            Certif2 = Split(ProvaX(JAnalysis).Certificato, ir(38588))
            contacer = 0

            If UBound(Certif2) = 2 Then
                '1 campo
                Canvas.CurrentY = YRiga
                Canvas.CurrentX = OrizzPointFO + Bordo
                If Len(Certif2(0)) > 0 Then
                    contacer = contacer + 1
                    Canvas.PrintVB(Certif2(0))
                End If

                '2 campo
                Canvas.CurrentX = OrizzPointFO + Bordo
                If Len(Certif2(1)) > 0 Then
                    contacer = contacer + 1
                    Canvas.PrintVB(Certif2(1))
                End If

                '3 campo
                Canvas.CurrentX = OrizzPointFO + Bordo
                If Len(Certif2(2)) > 0 Then
                    contacer = contacer + 1
                    Canvas.PrintVB(Certif2(2))
                End If
                If contacer < 2 Then
                    Canvas.PrintVB("")
                End If
            End If
        End If

        Canvas.PrintVB("")

        Canvas.ForeColor = 0

        Canvas.dwLine(Bordo, Canvas.CurrentY, DMfoglio - Bordo, Canvas.CurrentY, 0)

        '--------stampa headcommitente
        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Committente, 1)

        Intestazione(Canvas, DatiG.Committente, 0, DataProva, DatiG.Descrizione, DatiG.Localita, Bordo, DXF)

        ' XDestra and YF1 are the right margin and the Y below the client block; the date and
        ' scale label are aligned to them at the end.
        XDestra = DMfoglio - Bordo
        YF1 = Canvas.CurrentY

        Canvas.dwLine(Bordo, Canvas.CurrentY, DMfoglio - Bordo, Canvas.CurrentY, 0)

        Canvas.PrintVB("")
        Canvas.CurrentX = Bordo

        ' ************** Diagramma  **************
        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.IntestazioneGrafici, 1)

        Canvas.CurrentX = OrizzPoint
        ' View 4 shows only the layer column, so its heading goes in the first slot.
        If OpzChart.VistaGrafici = 4 Then
            istring = Lr(815)
        Else
            istring = Lr(814)
        End If
        v_dett = Canvas.CurrentY
        Canvas.PrintVB(istring)

        Canvas.CurrentX = OrizzPointFO
        If OpzChart.VistaGrafici = 0 Or OpzChart.VistaGrafici = 1 Then
            istring = ir(38605) + UnitUser.Lm
        Else
            istring = ir(38547)
        End If
        Canvas.CurrentY = v_dett
        Canvas.PrintVB(istring)

        Canvas.CurrentX = OrizzpointSP
        istring = ""
        If OpzChart.VistaGrafici = 0 Or OpzChart.VistaGrafici = 3 Then
            If Istr > 0 Then
                istring = Lr(815)
            End If
        Else
            istring = ""
        End If

        If OpzChart_VistaStratigrafia = 1 Then
            istring = ""
        End If

        Canvas.CurrentY = v_dett
        Canvas.PrintVB(istring)

        Canvas.CurrentY = Canvas.CurrentY + 0.5
        Yop = Canvas.CurrentY + Canvas.TextHeight(ir(38614))
        ' Publishes the chart origin to Frm_Strati.
        Frm_Strati.YOrigineGrafici = Yop

        ' Same rounding-up scale as the comparison chart, but against the portrait height.
        ' Example: depth 800, Yop 9, so 29 - 9 - 2 - 0.5 = 17.5 and 800/17.5 = 45.7 becomes 46.
        If OpzChart.ScaleImposta = True And OpzChart.ScaleGraf > 0 Then
            plscala = OpzChart.ScaleGraf
            'controllo che la scala non sia troppo piccola, cioè che il grafico
            'disegnato non esca fuori dal foglio
            plscala2 = Int(ProfonditaProva / (DMpag - Yop - Bordo - 0.5) + 0.99)
            If plscala < plscala2 Then
                plscala = plscala2
            End If
        Else
            plscala = Int(ProfonditaProva / (DMpag - Yop - Bordo - 0.5) + 0.99)
        End If

        ' The counts and resistance charts are skipped in view 4, and also when no reading has a
        ' positive maximum.
        If OpzChart.VistaGrafici <> 4 Then
            If Profmax = 0 Then Exit Sub

            Canvas.ForeColor = 0
            ProfGrafico = ProfonditaProva / plscala
            PassoC = PassoStrumento / plscala

            Yop = Canvas.CurrentY + Canvas.TextHeight(ir(38614))
            'DISEGNAMO DELLE PROFONDITÀ CORRISPONDENTE AGLI ASSI N E PROFONDITÀ
            ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Testiliberi, 1)

            Canvas.CurrentX = OrizzPoint
            Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(38494))
            Canvas.PrintVB(ir(38750))

            ' Tick step is about a tenth of the maximum; a result of 0 becomes 5. Example: max 24
            ' with width 5 gives step 2 and ticks 0.42 apart.
            maxNtemp = Profmax / 10
            If maxNtemp = 0 Then maxNtemp = 5

            plx = maxNtemp * Larghezza / Profmax

            '******DISEGNO ORIZZONTALE
            Ox = OrizzPoint
            I = 0
            While Ox <= OrizzPoint + Larghezza - plx
                I = I + 1
                Ox = Ox + plx
                Canvas.CurrentX = Ox + 0.001
                Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(38494))
                Canvas.PrintVB(CStr(I * maxNtemp))

                With Canvas.dwLine(Ox, Yop - 0.1, Ox, Yop + ProfGrafico, Drawing.Color.LightGray)
                    .DashStyle = DashStyle.Dash
                    .DashPattern = patternLineeTratteggiate
                End With
            End While

            Oy = 0
            Ox2 = OrizzPoint + Larghezza
            I = 0
            Tempo1 = 100.0F / plscala
            plxmis = OrizzPoint - OrigineV * 0.5
            Vox1 = plxmis - Canvas.TextWidth(ir(38064))
            ' UltimoY keeps the Y of the last depth label.
            UltimoY = 0
            While Oy <= ProfGrafico
                Oy = Oy + Tempo1
                If Oy > ProfGrafico Then Exit While
                Canvas.dwLine(plxmis, Oy + Yop, Ox2, Oy + Yop, Drawing.Color.LightGray)
                I = I + 1
                istring = CStr(I)
                Canvas.CurrentX = Vox1
                Canvas.CurrentY = Yop + Oy - Canvas.TextHeight(istring) * 0.5
                UltimoY = Yop + Oy - Canvas.TextHeight(istring) * 0.5
                Canvas.PrintVB(istring)
            End While

            plxmis = OrizzPoint
            Canvas.FontSize = Canvas.FontSize
            ColoreRiv = Drawing.Color.FromArgb(240, 240, 240)

            ' Casing counts are drawn first, as light grey bars with dashed borders, so the main
            ' bars drawn next sit on top of them.
            If Rivestimento = 1 Then
                For I = 1 To MaxColpi
                    XRiv = plxmis + NColpiRiv(I) * Larghezza / Profmax
                    Y1Riv = Yop + (I - 1) * PassoC
                    Y2Riv = Yop + I * PassoC
                    Canvas.dwRect(plxmis, Y1Riv, XRiv, Y2Riv, 0, Drawing.ColorTranslator.ToOle(ColoreRiv), "", 0).BorderStyle = DashStyle.Dash
                    Canvas.CurrentX = XRiv + 0.2
                    Canvas.CurrentY = Y1Riv + (Math.Abs(Y1Riv - Y2Riv) * 0.5 - Canvas.TextHeight(istring) * 0.5)
                    istring = CStr(NColpiRiv(I))
                    If OpzChart.ViewNrColpi = 1 AndAlso Val(istring) > 0 Then
                        Canvas.PrintVB(istring)
                    End If
                Next
            End If

            kaux = 0
            '    TRACCIO LE LINEE FINALI DEL GRAFICO
            Oy = Yop + ProfGrafico
            Canvas.dwLine(OrizzPoint - OrigineV, Yop, OrizzPoint + Larghezza, Yop, Drawing.Color.Black.ToArgb())
            Canvas.dwLine(OrizzPoint - OrigineV, Oy, OrizzPoint + Larghezza, Oy, Drawing.Color.Black.ToArgb())

            If Math.Abs(UltimoY - Oy) > PassoC / 1.8 Then
                Canvas.CurrentX = Vox1
                Canvas.CurrentY = Oy - Canvas.TextHeight(ir(38494)) * 1.05
            End If

            ' Bar lengths use the capped NColpi, but labels use NColpiNonTroncati. With a cap of
            ' 50, a reading of 63 shows a full-width bar labelled 63.
            For I = 1 To MaxColpi
                Ox = plxmis + NColpi(I) * Larghezza / Profmax
                OrizzPoint1 = Yop + (I - 1) * PassoC
                OrizzPoint2 = Yop + I * PassoC
                ' Uses the test colour, or the ScalaColori band colour for the count when the
                ' colour-scale option is 1.
                colore = ColoreProvaC
                If ScalaColori.OpzioneColoregrafico = 1 Then
                    colore = Cercacolore(NColpi(I))
                End If
                Canvas.dwRect(plxmis, OrizzPoint1, Ox, OrizzPoint2, 0, colore, "", 0)
                Canvas.CurrentX = Ox + 0.2
                Canvas.CurrentY = OrizzPoint1 + (Math.Abs(OrizzPoint1 - OrizzPoint2) * 0.5 - Canvas.TextHeight(istring) * 0.5)
                istring = CStr(NColpiNonTroncati(I))
                ' A label is printed only if the test record holds counts (an upper bound of -1
                ' means empty) and the value is positive.
                If OpzChart.ViewNrColpi = 1 And Not (UBound(ProvaX(JAnalysis).NColpi) = -1) AndAlso Val(istring) > 0 Then
                    Canvas.PrintVB(istring)
                End If
                Canvas.dwLine(OrizzPoint - 0.1, OrizzPoint2, OrizzPoint, OrizzPoint2, 0)
            Next 'FINE del ciclo di riempimento della matrice dei nrcolpi

            ' The resistance chart needs a view that has a second column and a non-zero maximum.
            If OpzChart.VistaGrafici <> 2 AndAlso MaxCpenetrometria <> 0 Then

                ' A colour with a zero alpha byte is made opaque before being used as ARGB. For
                ' example &H00FF8000 becomes &HFFFF8000, so it does not draw invisible.
                If ((OpzChart.ColorResD >> 24) And 255) = 0 Then
                    OpzChart.ColorResD = (OpzChart.ColorResD And &HFFFFFF) Or &HFF000000
                End If

                If OpzChart.VistaGrafici = 0 Or OpzChart.VistaGrafici = 1 Then
                    ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Testiliberi, 1)
                    Canvas.CurrentX = OrizzPointFO
                    Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(38494))
                    Canvas.PrintVB(ir(38750))
                    ' Five equal divisions. Example: max 12.3 is raised to 13, giving labels 2.6,
                    ' 5.2, and so on, each at one fifth of the width.
                    plx = Larghezza / 5
                    Ox = OrizzPointFO
                    MaxCpenetrometria = Int(MaxCpenetrometria + 0.99)
                    PassoRD = MaxCpenetrometria / 5
                    kaux = 0
                    While Ox <= Larghezza + OrizzPointFO - plx
                        kaux = kaux + 1
                        Ox = Ox + plx
                        Canvas.CurrentX = Ox
                        Canvas.CurrentY = Yop - 0.1 - Canvas.TextHeight(ir(38494))
                        istring = Format(kaux * PassoRD, ir(38099))
                        Canvas.PrintVB(istring)
                        With Canvas.dwLine(Ox, Yop - 0.1, Ox, Yop + ProfonditaProva / plscala, QBColor(7))
                            .DashStyle = DashStyle.Dash
                            .DashPattern = patternLineeTratteggiate
                        End With
                    End While
                    Canvas.dwLine(OrizzPointFO, Yop, OrizzPointFO + Larghezza, Yop, 0)

                    ' Each segment runs from the previous resistance at the top of the row to the
                    ' current one at the bottom, forming a continuous profile. ResPrec is still 0
                    ' for the first reading, so the line starts at the axis.
                    For I = 1 To MaxColpi
                        If I > 1 Then
                            ResPrec = ResD(I - 1)
                        End If
                        ResCorr = ResD(I)
                        plxmis = OrizzPointFO + Larghezza * ResPrec / MaxCpenetrometria
                        Ox = OrizzPointFO + Larghezza * ResCorr / MaxCpenetrometria
                        OrizzPoint1 = Yop + (I - 1) * PassoC
                        OrizzPoint2 = Yop + I * PassoC
                        With Canvas.dwLine(plxmis, OrizzPoint1, Ox, OrizzPoint2, Drawing.Color.FromArgb(OpzChart.ColorResD))
                            .LineWidth = OpzChart.SpesRD
                            If .LineWidth = 0 Then
                                .LineWidth = 1
                            End If
                        End With
                        ' A dashed horizontal from the axis to the resistance value marks the
                        ' bottom of every reading row.
                        With Canvas.dwLine(OrizzPointFO, OrizzPoint2, Ox, OrizzPoint2, QBColor(7))
                            .DashStyle = DashStyle.Dash
                            .DashPattern = patternLineeTratteggiate
                        End With
                    Next

                    ' The resistance chart gets its own axis, plus depth gridlines and labels
                    ' every 100 units, like the counts chart.
                    Canvas.dwLine(OrizzPointFO, Yop, OrizzPointFO, Yop + ProfonditaProva / plscala, QBColor(8))
                    Oy = 0
                    I = 0
                    Tempo1 = 100.0F / plscala
                    plxmis = OrizzPointFO - OrigineV * 0.5
                    Vox1 = plxmis - Canvas.TextWidth(ir(38064))
                    While Oy <= ProfGrafico
                        Oy = Oy + Tempo1
                        If Oy > ProfGrafico Then Exit While
                        Canvas.dwLine(plxmis, Oy + Yop, OrizzPointFO + Larghezza, Oy + Yop, 0)
                        I = I + 1
                        istring = CStr(I)
                        Canvas.CurrentX = Vox1
                        Canvas.CurrentY = Yop + Oy - Canvas.TextHeight(istring) * 0.5
                        Canvas.PrintVB(istring)
                    End While
                End If
            End If
        End If

        ' The layer column is drawn in views 0, 3 and 4. OrizzPoint2 carries each layer's bottom
        ' as the next layer's top, starting at the chart origin.
        If OpzChart.VistaGrafici = 0 Or OpzChart.VistaGrafici = 3 Or OpzChart.VistaGrafici = 4 Then
            OrizzPoint2 = Yop
            plxmis = OrizzpointSP + 1
            Ox = plxmis + 0.5
            XDescr = plxmis + 1
            XDescrFine = plxmis + Larghezza - 2
            ' A value of 1 for OpzChart_VistaStratigrafia hides the layers, but the water table
            ' below can still be drawn.
            If OpzChart_VistaStratigrafia = 0 Then
                ProfCumulata = 0
                For I = 1 To Istr
                    ModelloAssegnaImpostazioni(Canvas, OpzioniModello.DescrizioneStrato, 1)
                    ProfCumulata = ProfCumulata + Hstrato(I)
                    OrizzPoint1 = OrizzPoint2
                    OrizzPoint2 = OrizzPoint1 + Hstrato(I) / plscala
                    ' An empty texture path, or one that Dir cannot find, falls back to a solid
                    ' colour with a default for 0 or -1. Otherwise the texture fills the column.
                    If Len(PathTexture(I)) = 0 Or Dir(PathTexture(I), FileAttribute.Normal) = "" Then
                        If ColorStrato(I) = 0 Or ColorStrato(I) = -1 Then
                            ColorStrato(I) = 12648447
                        End If
                        Canvas.dwRect(OrizzpointSP, OrizzPoint1, OrizzpointSP + 1, OrizzPoint2, 0, ColorStrato(I), "", 0)
                        plxmis = OrizzpointSP
                        Ox = OrizzpointSP + 1
                    Else
                        Canvas.dwRect(OrizzpointSP, OrizzPoint1, OrizzpointSP + 1, OrizzPoint2, 0, ColorStrato(I), PathTexture(I), 0)
                    End If
                    If OpzChart.NumeroStrato Then
                        Canvas.CurrentX = OrizzpointSP + 0.5
                        Canvas.CurrentY = (OrizzPoint1 + OrizzPoint2) * 0.5
                        Canvas.PrintVB(CStr(I))
                    End If
                    ' Layout to the right of the colour column: a 0.6 thickness strip, then a 0.4
                    ' water-table strip when groundwater is present. Without groundwater, the
                    ' description box starts right after the thickness strip.
                    plxmis = OrizzpointSP + 1
                    Ox = plxmis + 0.6
                    XDescr = plxmis + 1
                    XDescrFine = plxmis + Larghezza - 1.5
                    If Not FaldaPresente Then
                        XDescr = Ox
                    End If
                    Canvas.dwRect(plxmis, OrizzPoint1, Ox, OrizzPoint2, 0, 0, "", 0)
                    If FaldaPresente Then
                        Canvas.dwRect(Ox, OrizzPoint1, XDescr, OrizzPoint2, 0, 0, "", 0)
                    End If
                    istring = Format(Hstrato(I), ir(38165)) & ir(38193)
                    Xc = (plxmis + Ox) * 0.5
                    Yc = (OrizzPoint1 + OrizzPoint2) * 0.5
                    Vox1 = Xc + 0.001
                    ' Thickness is written rotated 90 degrees, only when its padded width fits
                    ' within the layer's drawn height.
                    If OpzChart.ViewSpessoreStrati And Canvas.TextWidth(ir(38750) & istring & ir(38750)) < Hstrato(I) / plscala Then
                        Canvas.PrintVD(istring, Vox1, Yc, Canvas.FontSize * 0.8, Module_Utilities.ToDegree(Math.PI / 2, Canvas.GetCad), 0, Class_VD.VdConstVerJust.VdTextVerBottom, Class_VD.VdConstHorJust.VdTextHorCenter)
                    End If
                    ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Testiliberi, 0.5)
                    ' Only the first layer gets a label at its top edge. Every layer gets its
                    ' cumulative depth at its bottom edge, and that label is deleted when it is
                    ' wider than the layer is tall.
                    If I = 1 Then
                        Canvas.CurrentX = plxmis
                        Canvas.CurrentY = OrizzPoint1
                        If OpzChart.ViewQuoteProgressive Then
                            testo = Canvas.PrintVB(ir(39077))
                            testo.Angle = Module_Utilities.ToDegree(Math.PI / 2, Canvas.GetCad)
                            Module_Utilities.HorJustify(testo, Class_VD.VdConstHorJust.VdTextHorRight)
                            Module_Utilities.VerJustify(testo, Class_VD.VdConstVerJust.VdTextVerTop)
                        End If
                    End If
                    Canvas.CurrentX = plxmis
                    Canvas.CurrentY = OrizzPoint2
                    If OpzChart.ViewQuoteProgressive Then
                        testo = Canvas.PrintVB(ir(38547) & Format(ProfCumulata, ir(38750)))
                        dimTesto = Module_Utilities.TextBox(testo)
                        If dimTesto.Width < Hstrato(I) / plscala Then
                            testo.Angle = Module_Utilities.ToDegree(Math.PI / 2, Canvas.GetCad)
                            Module_Utilities.HorJustify(testo, Class_VD.VdConstHorJust.VdTextHorAligned)
                            Module_Utilities.VerJustify(testo, Class_VD.VdConstVerJust.VdTextVerTop)
                        Else
                            Module_Utilities.Deleted(testo, True)
                        End If
                    End If
                    ModelloAssegnaImpostazioni(Canvas, OpzioniModello.DescrizioneStrato, 1)
                    Xc = Xc + 0.002
                    If OpzChart.ViewSpessoreStrati Then
                        Canvas.dwLine(Xc, OrizzPoint1, Xc, OrizzPoint2, Drawing.Color.Gray)
                    End If
                    ' A white description box with the layer text wrapped inside a 0.1 margin.
                    Canvas.dwRect(XDescr, OrizzPoint1, XDescrFine, OrizzPoint2, 0, Drawing.Color.White.ToArgb(), "", 0)
                    Canvas.dwPrintToRect(DescrizioneStrato(I), XDescr + 0.1, OrizzPoint1 + 0.1, XDescrFine - 0.1, OrizzPoint2 - 0.1, Canvas.FontSize, 0, 0, 0)
                Next
            End If
            If FaldaPresente Then
                ModelloAssegnaImpostazioni(Canvas, OpzioniModello.DescrizioneFalda, 1)
                ' A water-table colour of 0 falls back to blue.
                If OpzChart.ColorFalda = 0 Then
                    colore = Drawing.Color.Blue.ToArgb()
                Else
                    colore = OpzChart.ColorFalda
                End If
                ' The band sits inside the water-table strip with 0.1 margins, using Ox and XDescr
                ' as left by the last layer drawn.
                plxmis = Ox + 0.1
                XDescrFine = XDescr - 0.1
                Xc = (plxmis + XDescrFine) * 0.5
                TestoFalda = Lr(236, ir(39123))
                If Len(TestoFalda) > 5 Then
                    TestoFalda = Left(TestoFalda, 4) & ir(33524)
                End If
                ' Each band spans Qi to Qs scaled like depth. Example: Qi 1.5 at scale 46 starts
                ' 150/46 = 3.26 below the chart origin; its top value is printed above the band.
                For I = 1 To UBound(ProvaX(JAnalysis).Qfalda)
                    istring = Format(ProvaX(JAnalysis).Qfalda(I).Qi, ir(38099))
                    YFalda1 = Yop + ProvaX(JAnalysis).Qfalda(I).Qi * 100 / plscala
                    YFalda2 = Yop + ProvaX(JAnalysis).Qfalda(I).Qs * 100 / plscala
                    Canvas.dwRect(plxmis, YFalda1, XDescrFine, YFalda2, 0, colore, "", 0)
                    Canvas.CurrentX = Xc
                    Canvas.CurrentY = YFalda1
                    testo = Canvas.PrintVB(istring)
                    Module_Utilities.VerJustify(testo, Class_VD.VdConstVerJust.VdTextVerBottom)
                    Module_Utilities.HorJustify(testo, Class_VD.VdConstHorJust.VdTextHorCenter)
                    Canvas.CurrentX = Xc
                    Canvas.CurrentY = YFalda2 + 1 / plscala
                    ' The bottom value is left out when the band reaches the full test depth.
                    If ProvaX(JAnalysis).Qfalda(I).Qs <> ProfonditaProva / 100 Then
                        testo = Canvas.PrintVB(Format(ProvaX(JAnalysis).Qfalda(I).Qs, ir(38099)))
                        Module_Utilities.VerJustify(testo, Class_VD.VdConstVerJust.VdTextVerTop)
                        Module_Utilities.HorJustify(testo, Class_VD.VdConstHorJust.VdTextHorCenter)
                    End If
                Next
            End If
        End If

        '********************* FIRME *****************************
        Canvas.CurrentY = DMpag - Bordo
        ' The signature row sits a blank line below Y = 29 - Bordo: the first signature on the
        ' left, the second right-aligned on the same row.
        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Intestazione, 1)
        Canvas.PrintVB(ir(38547))

        Canvas.CurrentX = Bordo + 1

        istring = UCase(Firma1_Text)
        YRiga = Canvas.CurrentY
        Canvas.PrintVB(istring)

        Canvas.CurrentY = YRiga
        Canvas.CurrentX = DMfoglio - Bordo - Canvas.TextWidth(Firma2_Text) - 1
        Canvas.PrintVB(UCase(Firma2_Text))

        '--------------------------
        ModelloAssegnaImpostazioni(Canvas, OpzioniModello.Data, 1)
        istring = DataProva

        ' The date is right-aligned to the margin on the client row recorded by Intestazione.
        Canvas.CurrentX = XDestra - Canvas.TextWidth(istring)
        Canvas.CurrentY = YCommittente
        Canvas.PrintVB(istring)
        ' The scale label sits just above the separator under the client block.
        If OpzChart.ViewScale = True Then

            istring = Lr(818) + Format(plscala, ir(33576))

            Canvas.CurrentX = XDestra - Canvas.TextWidth(istring)

            Canvas.CurrentY = YF1 - Canvas.TextHeight(istring)
            Canvas.PrintVB(istring)

        End If
        ' Callers drawing several things can pass False and refresh the CAD view once at the end.
        If callRedraw Then
            Canvas.GetCad.DrawAll()
        End If
    End Sub

    ''' <summary>
    ''' Prints the client, description and location lines starting at Xins, each prefixed with a
    ''' label. The Y of the client line is saved in YCommittente so Draw_Mod can put the date on
    ''' that row.
    ''' </summary>
    Public Sub Intestazione(ByRef obj As Class_VD, ByRef COM As String, ByRef Qfalda As Single, ByRef Data As Object, ByRef Descrizione As String, ByRef Localita As String, ByRef Xins As Single, Optional ByRef DXF As Boolean = False)

        Dim strDescrVoceT As String = Lr(816).Trim()

        Dim Committente As String = Lr(338).Trim() + ir(45853)
        Dim MetriDaCielo As String = Lr(817).Trim() + ir(45853)
        Dim Descrizionetek As String = Lr(769).Trim() + ir(45853)
        Dim Localitatek As String = Lr(350) + ir(45853)
        Dim ypinstamp As Single


        obj.PrintVB("")


        obj.CurrentX = Xins
        YCommittente = obj.CurrentY
        obj.PrintVB(Committente & Trim$(COM))
        '----------------------------

        If Descrizione = Nothing Then Descrizione = ""
        ' A Nothing description is treated as empty, and one marker substring is removed from it
        ' before printing.
        Descrizione = Descrizione.Replace(ir(45859), "")

        obj.CurrentX = Xins
        obj.PrintVB(Descrizionetek & Trim$(Descrizione))
        obj.PrintVB(Localitatek & Trim$(Localita))

        ypinstamp = obj.CurrentY
        obj.CurrentY = ypinstamp
        obj.PrintVB("")

    End Sub

    ''' <summary>
    ''' Fills the module arrays from three grids. FG2 gives counts (column 1) and resistance (column
    ''' 3) per reading row, Fg2R gives casing counts (column 1), and FG3 gives one layer per row:
    ''' bottom depth in column 0, colour in 10, description in 11, texture in 12.
    ''' </summary>
    Sub FillMatrix(ByRef JAnalysis As Short, ByRef PassoStrumento As Short, ByRef FG2 As C1.Win.FlexGrid.C1FlexGrid, ByRef Fg2R As C1.Win.FlexGrid.C1FlexGrid, ByRef FG3 As C1.Win.FlexGrid.C1FlexGrid, cvd As Class_VD)

        ' Runtime errors are skipped statement by statement, so a grid cell that cannot be read
        ' leaves that value as it was.
        On Error Resume Next

        ' A zero step would make the reading count undefined, so nothing is loaded.
        If PassoStrumento = 0 Then Exit Sub

        ' Depth times 100 over the step, rounded up: depth 3.25 with step 10 gives 32.5 + 0.99, so
        ' 33 readings.
        NumeroLetture = Int(ProvaX(JAnalysis).Prof * 100.0F / PassoStrumento + 0.99)
        Dim I As Short
        Dim Rw As Short

        ' The layer count stops at the first row whose column 0 is not numeric; when every row is
        ' numeric, all data rows are used.
        Numstrati = FG3.Rows.Count - 1
        For Rw = 1 To FG3.Rows.Count - 1
            If Not IsNumeric(FG3(Rw, 0)) Then
                Numstrati = Rw - 1

                Exit For
            End If
        Next Rw
        ReDim NColpiRiv(NumeroLetture)
        ReDim NColpi(NumeroLetture)
        ReDim NColpiNonTroncati(NumeroLetture)
        ReDim ResD(NumeroLetture)
        ReDim Hstrato(Numstrati)
        ReDim ColorStrato(Numstrati)
        ReDim PathTexture(Numstrati)
        ReDim DescrizioneStrato(Numstrati)

        ProfonditaProva = CShort(ProvaX(JAnalysis).Prof * 100.0F)
        DataProva = CStr(ProvaX(JAnalysis).Data)
        FaldaPresente = ProvaX(JAnalysis).PreseFalda

        ColoreProvaC = ProvaX(JAnalysis).ColoreProva

        If ColoreProvaC = vbBlack Then
            ColoreProvaC = OpzChart.ColorIstogramma
        End If

        ' The uncapped count is kept in NColpiNonTroncati for labels before NColpi is capped to
        ' the fixed N scale.
        For I = 1 To NumeroLetture
            NColpi(I) = Val(FG2(I, 1))

            NColpiNonTroncati(I) = NColpi(I)

            NColpiRiv(I) = Val(Fg2R(I, 1))

            If OpzChart.ScalaNImpos = True Then
                If NColpi(I) > OpzChart.ValoreMaxN Then
                    NColpi(I) = OpzChart.ValoreMaxN
                End If
            End If

            ResD(I) = ValR(FG2(I, 3))
            If OpzChart.ScalaImpostaRD = True Then
                If ResD(I) > OpzChart.ValoreResDmax Then
                    ResD(I) = OpzChart.ValoreResDmax
                End If
            End If
        Next

        Dim DD As Single
        ' Thickness is the difference between successive bottom depths, times 100; the first layer
        ' starts at 0.
        For I = 1 To Numstrati


            If I = 1 Then
                DD = 0
            Else

                DD = ValR(FG3(I - 1, 0))
            End If

            Hstrato(I) = (ValR(FG3(I, 0)) - DD) * 100

            DescrizioneStrato(I) = Trim$(CStr(FG3(I, 11)))



            ' Both branches take the colour from column 10; the texture path is stored only when
            ' column 12 is non-empty.
            If Len(FG3(I, 12)) = 0 Then

                ColorStrato(I) = Drawing.ColorTranslator.ToOle(Flex_Get_Colore(FG3, I, 10))

                PathTexture(I) = ""
            Else

                ColorStrato(I) = Drawing.ColorTranslator.ToOle(Flex_Get_Colore(FG3, I, 10))
                PathTexture(I) = Trim$(CStr(FG3(I, 12)))
            End If
        Next

        ' When a texture has a given extension, a path with that extension replaced is used
        ' instead, but only if that file exists.
        For Rw = 1 To Numstrati
            If Path.GetExtension(PathTexture(Rw)) = ir(45887) Then
                Dim myPathTexture As String = PathTexture(Rw).Replace(ir(45887), ir(46088))
                If System.IO.File.Exists(myPathTexture) Then
                    PathTexture(Rw) = myPathTexture
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills the same module arrays from the stored test record instead of grids. It also returns
    ''' the instrument's step and casing flag through the ByRef PassoStrumento and Rivestimento.
    ''' </summary>
    Sub FillMatrix_S(ByRef JAnalysis As Short, ByRef PassoStrumento As Short, ByRef Rivestimento As Short, cvd As Class_VD)

        If JAnalysis = 0 Then Exit Sub

        Dim JStrumento As Short
        Dim I As Short
        Dim DD As Single
        Dim Nspt As Single, Nspt2 As Single, QcMedio As Single
        JStrumento = Find_Strumento(JAnalysis)
        PassoStrumento = Strumenti(JStrumento).Passo
        Rivestimento = Strumenti(JStrumento).Rivestimento
        Numstrati = UBound(ProvaX(JAnalysis).strati)
        ' The reading count uses the instrument step just read, rounded up as in FillMatrix.
        NumeroLetture = Int(ProvaX(JAnalysis).Prof * 100.0F / PassoStrumento + 0.99)
        ' All arrays are redimensioned to zeros; texture paths and descriptions then start as
        ' empty strings instead of Nothing.
        ReDim NColpi(NumeroLetture), NColpiRiv(NumeroLetture), NColpiNonTroncati(NumeroLetture), ResD(NumeroLetture), Hstrato(Numstrati), ColorStrato(Numstrati), PathTexture(Numstrati), DescrizioneStrato(Numstrati)
        For I = 1 To Numstrati
            PathTexture(I) = ""
            DescrizioneStrato(I) = ""
        Next
        ProfonditaProva = CShort(ProvaX(JAnalysis).Prof * 100.0F)
        DataProva = ProvaX(JAnalysis).Data
        FaldaPresente = ProvaX(JAnalysis).PreseFalda

        ColoreProvaC = ProvaX(JAnalysis).ColoreProva

        If ColoreProvaC = vbBlack Then
            ColoreProvaC = OpzChart.ColorIstogramma
        End If
        Dim N As Single
        N = CSng(PassoStrumento / 100)
        ReDim Preserve ProvaX(JAnalysis).NColpiRivestimento(NumeroLetture)

        ' When the test holds no counts beyond index 0, counts and resistance stay zero.
        If UBound(ProvaX(JAnalysis).NColpi) > 0 Then
            For I = 1 To NumeroLetture
                Dim Prof As Single
                Prof = I * N

                ' Readings past the end of the stored counts are passed, and stored, as 0 blows.
                Call Main_Mod.ResDinamic_Pamm(JStrumento, DatiG_Coeff_Sicurezza, Prof, NumeroLetture, If(I <= UBound(ProvaX(JAnalysis).NColpi), ProvaX(JAnalysis).NColpi(I), 0), _
                    Nspt, Nspt2, QcMedio, 0, 0, False)
                NColpi(I) = If(I <= UBound(ProvaX(JAnalysis).NColpi), ProvaX(JAnalysis).NColpi(I), 0)
                NColpiNonTroncati(I) = If(I <= UBound(ProvaX(JAnalysis).NColpi), ProvaX(JAnalysis).NColpi(I), 0)
                NColpiRiv(I) = ProvaX(JAnalysis).NColpiRivestimento(I)
                If OpzChart.ScalaNImpos = True Then
                    If NColpi(I) > OpzChart.ValoreMaxN Then
                        NColpi(I) = OpzChart.ValoreMaxN
                    End If
                End If
                ' Resistance is the Nspt2 value left by ResDinamic_Pamm, times UnitUser.Fat_M,
                ' then capped like the counts when a fixed scale is set.
                ResD(I) = Nspt2 * UnitUser.Fat_M
                If OpzChart.ScalaImpostaRD = True Then
                    If ResD(I) > OpzChart.ValoreResDmax Then
                        ResD(I) = OpzChart.ValoreResDmax
                    End If
                End If
            Next
        End If
        ' Thickness is the difference between successive layer depths z times 100, with the first
        ' layer measured from 0.
        For I = 1 To Numstrati
            If I = 1 Then
                DD = 0
            Else

                DD = ProvaX(JAnalysis).strati(I - 1).z
            End If
            Hstrato(I) = (ProvaX(JAnalysis).strati(I).z - DD) * 100
            DescrizioneStrato(I) = ProvaX(JAnalysis).strati(I).Descrizione

            ' Without a texture, the layer's colour is used as is. With a texture, a colour is set
            ' only if it is non-zero, otherwise the array keeps 0.
            If Len(ProvaX(JAnalysis).strati(I).PathRetini) = 0 Then
                ColorStrato(I) = ProvaX(JAnalysis).strati(I).Colore
            Else
                PathTexture(I) = Trim$(ProvaX(JAnalysis).strati(I).PathRetini)
                If ProvaX(JAnalysis).strati(I).Colore <> 0 Then
                    ColorStrato(I) = ProvaX(JAnalysis).strati(I).Colore
                End If
            End If
        Next

        ' Same extension substitution as FillMatrix, applied only when the replacement file
        ' exists.
        For I = 1 To Numstrati
            If Path.GetExtension(PathTexture(I)) = ir(46166) Then
                Dim myPathTexture As String = PathTexture(I).Replace(ir(46166), ir(46186))
                If System.IO.File.Exists(myPathTexture) Then
                    PathTexture(I) = myPathTexture
                End If
            End If
        Next
    End Sub

    ' ---------------------------------------------------------------------------
    Function ScalaFont(ByRef df As Single, ByRef Canvas As Object) As Single
    End Function
    Sub ExportToDXF(ByRef File As String, ByRef Canvas As Object, ByRef JAnalysis As Short, ByRef PassoStrumento As Short, ByRef Tip As String, ByRef Rivestimento As Short)
        Stop
    End Sub

    '*******************************************************************************************
    Function I_Utente() As Short
        ' Loads the four header lines, the authorization text and logo path, and both signatures
        ' from stored settings, each defaulting to empty. Draw routines print only what these
        ' fields hold, so this must run before them.
        On Error Resume Next
        UtenteRiga1 = GetSetting_D(ir(46290), "")
        UtenteRiga2 = GetSetting_D(ir(46334), "")
        UtenteRiga3 = GetSetting_D(ir(46321), "")
        UtenteRiga4 = GetSetting_D(ir(46340), "")

        Autorizzazione_text = GetSetting_D(ir(46359), "")
        Autorizzazione_logo = GetSetting_D(ir(46376), "")
        Firma1_Text = GetSetting_D(ir(46389), "")
        Firma2_Text = GetSetting_D(ir(46414), "")
    End Function
End Module
