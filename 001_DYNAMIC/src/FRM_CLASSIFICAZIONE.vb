' Shows the layers of one test record, ProvaXCat(JAnalysis), in grid FG1, derives shear-wave
' velocity and Cu per layer, and reduces the top 30 m to equivalent values that pick a soil
' category. Load selects the record, builds the grid lookup maps and threshold tables, then sets
' the radio button for CategoriaSuoloNormativa; a newly checked button runs CategoriaSuoloSet and
' PushValoriEquivalenti_Click. That click calls Save_Data, may recompute the per-layer parameters,
' then runs CalcolaVseq for normative 1, or CalcolaVs30 then TrovaCategoria otherwise. Cell edits
' in FG1 recompute dependent columns of the same row. Every routine reads or writes the record
' through the shared index JAnalysis.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.FlexGrid
Imports System.Collections.Specialized

Friend Class FRM_CLASSIFICAZIONE
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set by CalcolaVseq when a layer of at least 800 m/s starts above 30 m, then passed to
	''' CategoriaNTC2018 to choose the category.
	''' </summary>
	Private SubstratoSismico As Boolean
    Dim ProfonditaSubstrato As Single
	''' <summary>
	''' Index into ProvaXCat of the record shown; fixed in Load and used by every calculation, save
	''' and print call.
	''' </summary>
	Dim JAnalysis As Integer
    Private ToolTip1 As New ToolTip
    ''' <summary>
    ''' Key-to-text maps bound as DataMaps to FG1 columns 5, 8, 7 and 11, so those cells store the
    ''' numeric code while showing the translated text.
    ''' </summary>
    Private listTipoterreno As New ListDictionary
    Private listDeposito As New ListDictionary
    Private listMateriali As New ListDictionary
    Private listAutori As New ListDictionary

    Private Sub CheckS2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckS2.CheckStateChanged
        ' The category label follows the S2 check at once; TrovaCategoria applies the same
        ' override when it rebuilds the label.
        If CheckS2.CheckState = CheckState.Checked Then
            LBLSuolo.Text = L("11691") 'LS2
        Else
            LBLSuolo.Text = L("54094") 'LD
        End If

    End Sub
    ''' <summary>
    ''' Returns the thickness summed (Heq) and its harmonic-mean velocity (VSEQ). Example: z =
    ''' 0,5,12,20,35 and VS = 200,300,500,900 gives bedrock at layer 4, so Heq = 20 and VSEQ = 20 /
    ''' (5/200 + 7/300 + 8/500) ≈ 310.9.
    ''' </summary>
    Private Sub CalcolaVseq(ByRef Heq As Single, ByRef VSEQ As Single, ByRef SubstratoSismico As Boolean, ByRef ProfonditaSubstrato As Single)

        ' A runtime error, for example a bad index into ProvaXCat, skips to the next statement, so
        ' outputs can keep partial sums.
        On Error Resume Next
        Dim i As Short
        Dim deltaH, Vs, SommaH, SommaHVS, DeltaHFinale As Single
        ' Reset for each call; it is set again only if the scan below finds a bedrock layer.
        SubstratoSismico = False

        Dim MaxStestorrato As Short
        ' Defaults to every layer, used when no layer is bedrock and none reaches below 30 m.
        MaxStestorrato = UBound(ProvaXCat(JAnalysis).NColpi)

        ' The scan stops at the first layer of 800 m/s or more whose top is above 30 m, wherever
        ' its base lies; that layer is the seismic bedrock and is itself excluded. Otherwise it
        ' stops at the first layer whose base is deeper than 30 m, keeping the layers above it.
        For i = 1 To UBound(ProvaXCat(JAnalysis).NColpi)

            If ProvaXCat(JAnalysis).VS(i) >= 800 And ProvaXCat(JAnalysis).z(i - 1) < 30 Then
                SubstratoSismico = True
                MaxStestorrato = i - 1
                Exit For

            ElseIf ProvaXCat(JAnalysis).z(i) > 30 Then
                MaxStestorrato = i - 1
                Exit For
            End If

        Next i

        ' Layers with VS = 0 add neither thickness nor travel time, so they shrink Heq instead of
        ' counting as slow layers.
        For i = 1 To MaxStestorrato

            'per calcolo il deltaHi
            deltaH = Math.Round(ProvaXCat(JAnalysis).z(i) - ProvaXCat(JAnalysis).z(i - 1), 2)

            Vs = ProvaXCat(JAnalysis).VS(i)

            If Vs <> 0 Then
                SommaH = SommaH + deltaH
                SommaHVS = SommaHVS + deltaH / Vs
            End If

        Next i

        ' Without bedrock, the gap down to 30 m takes the Vs of the last layer read in the loop.
        ' Example: z = 0,10,25,40 and VS = 200,300,400 sums 25 m with 0.1 s, adds 5/300, and gives
        ' 30 / 0.11667 ≈ 257.1.
        If Not SubstratoSismico Then
            DeltaHFinale = 30 - SommaH

            SommaH = SommaH + DeltaHFinale
            SommaHVS = SommaHVS + DeltaHFinale / Vs
        End If

        Heq = SommaH
        VSEQ = SommaH / SommaHVS


    End Sub
    ''' <summary>
    ''' Writes the harmonic means of Nspt, Vs and Cu over the top 30 m into TbxNSPT, TbxVS and
    ''' TbxCU. Each mean counts only layers with a positive Nspt or Cu, or a nonzero Vs.
    ''' </summary>
    Private Sub CalcolaVs30()

        On Error Resume Next
        Dim i As Short
        Dim DeltaH, nspt, Vs, cu, Nsptpart, HParziale, Hpartvs, Hpartcu, CuPArz As Single
        Dim deltaHTot30, Vs30, Cu30 As Single
        Dim MaxStestorrato As Short

        ' Defaults to every layer when none has a base deeper than 30 m.
        MaxStestorrato = UBound(ProvaXCat(JAnalysis).NColpi)

        For i = 1 To UBound(ProvaXCat(JAnalysis).NColpi)
            If ProvaXCat(JAnalysis).z(i) > 30 Then
                MaxStestorrato = i - 1
                Exit For
            End If
        Next i

        deltaHTot30 = 0 'profondita di riferimento

        ' Vs30, Cu30 and Nsptpart hold summed thicknesses, not velocities; each pairs with its own
        ' sum of thickness divided by value.
        For i = 1 To MaxStestorrato

            DeltaH = Math.Round(ProvaXCat(JAnalysis).z(i) - ProvaXCat(JAnalysis).z(i - 1), 2)

            nspt = ProvaXCat(JAnalysis).Nspt(i)
            Vs = ProvaXCat(JAnalysis).VS(i)
            cu = ProvaXCat(JAnalysis).Cu(i)
            deltaHTot30 = deltaHTot30 + DeltaH

            If nspt > 0 Then
                Nsptpart = Nsptpart + DeltaH
                HParziale = HParziale + DeltaH / nspt
            End If

            If Vs <> 0 Then
                Vs30 = Vs30 + DeltaH
                Hpartvs = Hpartvs + DeltaH / Vs
            End If

            If cu > 0 Then
                Cu30 = Cu30 + DeltaH
                Hpartcu = Hpartcu + DeltaH / cu
            End If

        Next i

        ' Profiles shorter than 30 m are extended with the last layer's Nspt, Vs and Cu. Example:
        ' z = 0,10,20 with Nspt 10,20 gives (20 + 10) / (1 + 0.5 + 0.5) = 15.
        If deltaHTot30 < 30 Then

            CuPArz = 30 - deltaHTot30

            If nspt > 0 Then
                Nsptpart = Nsptpart + CuPArz
                HParziale = HParziale + CuPArz / nspt
            End If

            If Vs <> 0 Then
                Vs30 = Vs30 + CuPArz
                Hpartvs = Hpartvs + CuPArz / Vs
            End If

            If cu > 0 Then
                Cu30 = Cu30 + CuPArz
                Hpartcu = Hpartcu + CuPArz / cu
            End If

        End If

        'con Vs30 è assegnata la categoria di suolo

        If Hpartcu <> 0 Then TbxCU.Text = CStr(Math.Round(Cu30 / Hpartcu * UnitUser.Fat_C, 2))
        ' A box is written only when its denominator is nonzero; otherwise it keeps the
        ' placeholder that PushValoriEquivalenti_Click put there.
        If HParziale <> 0 Then TbxNSPT.Text = CStr(Math.Round(Nsptpart / HParziale, 2))
        If Hpartvs <> 0 Then TbxVS.Text = CStr(Math.Round(Vs30 / Hpartvs, 2))

    End Sub
	''' <summary>
	''' Fills FG1 column 10 with a derived Vs for every layer, and columns 12 and 11 with an
	''' estimated Cu and its label for layers of Tipo 2 or 3 whose Cu is zero. It writes only to the
	''' grid; PushValoriEquivalenti_Click calls Save_Data afterwards.
	''' </summary>
	Private Sub CalcolaParametriGeotecnici()
		Dim i As Short
		Dim rescu As Single
		Dim CoefBeta As Short
		Dim strateg As String
		strateg = ""
		CoefBeta = CmbCoefBeta.SelectedIndex + 1
		
		Dim j As Short
        Dim StratoCorrente As Short
		
		Dim ResD As Single
		Dim Spess As Single
		For i = 1 To UBound(ProvaXCat(JAnalysis).NColpi)
			' Spess is the depth of the layer's centre, the depth IVelocitaondeTaglio takes.
			Spess = (ProvaXCat(JAnalysis).z(i) + ProvaXCat(JAnalysis).z(i - 1)) * 1 / 2

			' IVelocitaondeTaglio returns two estimates: x is used for deposit index 1 and Y for
			' index 2. Any other index leaves column 10 as it was.
			Dim velsD, velsM As Object
			velsD = IVelocitaondeTaglio(ProvaXCat(JAnalysis).Nspt(i), Spess, ProvaXCat(JAnalysis).IndiceOthaGoto(i)).x
			velsM = IVelocitaondeTaglio(ProvaXCat(JAnalysis).Nspt(i), Spess, ProvaXCat(JAnalysis).IndiceOthaGoto(i)).Y
			
			
			If ProvaXCat(JAnalysis).IndiceEtaDeposito(i) = 1 Then
				FG1(i, 10) = System.Math.Round(velsD, 2)
			ElseIf ProvaXCat(JAnalysis).IndiceEtaDeposito(i) = 2 Then 
				FG1(i, 10) = System.Math.Round(velsM, 2)
            End If
            ' Only layers of Tipo 2 or 3 that have no stored Cu are estimated, so a Cu already
            ' stored is kept.
            If (ProvaXCat(JAnalysis).Tipo(i) = 2 Or ProvaXCat(JAnalysis).Tipo(i) = 3) AndAlso ProvaXCat(JAnalysis).Cu(i) = 0 Then
                StratoCorrente = ProvaXCat(JAnalysis).Id
                ResD = ProvaXCat(JAnalysis).z(i)
                ' Finds the ProvaX layer whose range holds this layer's base depth, to pass its
                ' ResDinamicaM to the Cu correlation along with the correlation chosen in
                ' SetCorrelaz.
                j = TrovaStratoAppartenenza(StratoCorrente, ResD)
                Dim Resdinamica As Single
                Resdinamica = ProvaX(StratoCorrente).strati(j).ResDinamicaM
                Coesivi_Calolo_Cu_Step(ProvaXCat(JAnalysis).Nspt(i), 1.8, ProvaXCat(JAnalysis).z(i), SetCorrelaz.Correlaz_Coesivi_Cu, rescu, strateg, Resdinamica)

                FG1(i, 12) = System.Math.Round(UnitUser.Fat_C * rescu, 2)
                FG1(i, 11) = strateg
            End If

        Next i
    End Sub
	
	Private Sub FRM_CLASSIFICAZIONE_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' The demo overlay covers the form whenever the registered version is not FULL.
        DormetoTrial.DemoOverlay.Cover(Me, ClassRegistrazione.VersioneGPA_WP() <> ClassRegistrazione.EVersion.FULL, Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)

        Dim i, j As Short
        Dim zCorrente As Single

        Dim d(5) As String

        JAnalysis = 0

        Dim iCat As Short
        Dim StratoCorrente, RigaUguale As Short
		
		' The loop has no Exit, so the last record whose Id matches Provacorrente wins. With no
		' match, the last record is shown.
		For i = 1 To UBound(ProvaXCat)
			If ProvaXCat(i).Id = Provacorrente Then
				JAnalysis = i
			End If
		Next 
		If JAnalysis = 0 Then JAnalysis = UBound(ProvaXCat)

        ' Column 6 holds the numeric soil type behind column 5. Columns 13–16 hold the material,
        ' deposit and author indices and the Cu label, and are kept hidden.
        FG1.Cols(6).Visible = True
        Dim cVisible As Boolean = False
        FG1.Cols(13).Visible = cVisible
        FG1.Cols(14).Visible = cVisible
        FG1.Cols(15).Visible = cVisible
        FG1.Cols(16).Visible = cVisible

        MnuModifica.Visible = False

        Translate_TranslateForm(Me)

        ToolTip1.SetToolTip(PushValoriEquivalenti, Lr(973, L("53541")))

        With CmbStimaCategoria
            .Items.Clear()
            .Items.Add(L("53552")) 'NSTP
            .Items.Add(L("53579")) 'VS
            .Items.Add(L("53576")) 'Cu
            .SelectedIndex = 1
        End With


        ' Row n pairs a translated author name with its code n, from 1 to 11; row 0 stays empty,
        ' so a record with author index 0 reads as blank below.
        Dim D1(11, 2) As Object
        D1(1, 1) = L("53573")
        D1(1, 2) = 1
        D1(2, 1) = L("54913")
        D1(2, 2) = 2
        D1(3, 1) = L("54947")
        D1(3, 2) = 3
        D1(4, 1) = L("54969")
        D1(4, 2) = 4
        D1(5, 1) = L("56615")
        D1(5, 2) = 5
        D1(6, 1) = L("56721")
        D1(6, 2) = 6
        D1(7, 1) = L("56766")
        D1(7, 2) = 7
        D1(8, 1) = L("49709")
        D1(8, 2) = 8
        D1(9, 1) = L("49726")
        D1(9, 2) = 9
        D1(10, 1) = L("49739")
        D1(10, 2) = 10
        D1(11, 1) = L("49752")
        D1(11, 2) = 11

        Flex_HeaderGriglia(Me.FG1, TextAlignEnum.CenterTop, 80)
        FG1(0, 1) = Lr(552, L("49744"))
        FG1(0, 2) = Lr(769, L("49760"))
        FG1(0, 3) = Lr(553, L("49778"))
        FG1(0, 4) = Lr(385, L("49797"))
        FG1(0, 5) = Lr(543, "")
        FG1(0, 6) = L("49809") & Lr(543, "")
        FG1(0, 7) = Lr(969, L("49834"))
        FG1(0, 8) = Lr(3051, L("49571"))
        FG1(0, 9) = L("49607")
        FG1(0, 10) = L("50755")
        FG1(0, 11) = Lr(3094, L("50791"))
        FG1(0, 12) = "Cu " & UnitUser.Lc

        Label7.Text = UnitUser.Lc

        listTipoterreno.Clear()
        listTipoterreno.Add(2, Lr(726, L("50848")))
        listTipoterreno.Add(1, Lr(727, L("50872")))
        listTipoterreno.Add(3, Lr(726, "") & L("50893") & Lr(727, ""))
        FG1.Cols(5).DataMap = listTipoterreno


        Dim s1 As String = Lr(3047, L("50891")) '"Alluvial"
        Dim s2 As String = Lr(3048, L("50906")) '"Glacial"
        listDeposito.Clear()
        listDeposito.Add(1, s1)
        listDeposito.Add(2, s2)

        FG1.Cols(8).DataMap = listDeposito

        d(1) = Lr(591, L("50915")) '"Limestones"
        d(2) = Lr(623, L("51819")) '"Conglomerates"
        d(3) = Lr(635, L("51841")) '"Sandstones"
        listMateriali.Clear()
        listMateriali.Add(1, d(1))
        listMateriali.Add(2, d(2))
        listMateriali.Add(3, d(3))

        FG1.Cols(7).DataMap = listMateriali

        listAutori.Clear()
        For i = 1 To 11
            ' Each map text is the code, a translated separator and the name, so the dropdown
            ' shows the number beside the author.
            listAutori.Add(i, D1(i, 2) & L("51889") & D1(i, 1))
        Next

        FG1.Cols(11).DataMap = listAutori

        TxtDescrizione.Text = (CStr(ProvaXCat(JAnalysis).SiglaProva))
		
		If JAnalysis > 0 Then
			For j = 1 To UBound(ProvaXCat(JAnalysis).NColpi)
				
				FG1(j, 1) = ProvaXCat(JAnalysis).z(j)
				FG1(j, 2) = ProvaXCat(JAnalysis).Descrizione(j)
				FG1(j, 3) = ProvaXCat(JAnalysis).NColpi(j)
				FG1(j, 4) = System.Math.Round(ProvaXCat(JAnalysis).CoefCorrelazione(j), 3)
				FG1(j, 5) = ProvaXCat(JAnalysis).TipoDescrizione(j)
				FG1(j, 6) = ProvaXCat(JAnalysis).Tipo(j)
				' Zero values stay blank (Nspt) or show the L("51922") text (Vs, Cu), so the grid
				' does not show a zero as a result.
				If ProvaXCat(JAnalysis).Nspt(j) <> 0 Then FG1(j, 9) = ProvaXCat(JAnalysis).Nspt(j)
				
				If ProvaXCat(JAnalysis).VS(j) <> 0 Then
					FG1(j, 10) = ProvaXCat(JAnalysis).VS(j)
				Else 
					FG1(j, 10) = L("51922") '"-")
				End If
				
				If ProvaXCat(JAnalysis).Cu(j) <> 0 Then
                    FG1(j, 12) = System.Math.Round(ProvaXCat(JAnalysis).Cu(j) * UnitUser.Fat_C, 2)
                Else
                    FG1(j, 12) = L("51922") '"-")
				End If
				FG1(j, 13) = ProvaXCat(JAnalysis).IndiceOthaGoto(j)
				FG1(j, 14) = ProvaXCat(JAnalysis).IndiceEtaDeposito(j)
				FG1(j, 15) = ProvaXCat(JAnalysis).IndiceAutoreCu(j)
				
				Dim IndiceOthaGoto As Single
				IndiceOthaGoto = ProvaXCat(JAnalysis).IndiceOthaGoto(j)
				
				If IndiceOthaGoto = 1 Then
					FG1(j, 7) = d(1)
                ElseIf IndiceOthaGoto = 2 Then
                    FG1(j, 7) = d(2)
                ElseIf IndiceOthaGoto = 3 Then
                    FG1(j, 7) = d(3)
                End If


                Dim IndiceEtaDeposito As Single
                IndiceEtaDeposito = ProvaXCat(JAnalysis).IndiceEtaDeposito(j)

                If IndiceEtaDeposito = 1 Then
                    FG1(j, 8) = s1
                ElseIf IndiceEtaDeposito = 2 Then
                    FG1(j, 8) = s2
                End If

                FG1(j, 11) = D1(ProvaXCat(JAnalysis).IndiceAutoreCu(j), 1)

                ' A blank author name (index 0 or unset) falls back to the default correlation in
                ' SetCorrelaz, and hidden column 15 is set to match.
                If Len(Trim(FG1(j, 11))) = 0 Then
                    FG1(j, 11) = D1(SetCorrelaz.Correlaz_Coesivi_Cu, 1)
                    FG1(j, 15) = D1(SetCorrelaz.Correlaz_Coesivi_Cu, 2)
                End If
            Next
        End If
        TbxVS.Text = CStr(ProvaXCat(JAnalysis).Vs30)
        TbxCU.Text = CStr(ProvaXCat(JAnalysis).Cu30 * UnitUser.Fat_C)
        TbxNSPT.Text = CStr(ProvaXCat(JAnalysis).Nspt30)
        LBLSuolo.Text = ProvaXCat(JAnalysis).CategoriaSuolo

        ChkPossibileTipoE.CheckState = ProvaXCat(JAnalysis).PossibileTipoE
        ' Setting SelectedIndex to a new value raises SelectedIndexChanged, which runs
        ' TrovaCategoria on the values just loaded.
        CmbStimaCategoria.SelectedIndex = ProvaXCat(JAnalysis).StimaCategoria
        ChKassegnati.CheckState = ProvaXCat(JAnalysis).ParamGeotecAssegnati 'senza settaggio

        CheckS2.CheckState = ProvaXCat(JAnalysis).PossibileTipoS2

        'griglia terreni tipo
        Flex_HeaderGriglia(Me.VSFlexGrid1, TextAlignEnum.CenterTop, 80)
        VSFlexGrid1(0, 1) = L("51649")
        VSFlexGrid1(0, 2) = Lr(769, L("49760"))
        VSFlexGrid1(0, 3) = L("51670") & System.Environment.NewLine & L("52511")
        VSFlexGrid1(0, 4) = L("52600") & System.Environment.NewLine & L("52511")
        VSFlexGrid1(0, 5) = L("52624")
        VSFlexGrid1(0, 6) = L("52671")
        VSFlexGrid1(0, 7) = L("61970") & System.Environment.NewLine & L("61984")
        VSFlexGrid1(0, 8) = L("62076") & System.Environment.NewLine & L("61984")
        VSFlexGrid1(0, 2) = Lr(769, L("49760"))

        ' Formatta turns thresholds of zero or less into the L("61645") text, so open-ended
        ' category bounds show as a word.
        For iCat = 1 To UBound(TerrenoCategoria)
            VSFlexGrid1.Rows(iCat).Height = 80
            With VSFlexGrid1
                VSFlexGrid1(iCat, 1) = Formatta(TerrenoCategoria(iCat).Categoria)
                VSFlexGrid1(iCat, 2) = Formatta(TerrenoCategoria(iCat).Descrizione)
                VSFlexGrid1(iCat, 3) = Formatta(CStr(TerrenoCategoria(iCat).Vs30.Min))
                VSFlexGrid1(iCat, 4) = Formatta(CStr(TerrenoCategoria(iCat).Vs30.max))
                VSFlexGrid1(iCat, 5) = Formatta(CStr(TerrenoCategoria(iCat).Nstp.Min))
                VSFlexGrid1(iCat, 6) = Formatta(CStr(TerrenoCategoria(iCat).Nstp.max))
                VSFlexGrid1(iCat, 7) = Formatta(CStr(TerrenoCategoria(iCat).Cu.Min))
                VSFlexGrid1(iCat, 8) = Formatta(CStr(TerrenoCategoria(iCat).Cu.max))
            End With
        Next

        Flex_HeaderGriglia(Me.VSFlexGridNTC2018, TextAlignEnum.CenterTop, 80)
        Me.VSFlexGridNTC2018(0, 1) = L("51649")
        Me.VSFlexGridNTC2018(0, 2) = L("49760")
        Me.VSFlexGridNTC2018(0, 3) = L("51670") & System.Environment.NewLine & L("52511")
        Me.VSFlexGridNTC2018(0, 4) = L("52600") & System.Environment.NewLine & L("52511")

        For iCat = 1 To UBound(TerrenoCategoriaNTC2018)
            VSFlexGridNTC2018.Rows(iCat).Height = 80
            With VSFlexGridNTC2018
                VSFlexGridNTC2018(iCat, 1) = Formatta(TerrenoCategoriaNTC2018(iCat).Categoria)
                VSFlexGridNTC2018(iCat, 2) = Formatta(TerrenoCategoriaNTC2018(iCat).Descrizione)
                VSFlexGridNTC2018(iCat, 3) = Formatta(CStr(TerrenoCategoriaNTC2018(iCat).Vs30.Min))
                VSFlexGridNTC2018(iCat, 4) = Formatta(CStr(TerrenoCategoriaNTC2018(iCat).Vs30.max))
            End With
        Next

        StratoCorrente = ProvaXCat(JAnalysis).Id
        ' When the record has more rows than the ProvaX layers it came from, rows whose depth
        ' matches a ProvaX layer depth within 0.001 are shaded light gray.
        If UBound(ProvaXCat(JAnalysis).NColpi) > UBound(ProvaX(StratoCorrente).strati) Then
            For j = 1 To UBound(ProvaXCat(JAnalysis).NColpi)
                zCorrente = ProvaXCat(JAnalysis).z(j)
                RigaUguale = 0
                For i = 1 To UBound(ProvaX(StratoCorrente).strati)
                    If Math.Abs(ProvaX(StratoCorrente).strati(i).z - zCorrente) < 0.001 Then
                        RigaUguale = j
                        Exit For
                    End If
                Next
                If RigaUguale <> 0 Then
                    Flex_AssegnaColore(FG1, RigaUguale, 1, RigaUguale, FG1.Cols.Count - 1, Color.LightGray)
                End If
            Next
        End If

        LblStratoLiquefacibile.Visible = False
        ' A record marked liquefiable forces the S2 check, which also changes LBLSuolo through its
        ' handler.
        If ProvaXCat(JAnalysis).StratoLiquefacibile = 1 Then
            LblStratoLiquefacibile.Text = Lr(3129, L("62118"))
            LblStratoLiquefacibile.Visible = True
            CheckS2.CheckState = CheckState.Checked
        End If

        ' Checking a radio button that is not yet checked raises its CheckedChanged handler, so
        ' the form load ends by recomputing the equivalent values and the category.
        Select Case CategoriaSuoloNormativa
            Case 0
                RdbNTC2008.Checked = True
            Case 1
                RdbNTC2018.Checked = True
            Case 2
                RdbEC.Checked = True
        End Select

        PushButtonPrint.Text = Lr(PushButtonPrint.Tag, "")
        PushButton1.Text = Lr(PushButton1.Tag, "")

    End Sub
    ''' <summary>
    ''' Numeric text of zero or less becomes the L("61645") text, and other text passes through
    ''' unchanged. Example: "0" shows that text, and "180" stays "180".
    ''' </summary>
    Public Function Formatta(ByVal v As String) As String

        If IsNumeric(v) Then
            Formatta = IIf(CDbl(v) > 0, v, L("61645")) '"n.a.")
        Else
            Formatta = v
        End If
    End Function

    Public Sub CategoriaSuoloSet()

        Dim FlagNonRiposttaCS As Boolean

        FlagNonRiposttaCS = False

        ' The combo is filled in Load; before that the method does nothing, so a radio event
        ' raised during form setup leaves the controls alone.
        If CmbStimaCategoria.Items.Count = 0 Then
            FlagNonRiposttaCS = True
        End If

        If FlagNonRiposttaCS = False Then


            If CategoriaSuoloNormativa = 1 Then 'NTC2018

                Label2.Enabled = False
                TbxNSPT.Enabled = False
                Label3.Enabled = False
                TbxCU.Enabled = False

                Label7.Enabled = False

                ' Normative 1 rates only by Vs, so the combo is forced to Vs (index 1) and the
                ' NSPT and Cu inputs are disabled.
                CmbStimaCategoria.SelectedIndex = 1

                FG1.Cols(11).Visible = True
                FG1.Cols(12).Visible = True

                Label1.Enabled = False
                ChkPossibileTipoE.Enabled = False
                CheckS2.Enabled = False
                CmbStimaCategoria.Enabled = False
                Label5.Enabled = False
            Else

                Label2.Enabled = True
                TbxNSPT.Enabled = True
                Label3.Enabled = True
                TbxCU.Enabled = True


                Label7.Enabled = True

                FG1.Cols(11).Visible = False
                FG1.Cols(12).Visible = False


                Label1.Enabled = True
                ChkPossibileTipoE.Enabled = True
                CheckS2.Enabled = True
                CmbStimaCategoria.Enabled = True
                Label5.Enabled = True

            End If

        End If


    End Sub



    ''' <summary>
    ''' Recomputes Vs for one row from grid cells: Nspt from column 9, depth from column 1, and the
    ''' indices from hidden columns 13 and 14. A deposit index other than 1 or 2 leaves column 10
    ''' unchanged.
    ''' </summary>
    Public Sub CalcoloVsRow(ByRef r As Short)
        Dim Resdinamica, prof As Single
        Dim IndiceOG, IndiceDep As Byte

        Resdinamica = ValR(FG1(r, 9))
        prof = ValR(FG1(r, 1))
        IndiceOG = ValR(FG1(r, 13))
        IndiceDep = ValR(FG1(r, 14))

        Dim vs1, vs2 As Object
        vs1 = IVelocitaondeTaglio(Resdinamica, prof, IndiceOG).x
        vs2 = IVelocitaondeTaglio(Resdinamica, prof, IndiceOG).Y

        If IndiceDep = 1 Then
            FG1(r, 10) = System.Math.Round(vs1, 2)
        ElseIf IndiceDep = 2 Then
            FG1(r, 10) = System.Math.Round(vs2, 2)
        End If

    End Sub
    Private Sub Option1_Click(ByRef Index As Short)

    End Sub

    Public Sub mnucopia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucopia.Click
        Flex_Copia_Incolla_Seleziona(FG1, OPERAZIONEFLEX.FLxCOPIA, True)
    End Sub

    Public Sub mnuelimina_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelimina.Click
        Flex_Copia_Incolla_Seleziona(FG1, OPERAZIONEFLEX.flxCANCELLATUTTO, True)
    End Sub
    Public Sub mnuesporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub SalvaDati()

        Dim j As Short
        ' Rebuilds the category tables from the grids, with 7 rows in VSFlexGrid1 and 5 in
        ' VSFlexGridNTC2018, replacing the arrays outright. The first table also reads a depth
        ' from column 9.
        ReDim TerrenoCategoria(7)

        With VSFlexGrid1

            For j = 1 To 7
                TerrenoCategoria(j).Categoria = CStr(VSFlexGrid1(j, 1))
                TerrenoCategoria(j).Descrizione = CStr(VSFlexGrid1(j, 2))
                TerrenoCategoria(j).Vs30.Min = ValR(VSFlexGrid1(j, 3))
                TerrenoCategoria(j).Vs30.max = ValR(VSFlexGrid1(j, 4))
                TerrenoCategoria(j).Nstp.Min = ValR(VSFlexGrid1(j, 5))
                TerrenoCategoria(j).Nstp.max = ValR(VSFlexGrid1(j, 6))
                TerrenoCategoria(j).Cu.Min = ValR(VSFlexGrid1(j, 7))
                TerrenoCategoria(j).Cu.max = ValR(VSFlexGrid1(j, 8))
                TerrenoCategoria(j).Profondita = ValR(VSFlexGrid1(j, 9))
            Next

        End With

        ReDim TerrenoCategoriaNTC2018(5)

        With VSFlexGridNTC2018

            For j = 1 To 5
                TerrenoCategoriaNTC2018(j).Categoria = CStr(VSFlexGridNTC2018(j, 1))
                TerrenoCategoriaNTC2018(j).Descrizione = CStr(VSFlexGridNTC2018(j, 2))
                TerrenoCategoriaNTC2018(j).Vs30.Min = ValR(VSFlexGridNTC2018(j, 3))
                TerrenoCategoriaNTC2018(j).Vs30.max = ValR(VSFlexGridNTC2018(j, 4))
            Next

        End With

    End Sub

    Private Sub PushButton1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButton1.Click

        Save_Data()
        ' The category is copied into ProvaX(Provacorrente).Note2, indexed by Provacorrente rather
        ' than JAnalysis, then the form closes.
        ProvaX(Provacorrente).Note2 = ProvaXCat(JAnalysis).CategoriaSuolo

        Me.Close()

    End Sub

    Public Sub ResetCommandBars()

    End Sub
    Private Sub PushButton2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButton2.Click

        On Error Resume Next
        HTMLHelpContextual(Me, 1352, "")


    End Sub
    Private Sub PushButtonPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButtonPrint.Click

        ' Save_Data runs first so the report uses the values on screen. Normative 1 also passes
        ' the shown Heq and category label texts.
        Save_Data()

        cStampa = New Dormeto.Report.ClassPrintReport

        Dim txField As TXTextControl.TextControl = cStampa.getTxTextControl

        txField.EditMode = TXTextControl.EditMode.ReadAndSelect
        cStampa.showForm(FormWindowState.Maximized)

        cStampa.BeginBusy(Nothing)
        If CategoriaSuoloNormativa = 1 Then 'NTC2018
            Dim TestoVseq As String = Label1.Text
            Dim TestoCategoria As String = LBLSuolo.Text
            StampaStimaCategoriaNTC2018(txField, JAnalysis, TestoVseq, TestoCategoria)
        Else
            StampaStimaCategoria(txField, JAnalysis)
        End If
        cStampa.EndBusy()

    End Sub

    Private Sub PushValoriEquivalenti_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushValoriEquivalenti.Click
        On Error Resume Next

        ' The placeholder stays in any box that CalcolaVs30 cannot compute.
        TbxVS.Text = L("61700") '"-"
        TbxCU.Text = L("61700") '"-"
        TbxNSPT.Text = L("61700") '"-"

        ' Data is saved before ParamGeotecAssegnati is read. When no parameters are assigned, they
        ' are derived into the grid and saved again, so the equivalent values use them.
        Save_Data()

        If ProvaXCat(JAnalysis).ParamGeotecAssegnati = 0 Then
            CalcolaParametriGeotecnici()
            Save_Data()
        End If

        Dim heq, Vseq As Single

        If CategoriaSuoloNormativa = 1 Then 'NTC2018
            CalcolaVseq(heq, Vseq, SubstratoSismico, ProfonditaSubstrato)
            Label1.Text = L("63223") & CStr(Math.Round(heq, 2))

            TbxVS.Text = CStr(Math.Round(Vseq, 2))

            Dim cat As String = CategoriaNTC2018(Vseq, TerrenoCategoriaNTC2018, SubstratoSismico)
            LBLSuolo.Text = Lr(3074, L("63235")) & L("63278") & UCase(cat)
        Else
            CalcolaVs30()
            'Valori equivalenti su profondita' di riferimento
            TrovaCategoria()
        End If

    End Sub

    ''' <summary>
    ''' Builds LBLSuolo from the summary box matching the combo: NSPT, Vs (which also considers the
    ''' possible type E), or Cu. A checked S2 replaces the result with the S2 label.
    ''' </summary>
    Private Sub TrovaCategoria()

        Dim strateg As String = ""
        Dim value, cu As Double

        On Error GoTo Errore

        Dim nOption As Integer
        Dim Impostazione As Object
        ' When the first setting is empty, the second key is read. Only option 1 fills cu;
        ' otherwise cu stays 0 for the Cu basis.
        Impostazione = GetSetting_D(L("63292"), "")

        If Len(Impostazione) = 0 Then
            Impostazione = GetSetting_D(L("63343"), "")
        End If
        nOption = Impostazione

        If nOption = 1 Then
            cu = ValR(TbxCU.Text) * 98.06655
        End If

        Select Case CmbStimaCategoria.SelectedIndex
            Case 0
                value = ValR(TbxNSPT.Text)
                strateg = GetCategoria(value, BaseCalcolo.Nstp, False)
            Case 1
                value = ValR(TbxVS.Text)
                strateg = GetCategoria(value, BaseCalcolo.Vs30, ChkPossibileTipoE.CheckState = CheckState.Checked)
            Case 2
                strateg = GetCategoria(cu, BaseCalcolo.Cu, False)
        End Select

        LBLSuolo.Text = Lr(3074, L("63358")) & L("63369") & UCase(strateg)

        If CheckS2.CheckState = CheckState.Checked Then
            LBLSuolo.Text = Lr(3074, L("63358")) & L("64112") '"-S2")
        End If

        Exit Sub
Errore:

        ' An error is shown in a message box, and Resume Next carries on with the next statement.
        GMsgBox(Err.Description, MsgBoxStyle.Information, Nothing)

        Resume Next

    End Sub


    ''' <summary>
    ''' Returns the index i of the ProvaX layer with strati(i-1).z &lt; zi &lt;= strati(i).z, or 0
    ''' when no layer matches. Example: layer depths 0, 3, 8 give 2 for zi = 5 and 1 for zi = 3.
    ''' </summary>
    Public Shared Function TrovaStratoAppartenenza(ByRef idProva As Short, ByRef zi As Single) As Short
        Dim i As Short
        Dim ris As Short
        ris = 0
        For i = 1 To UBound(ProvaX(idProva).strati)
            If zi > ProvaX(idProva).strati(i - 1).z And zi <= ProvaX(idProva).strati(i).z Then
                ris = i
                Exit For
            End If
        Next i
        TrovaStratoAppartenenza = ris


    End Function
    Private Sub mnuincolla_Click(sender As Object, e As EventArgs) Handles mnuincolla.Click
        Flex_Copia_Incolla_Seleziona(FG1, OPERAZIONEFLEX.flxINCOLLA, False)
    End Sub

    Private Sub FG1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FG1.MouseUp

        If e.Button = MouseButtons.Right Then 'Tasto Dx del mouse 
            MnuModifica.DropDown.OwnerItem = Nothing
            MnuModifica.Visible = True
            ' Paste is offered only when the clipboard holds text; the menu opens at the cursor.
            mnuincolla.Enabled = (Len(Clipboard.GetText) > 0)
            MnuModifica.DropDown.Show(MousePosition)
        End If

    End Sub


    Private Sub FG1_AfterEdit(sender As Object, e As RowColEventArgs) Handles FG1.AfterEdit
        ' A failed Integer.Parse or lookup skips to the next statement, leaving the dependent
        ' cells unchanged.
        On Error Resume Next
        Dim r As Integer = e.Row
        Dim c As Integer = e.Col
        Dim Spess, nspt, vs30, prof As Single
        Dim RESCu As Single
        Dim j As Short
        Dim StratoCorrente As Short
        Dim ResD As Single
        Dim StrategCu As String = ""
        Dim Coef As Single
        Dim valore As Integer
        Dim r2 As Short
        Spess = ValR(FG1(r, 4))
        nspt = ValR(FG1(r, 3))
        Select Case c
            ' Column 9 gets blows times the correlation coefficient. Example: 12 × 0.8 = 9.6.
            ' Column 9 is not recomputed further, so edit it directly to override.
            Case 3, 4
                'aggiorna vs30
                vs30 = System.Math.Round(Spess * nspt, 3)
                FG1(r, 9) = vs30
            ' Column 5 is bound to listTipoterreno, so its value is the numeric key, which is
            ' copied to column 6.
            Case 5
                valore = Integer.Parse(FG1(r, 5))
                FG1(r, 6) = valore
            Case 6
                ' Typing a type in column 6 rewrites the text in column 5. Any value other than 1,
                ' 2 or 3 is reset to 1 (granular).
                If Val(FG1.Text) = 1 Then
                    FG1(r, 5) = Lr(727, L("64165")) '"Granular soil")
                ElseIf Val(FG1.Text) = 2 Then
                    FG1(r, 5) = Lr(726, L("64207")) '"Non Granular soil")
                ElseIf Val(FG1.Text) = 3 Then
                    FG1(r, 5) = Lr(726, "") & L("65243") & Lr(727, "")
                Else
                    FG1.Text = 1
                    FG1(r, 5) = Lr(727, L("64165")) '"Granular soil")
                End If
            ' Material and deposit codes go to hidden columns 13 and 14, which CalcoloVsRow reads
            ' to recompute Vs.
            Case 7
                valore = Integer.Parse(FG1(r, 7))
                FG1(r, 13) = valore
                r2 = r
                CalcoloVsRow(r2)
                r = r2
            Case 8
                valore = Integer.Parse(FG1(r, 8))
                FG1(r, 14) = valore
                r2 = r
                CalcoloVsRow(r2)
            ' A new Nspt re-estimates Cu with coefficient 2 and the author index in column 15,
            ' then recomputes Vs for the row.
            Case 9
                StratoCorrente = ProvaXCat(JAnalysis).Id
                prof = ValR(FG1(r, 1))
                j = TrovaStratoAppartenenza(StratoCorrente, prof)
                ResD = ProvaX(StratoCorrente).strati(j).ResDinamicaM
                nspt = ValR(FG1(r, 9))
                Coef = 2
                prof = ValR(FG1(r, 1))
                Coesivi_Calolo_Cu_Step(nspt, Coef, prof, Val(FG1(r, 15)), RESCu, StrategCu, ResD)
                FG1(r, 12) = RESCu * UnitUser.Fat_C
                FG1(r, 16) = StrategCu

                r2 = r
                CalcoloVsRow(r2)
            ' Choosing another author stores its code in column 15 and re-estimates Cu from the
            ' row's Nspt and depth.
            Case 11

                nspt = ValR(FG1(r, 9))
                prof = ValR(FG1(r, 1))
                valore = Integer.Parse(FG1(r, 11))
                Dim StratoCoinvolta As Integer = ProvaXCat(JAnalysis).Id
                FG1(r, 15) = valore
                j = TrovaStratoAppartenenza(StratoCoinvolta, prof)

                Coef = 2
                Coesivi_Calolo_Cu_Step(nspt, Coef, prof, CShort(valore), RESCu, StrategCu, ProvaX(StratoCoinvolta).strati(j).ResDinamicaM)
                FG1(r, 12) = System.Math.Round(RESCu * UnitUser.Fat_C, 2)
                FG1(r, 16) = StrategCu
        End Select
    End Sub


    Private Sub CmbStimaCategoria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbStimaCategoria.SelectedIndexChanged
        TrovaCategoria()
    End Sub

    Private Sub FRM_CLASSIFICAZIONE_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ToolTip1.Dispose()
    End Sub


    Private Sub RdbNTC2008_CheckedChanged_1(sender As Object, e As EventArgs) Handles RdbNTC2008.CheckedChanged


        ' Only the button becoming checked acts, so the one being unchecked does not rerun the
        ' calculation.
        If sender.checked Then

            If RdbNTC2008.Checked = True Then
                CategoriaSuoloNormativa = 0
            End If

            CategoriaSuoloSet()
            PushValoriEquivalenti_Click(PushValoriEquivalenti, New System.EventArgs)

        End If

    End Sub

    Private Sub RdbNTC2018_CheckedChanged(sender As Object, e As EventArgs) Handles RdbNTC2018.CheckedChanged


        If sender.checked Then

            If RdbNTC2018.Checked = True Then
                CategoriaSuoloNormativa = 1
            End If

            CategoriaSuoloSet()
            PushValoriEquivalenti_Click(PushValoriEquivalenti, New System.EventArgs)

        End If

    End Sub

    Private Sub RdbEC_CheckedChanged_1(sender As Object, e As EventArgs) Handles RdbEC.CheckedChanged


        If sender.checked Then

            If RdbEC.Checked = True Then
                CategoriaSuoloNormativa = 2
            End If

            CategoriaSuoloSet()
            PushValoriEquivalenti_Click(PushValoriEquivalenti, New System.EventArgs)

        End If

    End Sub


    Private Sub FG1_SetupEditor(sender As Object, e As RowColEventArgs) Handles FG1.SetupEditor
        ' Column 8's editor becomes a pick-only list. IntegralHeight is turned off so the
        ' 200-pixel drop-down height takes effect.
        If e.Col = 8 Then
            Dim cmb As ComboBox = CType(FG1.Editor, ComboBox)
            cmb.DropDownStyle = ComboBoxStyle.DropDownList
            cmb.IntegralHeight = False
            cmb.DropDownHeight = 200
        End If
    End Sub
End Class
