' Prints soil-category estimate reports and related report sections into a TX Text Control
' document. Both category routines read the test selected by JAnalysis from the shared ProvaXCat
' array. Each builds a string grid whose row 1 holds headers and whose later rows hold one layer
' each, passes the grid to TxInserisciTabella, and then prints summary values. Finally, each maps
' the text after a separator in CategoriaSuolo to an index into a category lookup table. Other
' routines append a language-specific theory document, print a test's identification lines, and
' load section tags from a text file into the shared Sectiones array.
Imports System.Math
Imports TXTextControl

Partial Module Module_Report
    '----------------- Test Nspt -------------------
    Public Enum TableCoesiviID
        ''' <summary>
        ''' Member values are fixed integer identifiers with gaps (14 is followed by 90 and 50), and
        ''' both enums reuse member names with different values, so conversions to or from integers
        ''' must use these exact numbers and the right enum.
        ''' </summary>
        Coesione_Non_drenata = 10
        Modulo_Edometrico = 11
        Modulo_Young = 12
        Classificazione_AGI = 13
        Peso_unita_di_volume = 14
        Peso_unita_di_volume_Saturo = 90
        Qc = 50 'sondaggio
        Velocita_Onde = 54
    End Enum
    Public Enum TableIncoerentiID
        Densita = 15
        Angolo_Attrito = 16
        Modulo_Young = 17
        Modulo_Edometrico = 18
        Classificazione_AGI = 19
        Peso_unita_di_volume = 20
        Peso_unita_di_volume_Saturo = 27
        Modulo_Poisson = 21
        Modulo_G = 22
        Velocita_Onde = 23
        Potenziale_LiqueFazione = 24
        Modulo_Ko = 51 'sondaggio
        Qc = 52 'sondaggio
    End Enum
    Public Sub StampaStimaCategoriaNTC2018(ByRef tx As TXTextControl.TextControl, ByVal JAnalysis As Short, ByRef VSEQ As String, ByRef Categoria As String)
        ' Only indices 1 to 4 of the first dimension are filled, and row and column 0 stay zero.
        Dim TabX(4, 2) As Single
        Dim SS As String, Ncol As Short, Rgb As String, w As Integer
        Dim NRCol As Short, iRow As Short, j As Short, Ncolonne As Long, Bordo As Short, d As String, S As String, S2 As String
        Dim z As Object, ZZ As String
        Dim NC As Short, NRSet As Integer
        Dim strCOM(,) As String

        TabX(1, 1) = 0.5 : TabX(1, 2) = 1
        TabX(2, 1) = 4 : TabX(2, 2) = 1
        TabX(3, 1) = 7 : TabX(3, 2) = 2
        TabX(4, 1) = 7.35 : TabX(4, 2) = 1

        Call Manage_TabTx(tx, TabX)

        SS = UCase(Lr(970, ir(130926))) & ir(130947)
        Call StampaF(tx, SS, True, False, 0, 0)


        Call StampaF(tx, ir(130974), True, False, 0, 0)
        SS = ir(130980)
        Call StampaF(tx, SS, False, False, 0, 0)

        'evaluations categories
        Ncol = JAnalysis
        ' The settings come back untyped and are converted implicitly: width to Integer and then
        ' Long, border text to Short.
        w = GetSetting_D(ir(130070), "")

        NRSet = GetSetting_D(ir(130324), "")

        Rgb = GetSetting_D(ir(130366), "")


        Ncolonne = w
        Bordo = Rgb
        NC = 5
        d = Replace(Replace(UnitUser.Lc, ir(130380), ""), ir(130378), "")
        S = ir(130947) & Lr(455, ir(130376)) & ir(130370) & ProvaXCat(JAnalysis).SiglaProva & ir(130395)
        Call StampaF(tx, S, False, False, 0, 0)
        S = ir(130395)
        Call StampaF(tx, S, False, False, 0, 0)

        ' The table has one header row plus one row for each of elements 1 to UBound of NColpi.
        ' For example, an upper bound of 3 gives NRCol = 4, so rows 2 to 4 receive layers 1 to 3.
        ' Element 0 and grid row and column 0 are not used.
        NRCol = UBound(ProvaXCat(Ncol).NColpi) + 1
        iRow = 0

        ReDim strCOM(NRCol, NC)

        strCOM(1, 1) = Lr(552, ir(130392))
        strCOM(1, 2) = Lr(769, ir(130408))
        strCOM(1, 3) = Lr(543, "")
        strCOM(1, 4) = ir(130428) & Lr(543, "")
        strCOM(1, 5) = ir(130423)

        For j = 1 To NRCol - 1
            strCOM(1 + j, 1) = ProvaXCat(Ncol).z(j)
            strCOM(1 + j, 2) = ProvaXCat(Ncol).Descrizione(j)
            strCOM(1 + j, 3) = ProvaXCat(Ncol).TipoDescrizione(j)
            strCOM(1 + j, 4) = ProvaXCat(Ncol).Tipo(j)
            ' A zero VS counts as False, so zero is shown as the fixed placeholder text instead of
            ' 0. Nonzero values go through Math.Round, which rounds midpoints to even.
            If ProvaXCat(Ncol).VS(j) Then
                strCOM(1 + j, 5) = Round(ProvaXCat(Ncol).VS(j), 2)
            Else
                strCOM(1 + j, 5) = ir(130458)
            End If

        Next j

        Call TxInserisciTabella(tx, strCOM, Ncolonne, Bordo, iRow, False)

        ' The Vs30 line is printed only for a positive value, so zero or negative results are
        ' silently omitted.
        If ProvaXCat(Ncol).Vs30 > 0 Then
            SS = ir(130502) & VSEQ & ir(123225) & Format(ProvaXCat(Ncol).Vs30, ir(123218)) & ir(123255)
            Call StampaF(tx, SS, False, False, 0, 0)
        End If

        S = ir(123303)
        S &= ir(130947)
        S &= ir(123296)
        Call StampaF(tx, S, False, False, 0, 0)

        S = ir(130947) & ProvaXCat(JAnalysis).CategoriaSuolo
        Call StampaF(tx, S, True, False, 0, 0)

        ' InStr returns the position of the first separator. Mid then starts one character later
        ' and runs to the end, because a length of Len exceeds what remains. If the separator is
        ' absent, z is 0 and the whole string is trimmed and compared.
        z = InStr(1, ProvaXCat(JAnalysis).CategoriaSuolo, ir(124447))
        S2 = Trim(Mid(ProvaXCat(JAnalysis).CategoriaSuolo, z + 1, Len(ProvaXCat(JAnalysis).CategoriaSuolo)))
        j = 0

        ' Only five texts are recognised here. Any other text leaves j at 0, so no category
        ' description is printed.
        Select Case S2
            Case ir(124745)
                j = 1
            Case ir(124743)
                j = 2
            Case ir(124741)
                j = 3
            Case ir(124771)
                j = 4
            Case ir(124769)
                j = 5
        End Select
        If j > 0 Then
            ' TerrenoCategoriaNTC2018 is indexed from 1, matching the values of j set above.
            S = ir(130947) & TerrenoCategoriaNTC2018(j).Categoria & ir(124799) & TerrenoCategoriaNTC2018(j).Descrizione
            Call StampaF(tx, S, False, False, 0, 0)
        End If

    End Sub

    Public Sub StampaStimaCategoria(ByRef tx As TXTextControl.TextControl, ByVal JAnalysis As Int32)
        Dim TabX(4, 2) As Single
        Dim SS As String, Ncol As Short, Rgb As Object, w As Integer
        Dim NRCol As Short, iRow As Short, j As Short, Ncolonne As Long, Bordo As Short, d As String, S As String, S2 As String
        Dim z As Object, ZZ As String
        Dim NC As Short, NRSet As Integer
        Dim strCOM(,) As String

        TabX(1, 1) = 0.5 : TabX(1, 2) = 1
        TabX(2, 1) = 4 : TabX(2, 2) = 1
        TabX(3, 1) = 7 : TabX(3, 2) = 2
        TabX(4, 1) = 7.35 : TabX(4, 2) = 1

        Call Manage_TabTx(tx, TabX)

        SS = UCase(Lr(970, ir(124795))) & ir(124829)
        Call StampaF(tx, SS, True, False, 0, 0)

        Call StampaF(tx, ir(124817), True, False, 0, 0)
        SS = ir(124845)
        Call StampaF(tx, SS, False, False, 0, 0)

        'evaluations categories
        Ncol = JAnalysis
        w = GetSetting_D(ir(123913), "")

        NRSet = GetSetting_D(ir(123949), "")

        ' A truthy setting becomes border value 1 and anything else becomes 0, so Bordo is always
        ' 0 or 1 in this routine.
        If GetSetting_D(ir(123959), "") Then
            Rgb = 1
        Else
            Rgb = 0
        End If

        Ncolonne = w
        Bordo = Rgb
        ' This table has eight columns: the five columns of the NTC2018 version plus blow count,
        ' correlation coefficient, Nspt and Cu.
        NC = 8
        ' d is the length unit with two substrings removed, and it is used only as the unit suffix
        ' of the Cu30 line.
        d = Replace(Replace(UnitUser.Lc, ir(123973), ""), ir(123971), "")

        S = ir(124829) & Lr(455, ir(123969)) & ir(123995) & ProvaXCat(JAnalysis).SiglaProva & ir(123988)
        Call StampaF(tx, S, False, False, 0, 0)
        S = ir(123988)
        Call StampaF(tx, S, False, False, 0, 0)
        NRCol = UBound(ProvaXCat(Ncol).NColpi) + 1
        iRow = 0

        ReDim strCOM(NRCol, NC)

        strCOM(1, 1) = Lr(552, ir(123985))
        strCOM(1, 2) = Lr(769, ir(124001))
        strCOM(1, 3) = Lr(553, ir(124021))
        strCOM(1, 4) = Lr(385, ir(124032))
        strCOM(1, 5) = Lr(543, "")
        strCOM(1, 6) = ir(124072)
        strCOM(1, 7) = ir(124091)
        ' The Cu header carries the user unit label, matching the Fat_C scaling applied to each
        ' value below.
        strCOM(1, 8) = ir(124126) & UnitUser.Lc

        For j = 1 To NRCol - 1
            strCOM(1 + j, 1) = ProvaXCat(Ncol).z(j)
            strCOM(1 + j, 2) = ProvaXCat(Ncol).Descrizione(j)
            strCOM(1 + j, 3) = ProvaXCat(Ncol).NColpi(j)
            strCOM(1 + j, 4) = Round(ProvaXCat(Ncol).CoefCorrelazione(j), 3)
            strCOM(1 + j, 5) = ProvaXCat(Ncol).TipoDescrizione(j)
            ' A zero Nspt leaves the cell unset, so it prints empty, whereas zero VS or Cu print
            ' the placeholder text.
            If ProvaXCat(Ncol).Nspt(j) Then
                strCOM(1 + j, 6) = ProvaXCat(Ncol).Nspt(j)
            End If
            If ProvaXCat(Ncol).VS(j) Then
                strCOM(1 + j, 7) = Round(ProvaXCat(Ncol).VS(j), 2)
            Else
                strCOM(1 + j, 7) = ir(124121)
            End If
            If ProvaXCat(Ncol).Cu(j) Then
                ' Cu is converted to the user's unit by multiplying by Fat_C before rounding to 2
                ' decimals.
                strCOM(1 + j, 8) = Round(ProvaXCat(Ncol).Cu(j) * UnitUser.Fat_C, 2)
            Else
                strCOM(1 + j, 8) = ir(124121)
            End If
        Next j

        Call TxInserisciTabella(tx, strCOM, Ncolonne, Bordo, iRow, False)

        If ProvaXCat(Ncol).Vs30 > 0 Then
            SS = ir(125396) & Format(ProvaXCat(Ncol).Vs30, ir(126479)) & ir(126474)
            Call StampaF(tx, SS, False, False, 0, 0)
        End If
        ' Each of Vs30, Nspt30 and Cu30 is printed on its own line only when positive, so any
        ' combination of the three may appear.
        If ProvaXCat(Ncol).Nspt30 > 0 Then
            SS = ir(126607) & Format(ProvaXCat(Ncol).Nspt30, ir(126479)) & ir(102989)
            Call StampaF(tx, SS, False, False, 0, 0)
        End If
        If ProvaXCat(Ncol).Cu30 > 0 Then
            SS = ir(102831) & Format(ProvaXCat(Ncol).Cu30, ir(126479)) & ir(102989) & d
            Call StampaF(tx, SS, False, False, 0, 0)
        End If

        S = ir(102820)
        S &= ir(102875)
        S &= ir(124829)
        S &= ir(104070)
        Call StampaF(tx, S, False, False, 0, 0)

        ' StimaCategoria selects the bold heading; only the values 0, 1 and 2 have a text here.
        Select Case ProvaXCat(JAnalysis).StimaCategoria
            Case 0
                S = ir(104176)
            Case 1
                S = ir(104200)
            Case 2
                S = ir(104219)
        End Select
        Call StampaF(tx, S, True, False, 0, 0)


        S = ir(124829) & ProvaXCat(JAnalysis).CategoriaSuolo
        Call StampaF(tx, S, True, False, 0, 0)

        z = InStr(1, ProvaXCat(JAnalysis).CategoriaSuolo, ir(104226))
        S2 = Trim(Mid(ProvaXCat(JAnalysis).CategoriaSuolo, z + 1, Len(ProvaXCat(JAnalysis).CategoriaSuolo)))
        j = 0


        ' Unlike the NTC2018 routine, seven category texts are recognised here, mapped to entries
        ' 1 to 7 of TerrenoCategoria.
        Select Case S2
            Case ir(104224)
                j = 1
            Case ir(104243)
                j = 2
            Case ir(104241)
                j = 3
            Case ir(104271)
                j = 4
            Case ir(104269)
                j = 5
            Case ir(104267)
                j = 6
            Case ir(104264)
                j = 7
        End Select
        If j Then
            S = ir(124829) & TerrenoCategoria(j).Categoria & ir(104301) & TerrenoCategoria(j).Descrizione
            Call StampaF(tx, S, False, False, 0, 0)
        End If

    End Sub
    Public Sub RelazioneCalcoloTeoria()
        ' With On Error Resume Next, a missing registry value, translation failure or load error
        ' is skipped silently and the report continues.
        On Error Resume Next
        Dim path As String, ss As String, lingua As String, filename As String
        ss = GetSetting(ClassPub.Aggiornamenti.KeyReg, ir(104404), ir(104441), "")
        lingua = Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage
        filename = EstraiNomeFile(ss, "")
        ' The path is the application folder plus the file name from the registry setting plus the
        ' current language code, so each language needs its own file.
        path = My.Application.Info.DirectoryPath & ir(104436) & filename & ir(103435) & lingua & ir(103433)


        If System.IO.File.Exists(path) Then

            ' The page break is issued before the document is loaded, and both happen only when
            ' the file exists.
            cStampa.PageBreak()
            cStampa.LoadDoc(path)
        End If

    End Sub
    '------------------------------------------------------------------------------------------------
    Public Sub Identificazione_Prova(ByRef Jprova As Short, ByRef TXTR As TXTextControl.TextControl)

        Dim S As String, S1 As String, TipoDispotivo As String, filo As String
        Dim Tipoprova As String
        ' Find_Strumento gives the Strumenti index for this test, which supplies the instrument
        ' type text.
        Dim inS As Short = Find_Strumento(Jprova)
        S = Lr(549, ir(103428)) & ir(103471) & Strumenti(inS).Tipo & ir(103469) & Lr(550, ir(103466)) & ir(103471) & ProvaX(Jprova).Data & ir(103469)
        ' Only tests whose Tipo is 100 get the depth field Prof.
        If ProvaX(Jprova).Tipo = 100 Then
            S = S & Lr(475, ir(103475)) & ir(103471) & Format(ProvaX(Jprova).Prof, ir(103489)) & ir(103523)
        End If
        ' A nonzero z of the first vertical adds its formatted value; zero adds nothing.
        If ProvaX(Jprova).Vert(1).z Then
            S1 = Lr(784, ir(103549)) & ir(103471) & Format(ProvaX(Jprova).Vert(1).z, ir(103489)) & ir(103523)
        Else
            S1 = ""
        End If
        S = S & S1

        ' PreseFalda chooses which of two texts ends the first line.
        If ProvaX(Jprova).PreseFalda = True Then
            TipoDispotivo = Lr(551, "")
        Else
            TipoDispotivo = Lr(770, "")
        End If

        S = S & TipoDispotivo & ir(103469)
        Call Module_ReportPub.StampaF(TXTR, S, False, False, 0, 0)

        ' The certificate is printed only when it is longer than 2 characters and contains the
        ' separator. Each separator is replaced with the line text, so the certificate spans
        ' several lines.
        If Len(ProvaX(Jprova).Certificato) > 2 And InStr(ProvaX(Jprova).Certificato, ir(103558)) > 0 Then
            S = Replace(ProvaX(Jprova).Certificato, ir(103558), ir(103469)) & ir(103469)
            Call Module_ReportPub.StampaF(TXTR, S, False, False, 0, 0)
        End If

        S = ir(103469) & TipoElaboprazione_NSPT() & ir(103469)
        Call Module_ReportPub.StampaF(TXTR, S, False, False, 0, 0)

    End Sub

End Module
'---------------------------------------------------------------------------------------------------------
Module Module_Report_Opz

    Public RelazioneSetup_Renamed As RelazioneSetup
    Public Structure RelazioneSetup
        Dim MargSin As Single
        Dim MargDes As Single
        Dim MargSup As Single
        Dim MargInf As Single
        Dim ColorTableI As Integer
        Dim ColoreTableB As Integer
        Dim CelleBordo As Short
        Dim RelazI As Short
        Dim IntestazioneSopra As String
        Dim IntestazioneSotto As String
        Dim NumeriPagine As Short
        Dim ZoomFactor As Short
        Dim Pers1 As Single
        Dim Pers11 As Single
        Dim pers2 As Single
        Dim Pers3 As Single
        Dim Pers4 As Short
        Dim Pers5 As Short
        Dim Pers6 As String
        Dim Pers7 As String
        Dim pers8 As Integer
        Dim pers9 As Integer
    End Structure

    ''' <summary>
    ''' One entry is created for each field read from the sections file, with Tag trimmed and Active
    ''' set to True.
    ''' </summary>
    Public Structure TypeSectiones
        Dim Tag As String
        Dim Active As Boolean
    End Structure

    Public Sectiones() As TypeSectiones
    Public Sub RelazioneTeoriaOpzioni()
        On Error Resume Next
        Dim S As String
        ' th starts at -1, so the first field read overwrites element 0 and each later field grows
        ' the array by one. For example, three fields give Sectiones(0) to Sectiones(2).
        Dim th As Short = -1

        ' Resetting to one element clears any earlier load. If the file is missing, Sectiones
        ' keeps that single element with no Tag and Active False.
        ReDim Sectiones(0)
        If FileExists(My.Application.Info.DirectoryPath & ir(51812)) Then
            ' File number 1 is fixed, so it must not already be open elsewhere when this runs.
            ' Errors are skipped by On Error Resume Next.
            FileOpen(1, My.Application.Info.DirectoryPath & ir(51812), OpenMode.Input)
            Do While Not EOF(1)
                ' VB Input reads one comma- or newline-delimited field at a time, so a line
                ' containing commas yields several entries.
                Input(1, S)
                th = th + 1
                ReDim Preserve Sectiones(th)
                Sectiones(th).Tag = Trim(S)
                Sectiones(th).Active = True

            Loop
            FileClose(1)
        End If

    End Sub
#Region " Event Handlers "

    Private Sub Command2_Click()

    End Sub

#End Region

End Module
