' Writes the stratigraphic results of one test into a TextControl document as tables. It first
' counts the cohesive and incoherent layers and prints a section title. The global SintesiUscite
' then picks the layout: one 14-column summary table, or a series of per-parameter correlation
' tables, each enabled by a SetParamPrint flag. Every table is built as a 2D string array with its
' header in row 1 and one data row per layer, and is then handed to TxInserisciTabella. The code
' reads the globals SintesiUscite, SetParamPrint and UnitUser and writes TabellaSintetica_TID.
Imports TXTextControl

Partial Module Module_Report

	''' <summary>
	''' Every loop reads strati from index 1 up to UBound, so element 0 is never shown.
	''' TablecolorHeading is ByRef, so the light-gray default set below also reaches the caller.
	''' PreseFalda only gates the liquefaction table. SceltaParametri only decides whether tables
	''' are inserted with fixed non-zero IDs or with ID 0.
	''' </summary>
	Public Function Genera_Table(ByRef strati() As Strato, ByRef SiglaProva As String, ByRef PreseFalda As Boolean, ByRef TXTR As TextControl, ByRef SceltaParametri As Boolean,
								 ByRef TablecolorHeading As Integer, ByRef TableStyleCell As Short, ByRef TablecolorBack As Integer, ByRef IntestazioneNSPT As String) As Integer
		Dim TableStyle3 As Short
		Dim TotStratiCoes As Short
		Dim TotStratiInCoes As Short

		' The counts read back from NumLayerType size every correlation array below. TotStratiCoes
		' must equal the number of layers with TipoTerr 2 or 3, and TotStratiInCoes the number
		' with 1 or 3, because the loops write one packed row per such layer from row 2. For
		' layers of types 1, 3, 2 both counts are 2, so each array has rows 0 to 3 and rows 2 and
		' 3 hold data.
		Call NumLayerType(strati, TotStratiCoes, TotStratiInCoes)

		' indice is the running count of layers that matched the current table's soil filter;
		' strato is the layer index into strati; LineR is the summary-table row.
		Dim indice As Short, TableTS_ID As Short, key As String, KeyTable As Short, LineR As Short, strato As Short, Int1 As Single
		' Int1 and TesteD receive the first and second parts of a Cu value, both already
		' multiplied by Fat_C; cuM holds the optional second part as text.
		Dim cuM As String, TesteD As Single, Strt2 As String
		Dim parametri As Boolean
		Dim Altro As String
		Dim LabelFormat As String
		Dim Vet_String(,) As String

		Dim descrizioneStrato As String

		'Compilo la tabella con i dati sintetici
		Altro = Lr(457, Tr17)
		' The section title is the localized label followed by the test code SiglaProva, with Tr17
		' on both sides, and it is printed before any table.
		descrizioneStrato = Tr17 & Lr(721, "") & " " & SiglaProva & Tr17

		StampaF(TXTR, descrizioneStrato, False, False, 0, 0)

		' Zero means no heading colour was chosen. ToArgb turns light gray into the Integer colour
		' form that every TxInserisciTabella call below receives.
		If TablecolorHeading = 0 Then TablecolorHeading = Color.LightGray.ToArgb

		' A value of 1 gives a single summary table covering all layers. Any other value gives
		' separate correlation tables, grouped into a cohesive section and an incoherent section.
		Select Case SintesiUscite
			Case 1

				' KeyTable is the highest layer index. Layers 1 to KeyTable need rows 2 to
				' KeyTable+1, with row 1 as the header.
				KeyTable = UBound(strati)

				TableTS_ID = 0
				' ReDim takes upper bounds, so rows 0 to 1+KeyTable and columns 0 to 14 exist; row
				' 0 and column 0 are never written here.
				ReDim Vet_String(1 + KeyTable, 14)

				' The header labels line up with the data columns filled below. Column 5 and 6 are
				' unit weights (LP), 7 friction angle, 8 Cu (Lc), 9 and 10 the oedometric and
				' Young moduli (Lm), 11 Poisson, 12 G (Lm), 13 wave velocity and 14 density. A
				' unit change must update both the header suffix here and the matching Fat_ factor
				' in the rows.
				Vet_String(1, 1) = Lr(457, tr17)
				Vet_String(1, 2) = Lr(689, Tr34) & Tr181
				Vet_String(1, 3) = IntestazioneNSPT
				Vet_String(1, 4) = Lr(543, Tr84)
				Vet_String(1, 5) = Lr(434, Tr99) & Tr17 & UnitUser.LP
				Vet_String(1, 6) = Lr(526, Tr102) & Tr17 & UnitUser.LP
				Vet_String(1, 7) = Lr(730, Tr126) & Tr101
				Vet_String(1, 8) = Lr(439, Tr127) & Tr17 & UnitUser.Lc
				Vet_String(1, 9) = Lr(722, Tr103) & Tr17 & Lr(723, "") & Tr17 & UnitUser.Lm
				Vet_String(1, 10) = Lr(722, Tr103) & Tr17 & Lr(724, "") & Tr17 & UnitUser.Lm
				Vet_String(1, 11) = Lr(722, Tr103) & Tr17 & Lr(725, Tr105)
				Vet_String(1, 12) = Lr(528, Tr113) & Tr17 & UnitUser.Lm
				Vet_String(1, 13) = Lr(431, Tr128) & Tr129
				Vet_String(1, 14) = Lr(428, Tr176) & Tr151

				TableStyle3 = OpzTabellaSintetica.AdattaPagina

				LineR = 0
				' Layer n goes to row n+1. Layer 1 lands in row 2, and layer KeyTable in row
				' KeyTable+1, the last row allocated.
				For strato = 1 To UBound(strati)
					LineR = strato + 1
					Vet_String(LineR, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
					Vet_String(LineR, 2) = ScriviStratoQuote(strato, strati)
					Vet_String(LineR, 3) = strati(strato).NsptMedio.ToString
					' TipoTerr 1, 2 and 3 each fill columns 4 to 14. Any other value leaves those
					' cells empty, so only the description, depth text and NSPT are written.
					Select Case strati(strato).TipoTerr
						' Type 1 takes every value from P_Incoerenti. Cu does not apply to it, so
						' column 8 gets the Tr169 placeholder.
						Case Is = 1

							Vet_String(LineR, 4) = Lr(727, "")
							' Unit weights are multiplied by Fat_P before formatting, to match the
							' LP suffix in the header. For example, a weight of 18 with Fat_P 1
							' prints as Formatta(18).
							Vet_String(LineR, 5) = Formatta(UnitUser.Fat_P * strati(strato).P_Incoerenti.Peso_unita_di_volume)
							Vet_String(LineR, 6) = Formatta(UnitUser.Fat_P * strati(strato).P_Incoerenti.Peso_unita_di_volume_Saturo)
							Vet_String(LineR, 7) = strati(strato).P_Incoerenti.Angolo_Attrito
							Vet_String(LineR, 8) = Tr169
							Vet_String(LineR, 9) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Modulo_Edometrico)
							Vet_String(LineR, 10) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Modulo_Young)
							' Poisson's ratio is dimensionless, so no unit factor is applied.
							' Formatta receives Tr118 as an extra argument for this cell only.
							Vet_String(LineR, 11) = Formatta(strati(strato).P_Incoerenti.Modulo_Poisson, Tr118)
							Vet_String(LineR, 12) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Modulo_G)
							' Math.Round keeps two decimals, so 123.456 becomes 123.46. The
							' implicit conversion then turns the Double into the cell string.
							Vet_String(LineR, 13) = Math.Round(strati(strato).P_Incoerenti.Velocita_Onde, 2)
							Vet_String(LineR, 14) = Math.Round(strati(strato).P_Incoerenti.Densita, 2)
						' Cohesive layers take their values from P_Coesivi. Friction angle,
						' Poisson, G and density are not filled from data for them and show Tr169.
						Case Is = 2 'Coesivo

							Vet_String(LineR, 4) = Lr(726, Tr85)
							Vet_String(LineR, 5) = Formatta(UnitUser.Fat_P * strati(strato).P_Coesivi.PUV)
							Vet_String(LineR, 6) = Formatta(UnitUser.Fat_P * strati(strato).P_Coesivi.PUV_Saturo)
							Vet_String(LineR, 7) = Tr169
							' Cu is stored as text. ValR decides whether a value exists at all.
							' When it is positive, Tr40 is swapped for Tr31, and VB's Val, which
							' reads only the leading numeric part of a string, supplies the number
							' scaled by Fat_C.
							If ValR(strati(strato).P_Coesivi.Cu) > 0 Then
								Vet_String(LineR, 8) = Formatta(UnitUser.Fat_C * Val(Replace(strati(strato).P_Coesivi.Cu, Tr40, Tr31)))
							Else
								Vet_String(LineR, 8) = Tr169
							End If
							Vet_String(LineR, 9) = Formatta(UnitUser.Fat_M * strati(strato).P_Coesivi.Mo)
							Vet_String(LineR, 10) = Formatta(UnitUser.Fat_M * strati(strato).P_Coesivi.Ey)
							Vet_String(LineR, 11) = Tr169
							Vet_String(LineR, 12) = Tr169
							Vet_String(LineR, 13) = Math.Round(strati(strato).P_Coesivi.Velocita_Onde, 2)
							Vet_String(LineR, 14) = Tr169
						' Type 3 mixes both property sets. Unit weights, Cu and the two moduli
						' come from P_Coesivi, while friction angle, Poisson, G, wave velocity and
						' density come from P_Incoerenti, so both sets must be filled for these
						' layers.
						Case Is = 3 'Torba

							Vet_String(LineR, 4) = Lr(726, Tr82) & Tr17 & Lr(727, Tr85)
							Vet_String(LineR, 5) = Formatta(UnitUser.Fat_P * strati(strato).P_Coesivi.PUV)
							Vet_String(LineR, 6) = Formatta(UnitUser.Fat_P * strati(strato).P_Coesivi.PUV_Saturo)
							Vet_String(LineR, 7) = strati(strato).P_Incoerenti.Angolo_Attrito
							If ValR(strati(strato).P_Coesivi.Cu) > 0 Then
								Vet_String(LineR, 8) = Formatta(UnitUser.Fat_C * Val(Replace(strati(strato).P_Coesivi.Cu, Tr40, Tr31)))
							Else
								Vet_String(LineR, 8) = Tr169
							End If
							Vet_String(LineR, 9) = Formatta(UnitUser.Fat_M * strati(strato).P_Coesivi.Mo)
							Vet_String(LineR, 10) = Formatta(UnitUser.Fat_M * strati(strato).P_Coesivi.Ey)
							Vet_String(LineR, 11) = Formatta(strati(strato).P_Incoerenti.Modulo_Poisson, Tr118)
							Vet_String(LineR, 12) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Modulo_G)
							Vet_String(LineR, 13) = Math.Round(strati(strato).P_Incoerenti.Velocita_Onde, 2)
							Vet_String(LineR, 14) = Math.Round(strati(strato).P_Incoerenti.Densita, 2)

					End Select
				Next

				' The summary table is inserted with TableTS_ID 0. Whatever TableTS_ID holds after
				' the call is then kept in TabellaSintetica_TID.
				Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
				TabellaSintetica_TID = TableTS_ID

				'Compilo la tabella dei correlazione coesivo
			Case Else
				' LabelFormat is the first-column header shared by every correlation table in both
				' sections.
				LabelFormat = Lr(769, tr17)
				StampaF(TXTR, Tr17, False, False, 0, 0)
				' The whole cohesive section, title included, is skipped when no layer has
				' TipoTerr 2 or 3.
				If TotStratiCoes > 0 Then
					StampaF(TXTR, UCase(Lr(581, Tr41)) & Tr17, False, False, 0, 0)
					' Every correlation block follows the same order: bookmark, heading, array
					' sized for its section, header row, one row per matching layer, insert, then
					' a blank line. A block runs only when its SetParamPrint flag is exactly 1.
					If SetParamPrint.Correlaz_Coesivi_Cu = 1 Then
						key = Lr(439, Tr127) & Tr17
						' The bookmark name is the heading with Tr17 removed. It is inserted
						' before the heading text is printed.
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						' With SceltaParametri each cohesive table gets a fixed ID: 10 here, then
						' 50, 11, 12, 13, 14, 90 and 54. Otherwise every table is inserted with ID
						' 0.
						If SceltaParametri = True Then
							TableTS_ID = 10
							' Cohesive tables have five columns: description, NSPT, the
							' ScriviStratoQuote text, the name of the correlation used, and the
							' resulting value.
							ReDim Vet_String(1 + TotStratiCoes, 5)
						Else
							ReDim Vet_String(1 + TotStratiCoes, 5)
							TableTS_ID = 0
						End If

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						Vet_String(1, 5) = Tr129 & Tr17 & UnitUser.Lc

						' indice counts only the matching layers, so the rows stay packed. With
						' layers of types 2, 1, 3, the cohesive rows are 2 and 3, filled from
						' layers 1 and 3.
						indice = 0

						For strato = 1 To UBound(strati)
							' Type 3 layers pass this filter and also the incoherent filter, so
							' they appear in both sections.
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1
								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								' Column 4 shows the correlation name stored with the layer, and
								' column 5 shows the value it produced.
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.CorCu

								' By default the whole Cu text is read through ValR and scaled by
								' Fat_C; this covers a Cu holding a single value.
								Int1 = CSng(ValR(strati(strato).P_Coesivi.Cu) * UnitUser.Fat_C)
								TesteD = 0
								' A Cu containing Tr47 holds two values. The text before and after
								' the first Tr47 is converted separately, and both parts are
								' scaled by Fat_C.
								If InStr(strati(strato).P_Coesivi.Cu, Tr47) > 0 Then
									Int1 = CSng(ValR(Split(strati(strato).P_Coesivi.Cu, Tr47)(0)) * UnitUser.Fat_C)
									TesteD = CSng(ValR(Split(strati(strato).P_Coesivi.Cu, Tr47)(1)) * UnitUser.Fat_C)
								End If
								cuM = ""
								' The second value is appended only when it is positive. With
								' parts 50 and 70 and Fat_C 1, the cell reads Formatta(50) & Tr47
								' & Formatta(70). With 50 alone it reads Formatta(50).
								If TesteD > 0 Then cuM = Tr47 & Formatta(TesteD)

								' The presence test runs on the whole Cu string. A Cu that ValR
								' reads as zero or less gives Tr169 even though Int1 was computed.
								If ValR(strati(strato).P_Coesivi.Cu) > 0 Then
									Vet_String(indice + 1, 5) = Formatta(Int1) & cuM
								Else
									Vet_String(indice + 1, 5) = Tr169
								End If

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Qc correlation table for cohesive layers; its ID is 50 when SceltaParametri
					' is set.
					If SetParamPrint.Correlaz_Coesivi_Qc = 1 Then
						key = Lr(525, Tr39) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 50
							ReDim Vet_String(1 + TotStratiCoes, 5)
						Else
							TableTS_ID = 0
							ReDim Vet_String(1 + TotStratiCoes, 5)
						End If

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						' The value column carries the Lm unit label because the values below are
						' scaled with Fat_M.
						Vet_String(1, 5) = tr1 & Tr17 & UnitUser.Lm

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.Qc
								' Qc is multiplied by Fat_M. With Fat_M 2 and Qc 30, the cell
								' shows Formatta(60).
								Vet_String(indice + 1, 5) = Formatta(UnitUser.Fat_M * strati(strato).P_Coesivi.Qc)

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Oedometric modulus table for cohesive layers (ID 11); the values use Fat_M
					' to match the Lm header.
					If SetParamPrint.Correlaz_Coesivi_Mo = 1 Then
						key = Lr(427, Tr107) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 11
							ReDim Vet_String(1 + TotStratiCoes, 5)
						Else
							TableTS_ID = 0
							ReDim Vet_String(1 + TotStratiCoes, 5)
						End If

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						Vet_String(1, 5) = Tr98 & Tr17 & UnitUser.Lm
						indice = 0
						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.Mo
								Vet_String(indice + 1, 5) = Formatta(UnitUser.Fat_M * strati(strato).P_Coesivi.Mo)
							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Young modulus table for cohesive layers (ID 12).
					If SetParamPrint.Correlaz_Coesivi_Ey = 1 Then
						key = Lr(436, Tr112) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						' From here on the ID is chosen first and the array is sized once
						' afterwards, which gives the same dimensions as the earlier blocks.
						If SceltaParametri = True Then
							TableTS_ID = 12
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiCoes, 5)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						Vet_String(1, 5) = Tr99 & Tr17 & Tr104 & Tr17 & UnitUser.Lm

						indice = 0


						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.Ey
								Vet_String(indice + 1, 5) = Formatta(UnitUser.Fat_M * strati(strato).P_Coesivi.Ey)

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' AGI classification table for cohesive layers (ID 13).
					If SetParamPrint.Correlaz_Coesivi_CAGI = 1 Then
						key = Lr(438, Tr44) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 13
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiCoes, 5)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						Vet_String(1, 5) = Lr(435, Tr132)

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.C_AGI
								' C_AGI is copied as stored, with no unit factor and no Formatta,
								' so the header carries no unit.
								Vet_String(indice + 1, 5) = strati(strato).P_Coesivi.C_AGI

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Unit weight table for cohesive layers (ID 14).
					If SetParamPrint.Correlaz_Coesivi_PUV = 1 Then
						key = Lr(434, Tr85) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 14
						Else
							TableTS_ID = 0
						End If
						ReDim Vet_String(1 + TotStratiCoes, 5)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						Vet_String(1, 5) = Lr(434, Tr84) & Tr17 & UnitUser.LP

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.PUV

								' A unit weight of exactly zero is treated as missing and prints
								' Tr169 instead of a formatted zero.
								If strati(strato).P_Coesivi.PUV = 0 Then
									Vet_String(indice + 1, 5) = Tr169
								Else
									Vet_String(indice + 1, 5) = Formatta(UnitUser.Fat_P * strati(strato).P_Coesivi.PUV)
								End If

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Saturated unit weight table for cohesive layers (ID 90).
					If SetParamPrint.Correlaz_Coesivi_PUVSaturo = 1 Then
						key = Lr(526, Tr102) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 90
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiCoes, 5)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						Vet_String(1, 5) = Lr(526, Tr102) & Tr17 & UnitUser.LP

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.PUVSATURO

								' Same zero-means-missing rule as the natural unit weight, applied
								' to PUV_Saturo.
								If strati(strato).P_Coesivi.PUV_Saturo = 0 Then
									Vet_String(indice + 1, 5) = Tr169
								Else
									Vet_String(indice + 1, 5) = Formatta(UnitUser.Fat_P * strati(strato).P_Coesivi.PUV_Saturo)
								End If

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Correlaz_Incoerenti_Velocita also drives the incoherent wave velocity table
					' (ID 23), so this one setting prints both. Here the heading key has no
					' trailing Tr17, and the values come from P_Coesivi.
					If SetParamPrint.Correlaz_Incoerenti_Velocita = 1 Then
						key = Lr(431, Tr128)
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 54
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiCoes, 5)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Lr(729, Tr48)
						Vet_String(1, 5) = Lr(431, Tr128) & Tr129

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 2 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).P_Coesivi.Correlazione.Velocita_Onde
								' The wave velocity is copied as stored. The summary table, by
								' contrast, rounds it to two decimals.
								Vet_String(indice + 1, 5) = strati(strato).P_Coesivi.Velocita_Onde

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

				End If

				' Strt2 heads column 4 of every incoherent table. That column shows NsptMedioC, or
				' N160 in the friction-angle table.
				Strt2 = Lr(3107, Tr42)

				' The incoherent section, title included, runs only when at least one layer has
				' TipoTerr 1 or 3.
				If TotStratiInCoes > 0 Then

					StampaF(TXTR, Tr17 & Lr(609, Tr42) & Tr17, False, False, 0, 0)

					' Relative density table (ID 15).
					If SetParamPrint.Correlaz_Incoerenti_Dr = 1 Then

						key = Lr(428, Tr108) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 15
						Else
							TableTS_ID = 0
						End If

						' Incoherent tables have six columns. Compared with the cohesive ones,
						' they add a fourth column with NsptMedioC before the correlation name.
						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(428, Tr108) & Tr151

						indice = 0

						For strato = 1 To UBound(strati)
							' This filter takes types 1 and 3, the same set TotStratiInCoes must
							' count for the array to fit.
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then
								indice = indice + 1
								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Densita
								' Densita is copied as stored, with no formatting or rounding.
								Vet_String(indice + 1, 6) = strati(strato).P_Incoerenti.Densita
							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Friction angle table (ID 16).
					If SetParamPrint.Correlaz_Incoerenti_Fi = 1 Then
						key = Lr(730, Tr119) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 16
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)

						Vet_String(1, 6) = Lr(437, Tr119) & Tr101

						indice = 0

						For strato = 1 To UBound(strati)

							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								' parametri is reset for each layer so that one layer's result
								' does not carry over to the next.
								parametri = False
								' When the friction-angle correlation name contains Tr173, column
								' 4 shows Tr174 followed by N160 instead of NsptMedioC. For
								' example, N160 equal to 12 gives Tr174 & "12".
								If InStr(strati(strato).P_Incoerenti.Correlazione.Angolo_Attrito, Tr173) > 0 Then
									parametri = True
								End If

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								If parametri = True Then
									Vet_String(indice + 1, 4) = Tr174 & strati(strato).P_Incoerenti.N160
								Else
									Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								End If

								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Angolo_Attrito
								' The friction angle is copied without a unit factor, as in the
								' summary table's column 7.
								Vet_String(indice + 1, 6) = strati(strato).P_Incoerenti.Angolo_Attrito

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)

					End If

					' Young modulus table for incoherent layers (ID 17).
					If SetParamPrint.Correlaz_Incoerenti_Ey = 1 Then

						key = Lr(436, Tr117) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 17
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(436, Tr117) & Tr17 & UnitUser.Lm

						indice = 0

						For strato = 1 To UBound(strati)

							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Modulo_Young
								' The Young modulus is scaled with Fat_M, matching the Lm suffix
								' in the column 6 header.
								Vet_String(indice + 1, 6) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Modulo_Young)

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Oedometric modulus table for incoherent layers (ID 18).
					If SetParamPrint.Correlaz_Incoerenti_Mo = 1 Then

						key = Lr(427, Tr113) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 18
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(427, Tr113) & Tr17 & UnitUser.Lm

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Modulo_Edometrico
								' Same Fat_M scaling as the Young modulus. A value of 15 with
								' Fat_M 1 prints as Formatta(15).
								Vet_String(indice + 1, 6) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Modulo_Edometrico)

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' AGI classification table for incoherent layers (ID 19).
					If SetParamPrint.Correlaz_Incoerenti_CAGI = 1 Then

						key = Lr(438, Tr120) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 19
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(438, Tr120)

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Classificazione_AGI
								' Classificazione_AGI is copied as stored, with no unit factor and
								' no formatting.
								Vet_String(indice + 1, 6) = strati(strato).P_Incoerenti.Classificazione_AGI

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Natural unit weight table for incoherent layers (ID 20).
					If SetParamPrint.Correlaz_Incoerenti_Gamma = 1 Then

						key = Lr(434, Tr115) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 20
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(458, "") & Tr17 & UnitUser.LP

						indice = 0

						For strato = 1 To UBound(strati)

							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Peso_unita_di_volume
								' The unit weight is scaled with Fat_P to match the LP suffix in
								' the column 6 header. Unlike the cohesive table, a zero here is
								' formatted rather than replaced by Tr169.
								Vet_String(indice + 1, 6) = Formatta(UnitUser.Fat_P * strati(strato).P_Incoerenti.Peso_unita_di_volume)

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Saturated unit weight table for incoherent layers (ID 27).
					If SetParamPrint.Correlaz_Incoerenti_Gamma_Saturo = 1 Then
						key = Lr(526, Tr102) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 27
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(731, Tr101) & Tr17 & UnitUser.LP

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Peso_unita_di_volume_Saturo
								' Fat_P scaling is applied to Peso_unita_di_volume_Saturo as well,
								' again with no zero check.
								Vet_String(indice + 1, 6) = Formatta(UnitUser.Fat_P * strati(strato).P_Incoerenti.Peso_unita_di_volume_Saturo)
							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If


					' Poisson table (ID 21). The column 6 header Tr152 has no unit, as the ratio
					' is dimensionless.
					If SetParamPrint.Correlaz_Incoerenti_Poisson = 1 Then

						key = Lr(433, Tr116) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 21
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Tr152


						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Modulo_Poisson
								' The Poisson ratio is copied as stored here. The summary table
								' instead passes it through Formatta with Tr118.
								Vet_String(indice + 1, 6) = strati(strato).P_Incoerenti.Modulo_Poisson

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)

					End If

					' Shear modulus table (ID 22); its values are scaled with Fat_M, matching the
					' Lm header.
					If SetParamPrint.Correlaz_Incoerenti_G = 1 Then

						key = Lr(432, Tr112) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 22
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Tr111 & Tr17 & UnitUser.Lm

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Modulo_G
								Vet_String(indice + 1, 6) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Modulo_G)

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Second use of Correlaz_Incoerenti_Velocita, this time for layers of types 1
					' and 3 with values from P_Incoerenti.
					If SetParamPrint.Correlaz_Incoerenti_Velocita = 1 Then

						key = Lr(431, Tr128)
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 23
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(431, Tr128) & Tr129

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then


								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Velocita_Onde
								' The wave velocity is copied as stored, without the two-decimal
								' rounding applied in the summary table.
								Vet_String(indice + 1, 6) = strati(strato).P_Incoerenti.Velocita_Onde

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' The liquefaction table needs both its flag and PreseFalda. Without both,
					' neither the bookmark nor the heading is written.
					If SetParamPrint.Correlaz_Incoerenti_Liquefazione = 1 And PreseFalda = True Then

						key = Lr(733, Tr116) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 24
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Lr(3081, Tr92)

						indice = 0

						For strato = 1 To UBound(strati)

							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Potenziale_LiqueFazione
								' Potenziale_LiqueFazione is copied as stored, next to the name of
								' the correlation that produced it.
								Vet_String(indice + 1, 6) = strati(strato).P_Incoerenti.Potenziale_LiqueFazione

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)

						StampaF(TXTR, Tr17, False, False, 0, 0)

					End If

					' Ko table (ID 51). Its column 6 header Tr148 has no unit suffix.
					If SetParamPrint.Correlaz_Incoerenti_Ko = 1 Then
						key = Lr(429, Tr109) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)

						If SceltaParametri = True Then
							TableTS_ID = 51
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Tr148

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Modulo_Ko
								' Ko goes through Formatta without a unit factor.
								Vet_String(indice + 1, 6) = Formatta(strati(strato).P_Incoerenti.Modulo_Ko)

							End If
						Next

						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

					' Qc table for incoherent layers (ID 52). It shares its heading key, and so
					' its bookmark name, with the cohesive Qc table.
					If SetParamPrint.Correlaz_Incoerenti_Qc = 1 Then

						key = Lr(525, Tr39) & Tr17
						InsertBookMark(TXTR, Replace(key, Tr17, ""), 1)
						StampaF(TXTR, key, False, False, 0, 0)


						If SceltaParametri = True Then
							TableTS_ID = 52
						Else
							TableTS_ID = 0
						End If

						ReDim Vet_String(1 + TotStratiInCoes, 6)

						Vet_String(1, 1) = LabelFormat
						Vet_String(1, 2) = IntestazioneNSPT
						Vet_String(1, 3) = Lr(728, Tr47) & Tr181
						Vet_String(1, 4) = Strt2
						Vet_String(1, 5) = Lr(729, Tr84)
						Vet_String(1, 6) = Tr1 & Tr17 & UnitUser.Lm

						indice = 0

						For strato = 1 To UBound(strati)
							If strati(strato).TipoTerr = 1 Or strati(strato).TipoTerr = 3 Then

								indice = indice + 1

								Vet_String(indice + 1, 1) = ScriviStratoDescrizione(strato, strati(strato).Descrizione)
								Vet_String(indice + 1, 2) = strati(strato).NsptMedio.ToString
								Vet_String(indice + 1, 3) = ScriviStratoQuote(strato, strati)
								Vet_String(indice + 1, 4) = strati(strato).NsptMedioC.ToString
								Vet_String(indice + 1, 5) = strati(strato).P_Incoerenti.Correlazione.Qc
								' Qc is scaled with Fat_M, the same factor used for the cohesive
								' Qc column.
								Vet_String(indice + 1, 6) = Formatta(UnitUser.Fat_M * strati(strato).P_Incoerenti.Qc)

							End If
						Next

						' This is the last table. After its trailing blank line the incoherent
						' section, and the function, end with no further output.
						Call TxInserisciTabella(TXTR, Vet_String, TablecolorHeading, TableStyleCell, TableTS_ID, False)
						StampaF(TXTR, Tr17, False, False, 0, 0)
					End If

				End If

		End Select

	End Function

End Module
