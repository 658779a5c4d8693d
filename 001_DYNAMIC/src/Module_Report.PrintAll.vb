' Builds the complete printed report into a TX Text Control document by calling StampaF and the
' table helpers in a fixed order. It reads the report settings first, then prints the company
' block and the job data. It prints one description per instrument and an optional theory section.
' It then adds the sections for each test, and finishes with headers, footers and the index.
' Module-level settings such as TableStyleCell and TablecolorHeading are set here and passed to
' every table routine. Report_Immissione_FORO lays out the readings of test type 200 as a
' two-column table.
Option Strict Off
Option Explicit On

Imports System.Runtime.CompilerServices
Imports C1.Win.FlexGrid
Imports CoordinateSharp
Imports DYNAMIC.Main_Mod
Imports DYNAMIC.Module_Pub
Imports DYNAMIC.Module_Setup

Partial Module Module_Report

  Public Sub Stampa_Tutto(ByRef TXTextControl1 As TXTextControl.TextControl)
    Dim i As Short, [Is] As Short, K As Short
    Dim nega As Short
    Dim stringa As String

    Dim Extension As String 'estenzione del file immagini
    Dim TipoTabella As Short
    Dim TablecolorTitle As Long
    Dim strato() As Strato
    Dim valori(,) As String
    Dim larghezza_originale As Single
    Dim altezza_originale As Single
    Dim altezza_miniatura As Single
    Dim larghezza_miniatura As Single
    Dim r As Short
    Dim sSocietaFooter As String
    Dim tipoRivestimento As String
    Dim Jprova As Short
    Dim nlayer As Short, NLAYERFALDA As Short
    Dim firmaPresente As Boolean

    ' Boolean settings are turned into the 0/1 flags that the later branches test, for example the
    ' theory section is printed only when CenniTeorici_Renamed is 1.
    TablecolorHeading = GetSetting_D("", "")
    TablecolorBack = GetSetting_D("", "")
    If GetSetting_D("", "") = False Then
      TableStyleCell = 0
    Else
      TableStyleCell = 1
    End If
    If GetSetting_D("", "") = False Then
      CenniTeorici_Renamed = 0
    Else
      CenniTeorici_Renamed = 1
    End If
    sSocietaFooter = GetSetting_D("", "")
    NomeSocieta = GetSetting_D("", "")
    SocietaViaNr = GetSetting_D("", "")
    SocietaCap = GetSetting_D("", "")
    Societacitta = GetSetting_D("", "")
    SocietaProv = GetSetting_D("", "")
    SocietaTelFax = GetSetting_D("", "")
    SocietaEmail = GetSetting_D("", "")
    SocietaLogo = GetSetting_D("", "")
    GetSetting_D("", "")
    GetSetting_D("", "")
    StampaF(TXTextControl1, "", False, False, 0, 0)
    ' Local copies of the heading colour and cell style are the values passed to each
    ' TxInserisciTabella call in this routine.
    TablecolorTitle = TablecolorHeading
    TipoTabella = TableStyleCell

    ' The logo paragraph is added only when the logo file exists, so a missing file just leaves
    ' the page without it.
    If FileExists(OpzChart.NomeFileLogo) = True Then
      StampaF(TXTextControl1, "", True, False, 0, 0)
    End If
    StampaF(TXTextControl1, "", False, False, 0, 0)
    StampaF(TXTextControl1, Lr(734, "") + "", True, False, 0, 0)

    Extension = My.Application.Info.DirectoryPath + ""

    If FileExists(Extension) Then
      Dim Immagine As Image
      larghezza_miniatura = 20
      Immagine = Image.FromFile(My.Application.Info.DirectoryPath + "")
      altezza_originale = altezza_originale / 567
      larghezza_originale = larghezza_originale / 567
      If altezza_originale > 0 Then
        If altezza_originale > larghezza_miniatura Then altezza_miniatura = larghezza_miniatura / altezza_originale
      End If
      ' Disposing the image releases the lock that Image.FromFile keeps on the file.
      Immagine.Dispose()
      StampaF(TXTextControl1, "", True, False, 0, 0)

    End If
    StampaF(TXTextControl1, "", True, False, 0, 0)
    StampaF(TXTextControl1, "", False, False, 0, 0)

    ' Only row and column index 1 are used, so the table has one row of two cells; the second cell
    ' stays unset when there is no job code.
    ReDim valori(1, 2)
    r = 0
    stringa = "" + Lr(338, "") + "" + DatiG.Committente + "" + Lr(769, "") + "" + DatiG.Descrizione + "" + Lr(350, "") + "" + DatiG.Localita + ""
    valori(1, 1) = stringa
    If Len(DatiG.CodiceCommessa) > 0 Then
      valori(1, 2) = "" + Lr(2070, "") + "" + DatiG.CodiceCommessa + "" + Lr(2071, "") + "" & DatiG.NumeroCertificatiAllegati
    End If
    TxInserisciTabella(TXTextControl1, valori, TablecolorTitle, TipoTabella, r, True)
    StampaF(TXTextControl1, "", False, False, 0, 0)
    If OpzChart.CarattStrumentali = True Then
      ' reportata has one flag per instrument index, so an instrument shared by several selected
      ' tests is described only once.
      nega = UBound(Strumenti)
      Dim reportata() As Boolean
      ReDim reportata(nega)
      Dim tipo(,) As Single
      ' Four pairs of numbers are filled from index 1 and passed to Manage_TabTx before the
      ' instrument tables are printed.
      ReDim tipo(4, 2)

      tipo(1, 1) = 0.5 : tipo(1, 2) = 1
      tipo(2, 1) = 1 : tipo(2, 2) = 1
      tipo(3, 1) = 7 : tipo(3, 2) = 2
      tipo(4, 1) = 7.1 : tipo(4, 2) = 1
      Manage_TabTx(TXTextControl1, tipo)
      For K = 1 To UBound(ProvaX)
        If ProvaX(K).Selected = True Then
          ' The search keeps the last matching index; if nothing matches, [Is] keeps its value
          ' from the previous test, or 0 on the first one.
          For i = 1 To nega
            If ProvaX(K).StrumentoID = Strumenti(i).Id Then [Is] = i
          Next
          If reportata([Is]) = False Then
            reportata([Is]) = True
            stringa = Lr(735, "") + " " + Strumenti([Is]).Tipo
            StampaF(TXTextControl1, stringa, False, False, 0, 0)
            StampaF(TXTextControl1, "", False, False, 0, 0)

            r = 0
            ReDim valori(1, 1)

            If Strumenti([Is]).Rivestimento = 0 Then ' TH
              tipoRivestimento = Lr(736, "")
            Else ' BICO
              tipoRivestimento = Lr(737, "")
            End If
            ' The equivalent value is sqrt(4 × Areap / π) × 10; for Areap = 20 that is sqrt(25.46)
            ' × 10 ≈ 50.5, printed as "50.5".
            Dim equivalente As Single

            ' tabela che relaciona das caracteristias estrumenyos
            equivalente = CSng((Math.Sqrt((4 * Strumenti([Is]).Areap / Math.PI)) * 10))

            ' Volata and Passo are divided by 100 and shown with one decimal (Passo 20 gives
            ' "0.2"); Passo is also shown as CInt(Passo), which rounds half to even, so 20.5 gives
            ' "20".
            stringa = "" + Lr(751, "") + " " + Lr(738, "") + " " _
                & Strumenti([Is]).PesoMaglio & "" + Lr(739, "") + " " _
                + Format(Strumenti([Is]).Volata / 100, "0.0") + "" + Lr(740, "") + " " _
                & Strumenti([Is]).Massapassiva & "" + Lr(741, "") + " " _
                + Format(equivalente, "0.0") + "" + Lr(742, "") + " " _
                & Strumenti([Is]).Areap & "" + Lr(744, "") + " " _
                & Strumenti([Is]).LunghezzaAste & "" + Lr(745, "") + " " _
                & Strumenti([Is]).Pesoaste & "" + Lr(746, "") + " " _
                + Format(Strumenti([Is]).ProfGiunzPrimaAsta, "0.0") + "" + Lr(747, "") + " " _
                + Format(Strumenti([Is]).Passo / 100, "0.0") + "" + Lr(748, "") + " " _
                + CStr(CInt(Strumenti([Is]).Passo)) + ""

            ' The instrument's fixed correlation coefficient is added only when the test does not
            ' use a variable one.
            If ProvaX(K).CoefCorrelazVariabile = False Then stringa = stringa + "" + Lr(749, "") + " " & Strumenti([Is]).Coefcorrelaznspt & ""
            stringa = stringa + "" + Lr(750, "") + " " + tipoRivestimento + ""
            ' The tip angle is added only when it is greater than zero.
            If Strumenti([Is]).AngoloAperturaPunta > 0 Then stringa = stringa + "" + Lr(743, "") + " " & Strumenti([Is]).AngoloAperturaPunta & ""
            valori(1, 1) = stringa
            TxInserisciTabella(TXTextControl1, valori, Color.White.ToArgb(), TipoTabella, r, False)
          End If
        End If
      Next K

      StampaF(TXTextControl1, "", True, False, 0, 0) : StampaF(TXTextControl1, "", True, False, 0, 0)

      'FINE CARATTERISTICHE STRUMENTI
      r = 0
      firmaPresente = CBool(FileExists(OpzChart2.NomeFileFirma))
      firmaPresente = CBool(FileExists(OpzChart2.NomeFileFirma))
      StampaF(TXTextControl1, "", True, False, 0, 0)
    End If

    If CenniTeorici_Renamed = 1 Then
      RelazioneCalcoloTeoria()
      StampaF(TXTextControl1, "", True, False, 0, 0)
    End If

    ' An exception in one test is shown in a message and the loop goes on with the next test.
    ' The headers, footers and index below are still added.

      'CICLO DELLE PROVE
      For Jprova = 1 To UBound(ProvaX)
      Try
        ' DoEvents lets the window repaint during the loop over tests.
        Application.DoEvents()
        ' Layers come from ProvaX when TipoElaborazione is 0 and from ProvaXPasso at the same
        ' index otherwise; they are copied even when the test is not selected.
        If ProvaX(Jprova).TipoElaborazione = 0 Then
          ReDim strato(ProvaX(Jprova).strati.GetUpperBound(0))
          Array.Copy(ProvaX(Jprova).strati, strato, ProvaX(Jprova).strati.Length) 'clona lo strato
        Else
          ReDim strato(ProvaXPasso(Jprova).strati.GetUpperBound(0))
          Array.Copy(ProvaXPasso(Jprova).strati, strato, ProvaXPasso(Jprova).strati.Length) 'clona lo strato
        End If
        'per escludere prova nel report
        If ProvaX(Jprova).Selected = True Then

          stringa = Lr(754, "") + ProvaX(Jprova).SiglaProva + ""
          ' The bookmark is set before the heading so that the index built at the end can point to
          ' this test.
          InsertBookMark(TXTextControl1, Replace(stringa, "", ""), 0)
          StampaF(TXTextControl1, stringa + "", True, True, 0, 0)

          StampaF(TXTextControl1, "", False, False, 0, 0)
          Identificazione_Prova(Jprova, TXTextControl1)
          StampaF(TXTextControl1, "", False, False, 0, 0)
          ' Type 100 gets the input readings, stratigraphy and the optional bearing and
          ' liquefaction tables, type 200 gets the hole-reading table, and any other type gets
          ' only identification and correlation tables.
          If ProvaX(Jprova).Tipo = 100 Then
            Report_Immissione(Jprova, TXTextControl1, TableStyleCell, TablecolorHeading)
            StampaF(TXTextControl1, "", False, False, 0, 0)
            StampaStratigrafiaCoeffCorrelazione(Jprova, strato, TXTextControl1, TableStyleCell, TablecolorHeading)
            ' NumLayerType fills nlayer and NLAYERFALDA by reference; NLAYERFALDA then decides
            ' whether the liquefaction table is printed.
            NumLayerType(strato, nlayer, NLAYERFALDA)
            ' VB And does not short-circuit, so all four conditions are evaluated even when the
            ' width is zero.
            If Fondaz(Jprova).Larghezza > 0 And Val(Fondaz(Jprova).OutCedimento) > 0 And Len(Fondaz(Jprova).OutNomecorrelazione) > 0 And SetupParamFondazioni.QlimiteFopndazSup > 0 Then
              StampaF(TXTextControl1, "", False, False, 0, 0)
              StampaCaricoLimite(Jprova, TXTextControl1)
            End If
            If SetupParamFondazioni.LiqueFazione = 1 And ProvaX(Jprova).PreseFalda = True And NLAYERFALDA > 0 Then
              StampaF(TXTextControl1, "", False, False, 0, 0)
              Table_Liquefazione(Jprova, NLAYERFALDA, TXTextControl1, TableStyleCell, TablecolorHeading)
            End If
          ElseIf ProvaX(Jprova).Tipo = 200 Then
            Report_Immissione_FORO(Jprova, TXTextControl1, TableStyleCell, TablecolorHeading)
            StampaF(TXTextControl1, "", False, False, 0, 0)
          End If

          ' When ReportSoloLetture is set, the correlation tables are skipped. Otherwise
          ' ReportTuttiAutori chooses between separate cohesive and granular tables and the single
          ' table from Genera_Table.
          If ReportSoloLetture = False Then
            If ReportTuttiAutori = True Then
              TAutori_COESIVI(strato, Jprova, ProvaX(Jprova).SiglaProva, TXTextControl1, False, TablecolorHeading, TableStyleCell, TablecolorBack, ScriviNSPT(Jprova, False))
              TAutori_INCOERENTI(strato, Jprova, ProvaX(Jprova).PreseFalda, ProvaX(Jprova).ag, TXTextControl1, False, TablecolorHeading, TableStyleCell, TablecolorBack, ScriviNSPT(Jprova, False))
            Else
              Genera_Table(strato, ProvaX(Jprova).SiglaProva, ProvaX(Jprova).PreseFalda, TXTextControl1, False, TablecolorHeading, TableStyleCell, TablecolorBack, ScriviNSPT(Jprova, False))
            End If

          End If
        End If

      Catch ex As Exception
        'Fine al ciclo delle prove
        MsgBox(ex.Message)
      End Try
      Next

    ' Any exception in the final steps is caught and ignored, so the document keeps whatever was
    ' already written.
    Try
      'AGGIUNGE HEADER E FOOTER SU TUTTE LE PAGINE DEL DOCUMENTO
      Try
        ' The footer text is read again; if reading it throws, a fixed text is used, and an empty
        ' result adds no header or footer.
        sSocietaFooter = GetSetting_D("", "")
      Catch ex As Exception
        sSocietaFooter = "Dormeto Software | Local"
      End Try

      If sSocietaFooter.Length > 0 Then AggiungiHeaderFooter(cStampa, sSocietaFooter, "")

      StampaF(TXTextControl1, "", False, False, 0, 0)

      'AGGIORNA FIGURE
      cStampa.StampaIndiceVeloce()
      cStampa.CaricaTV()
    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Row 1 holds the two column titles. Reading group A uses k = (A − 1) × 4 + 1 and fills rows k+1
  ''' to k+3, so each later group is preceded by one empty row. For two groups, ContaAA is 7, the
  ''' upper row bound is 8, and the data goes in rows 2–4 and 6–8. When the upper bound of ProvaForo
  ''' is 0, ContaAA is −1 and no table is added. Each depth is Qi plus 0.15, 0.30 or 0.45, formatted
  ''' "#0.00"; for example, Qi 1.2 gives 1.35, 1.50 and 1.65, next to readings n1, n2 and N3.
  ''' </summary>
  Public Sub Report_Immissione_FORO(ByRef Jprova As Short, ByRef TXTR As TXTextControl.TextControl, ByRef TableStyleCell As Short, ByRef TablecolorHeading As Integer)
    Dim k As Integer, A As Integer, ContaAA As Integer
    Dim valori(,) As String
    Dim r As Integer
    Dim TablecolorTitle As Long
    TablecolorTitle = TablecolorHeading
    Dim TipoTabella As Short
    TipoTabella = TableStyleCell

    ContaAA = UBound(ProvaX(Jprova).ProvaForo) * 4 - 1
    If ContaAA >= 0 Then
      r = 0
      ReDim valori(1 + ContaAA, 2)
      valori(1, 1) = Lr(552, "") : valori(1, 2) = Lr(553, "")
      For A = 1 To UBound(ProvaX(Jprova).ProvaForo)
        k = (A - 1) * 4 + 1
        valori(k + 1, 1) = Format(ProvaX(Jprova).ProvaForo(A).Qi + (0.15), "#0.00")
        valori(k + 2, 1) = Format(ProvaX(Jprova).ProvaForo(A).Qi + (0.3), "#0.00")
        valori(k + 3, 1) = Format(ProvaX(Jprova).ProvaForo(A).Qi + (0.45), "#0.00")

        valori(k + 1, 2) = ProvaX(Jprova).ProvaForo(A).Lettura.n1
        valori(k + 2, 2) = ProvaX(Jprova).ProvaForo(A).Lettura.n2
        valori(k + 3, 2) = ProvaX(Jprova).ProvaForo(A).Lettura.N3

      Next

      TxInserisciTabella(TXTR, valori, TablecolorTitle, TipoTabella, r, False)
    End If
  End Sub

End Module
