''' <summary>
''' Keeps the program's setup as module-level globals and stores them in a binary settings file
''' whose name depends on the current language. Open_Setup reads each global with FileGet, and
''' Save_Setup writes them with FilePut, in one fixed sequence. Both sequences, and the field layout
''' of every structure involved, must change together, or existing files will be misread.
''' SetupGenerale is a single record that mirrors the same globals: SetupGeneraleIn copies the
''' globals into it and SetupGeneraleOUT copies them back. When no settings file exists, Open_Setup
''' takes the lithology colours and summary-table options from it as defaults.
''' </summary>
Module Module_Setup
    Public NomeFileSetup As String
    Public NomeFileSetupWrite As String
    Public Structure ColorLitologia
        Public Num As Int16
        Public TipoTerr As String
        ''' <summary>
        ''' VBFixedArray(10) makes FileGet and FilePut treat this as 11 elements (0 to 10), so
        ''' Initialize must size the array the same way before the structure is read or written.
        ''' </summary>
        <VBFixedArray(10)> Public Descrizione() As String ' 10
        <VBFixedArray(10)> Public IntervalloN() As RangeE     ' 1 a 10
        <VBFixedArray(10)> Public Color() As Integer
        ''' <summary>
        ''' Sizes the three arrays to the bounds declared by their VBFixedArray attributes, so an
        ''' entry can be written to and read from the binary file with the expected number of
        ''' elements.
        ''' </summary>
        Public Sub Initialize()
            ReDim Descrizione(10)
            ReDim IntervalloN(10)
            ReDim Color(10)
        End Sub
    End Structure
    ''' <summary>
    ''' Four entries, indexes 0 to 3; the copy loops in SetupGeneraleIn and SetupGeneraleOUT handle
    ''' only 1 to 3 and leave entry 0 untouched.
    ''' </summary>
    Public ColorLitosTable(3) As ColorLitologia
    Public Structure OpzioniTabellaSinteticaStruct
        Public AdattaPagina As Boolean
        ''' <summary>
        ''' Declared bound 16, which gives 17 column widths and matches the ReDim in Initialize.
        ''' </summary>
        <VBFixedArray(16)> Public ColonneW() As Single
        Public PP1 As Single
        Public PP2 As Single
        Public PP3 As Int16
        Public Sub Initialize()
            ReDim ColonneW(16)
        End Sub
    End Structure
    Public OpzTabellaSintetica As OpzioniTabellaSinteticaStruct

    Public SintesiUscite As Byte

    Public Structure SetupParamFondazioniStruct
        Public QlimiteFopndazSup As Byte
        Public QlimiteFopndazProf As Byte
        Public LiqueFazione As Byte
    End Structure
    Public SetupParamFondazioni As SetupParamFondazioniStruct

    Public Structure SetupCorrelazioni
        Public Correlaz_Coesivi_Cu As Byte
        Public Correlaz_Coesivi_Qc As Byte
        Public Correlaz_Coesivi_Mo As Byte
        Public Correlaz_Coesivi_Ey As Byte
        Public Correlaz_Coesivi_PUV As Byte
        Public Correlaz_Coesivi_PUVSaturo As Byte
        Public Correlaz_Coesivi_CAGI As Byte
        Public Pers1 As Byte
        Public pers2 As Byte
        Public Pers3 As Byte
        Public Correlaz_Incoerenti_Dr As Byte
        Public Correlaz_Incoerenti_Qc As Byte
        Public Correlaz_Incoerenti_Fi As Byte
        Public Correlaz_Incoerenti_Ey As Byte
        Public Correlaz_Incoerenti_Mo As Byte
        Public Correlaz_Incoerenti_CAGI As Byte
        Public Correlaz_Incoerenti_G As Byte
        Public Correlaz_Incoerenti_Velocita As Byte
        Public Correlaz_Incoerenti_Liquefazione As Byte
        Public Correlaz_Incoerenti_Ko As Byte
        Public Correlaz_Incoerenti_Gamma As Byte
        Public Correlaz_Incoerenti_Gamma_Saturo As Byte
        Public Correlaz_Incoerenti_Poisson As Byte
        Public Pers4 As Byte
        Public Pers5 As Byte
        Public Pers6 As Byte
    End Structure
    Public SetCorrelaz As SetupCorrelazioni
    ''' <summary>
    ''' Reuses the correlation structure, so it holds one byte for each correlation field, just like
    ''' SetCorrelaz.
    ''' </summary>
    Public SetParamPrint As SetupCorrelazioni

    Public Structure OpzGrafico
        Public SpesRD As Single
        Public SpesLineeSfondo As Single
        Public ColorFalda As Integer
        Public ColorIstogramma As Integer
        Public ColorResD As Integer
        Public ViewSpessoreStrati As Boolean
        Public ViewQuoteProgressive As Boolean
        Public ViewScale As Boolean
        Public ScaleGraf As Int16
        Public ScaleImposta As Boolean
        Public ScalaNImpos As Boolean
        Public ValoreMaxN As Int16
        Public ScalaImpostaRD As Boolean
        Public ValoreResDmax As Single
        ''nuove opzioni
        Public ViewNrColpi As Byte
        ' Option: 0-NSPT, 1-NSPT-Res.Din., 2-Res.Din, 4-RP-RL, 8-Gasp, 16-RQD
        Public VistaGrafici As Byte
        ' Option: 1-Nr.colpi, 2-Ass. cost., 4-Gamma, 8-Resistenza Dinamica, 16-RQD
        Public NumeroStrato As Boolean
        Public NomeFileLogo As String
        Public LogoPosizione As Int16
        Public CarattStrumentali As Boolean 'per mostrare le caratteristiche, chiamato anche pocket
        Public Visualizzadata As Boolean
        Public VisualizzaNote As Boolean
        Public VistaDinamica As Boolean 'vista grafico in base alla finestra aperta
        Public DimensioneFont1 As Single 'dimensione del font in %
        Public Dimensionefont2 As Single 'dimensione del font in %
        Public ViewInfostrumentali As Boolean
    End Structure

    Public SetupGenerale As SetupGeneraleST

    ''' <summary>
    ''' Record form of the module's globals, filled by SetupGeneraleIn and emptied by
    ''' SetupGeneraleOUT; Initialize must run before its nested arrays are used.
    ''' </summary>
    Public Structure SetupGeneraleST
        Public SetCorrelaz As SetupCorrelazioni
        Public SetParamPrint As SetupCorrelazioni
        Public SetupParamFondazioni As SetupParamFondazioniStruct

        <VBFixedArray(3)> Public ColorLitosTable() As ColorLitologia
        Public AALitos As Boolean
        Public OpzChart As OpzGrafico
        Public ID_StrumentoPreferito As Int16
        Public AAGamma As Boolean
        Public MetodoCalcoloNSPT As Int16

        Public SintesiUscite As Byte
        Public OpzTabellaSintetica As OpzioniTabellaSinteticaStruct
        Public ScalaColori As ScalaColoriStruct

        ''PROVE
        Public VistaProve As Boolean
        Public VistaGrid As Boolean
        Public SnapAbilitato As Boolean
        Public GridSize As Single

        Public OpzioniModello As Module_Modello_Draw.OpzioniModelloStructure
        'Grafico 2
        Public OpzChart2 As OpzGrafico2

        ''' <summary>
        ''' Prepares every nested array and string: each of the four lithology entries gets its own
        ''' arrays, and NomeFileFirma becomes an empty string rather than Nothing.
        ''' </summary>
        Public Sub Initialize()
            ReDim ColorLitosTable(3)
            For i As Integer = 0 To 3
                ColorLitosTable(i).Initialize()
            Next
            OpzTabellaSintetica.Initialize()
            ScalaColori.Initialize()
            OpzChart2.NomeFileFirma = ""
        End Sub
    End Structure
    Public Structure RangeE
        Public e1 As Int16
        Public E2 As Int16
    End Structure

    Public OpzChart As OpzGrafico
    'Opzioni grafico 2
    Public OpzChart_Logo_W As Single

    Public Structure OpzGrafico2
        Public NomeFileFirma As String

    End Structure

    Public OpzChart2 As OpzGrafico2


    Public OpzChart_VistaStratigrafia As Int16
    Public OpzChart_VistaAutorizzazioneMinisteriale As Boolean
    Public ID_StrumentoPreferito As Int16

    Public _AALitos As Boolean
    ''' <summary>
    ''' Setting the value also sets the Pressed state of the lithology button on MDIFORM1. Every
    ''' assignment therefore keeps that button in sync, including the one in SetupGeneraleOUT and
    ''' the FileGet in Open_Setup, because a property passed ByRef is written back through its
    ''' setter.
    ''' </summary>
    Public Property AALitos() As Boolean
        Get
            AALitos = _AALitos
        End Get
        Set(aa As Boolean)
            _AALitos = aa
            MDIFORM1.RTB_Litologia.Pressed = aa
        End Set
    End Property
    Public AAGamma As Boolean

    Public Sub SetupGeneraleIn()
        SetupGenerale.SetCorrelaz = SetCorrelaz
        SetupGenerale.SetParamPrint = SetParamPrint
        SetupGenerale.SetupParamFondazioni = SetupParamFondazioni

        ' Allocates the target array only when it is missing, with the same upper bound as the
        ' global table; an existing array is reused as it is.
        If SetupGenerale.ColorLitosTable Is Nothing Then
            ReDim SetupGenerale.ColorLitosTable(UBound(ColorLitosTable))
        End If

        For i As Int16 = 1 To UBound(ColorLitosTable)
            SetupGenerale.ColorLitosTable(i) = ColorLitosTable(i)
        Next

        SetupGenerale.AALitos = AALitos
        SetupGenerale.OpzChart = OpzChart
        SetupGenerale.ID_StrumentoPreferito = ID_StrumentoPreferito
        SetupGenerale.AAGamma = AAGamma

        SetupGenerale.MetodoCalcoloNSPT = MetodoCalcoloNSPT
        SetupGenerale.SintesiUscite = SintesiUscite
        SetupGenerale.OpzTabellaSintetica = OpzTabellaSintetica
        SetupGenerale.ScalaColori = ScalaColori

        SetupGenerale.VistaProve = VistaProve

        SetupGenerale.VistaGrid = VistaGrid
        SetupGenerale.SnapAbilitato = SnapAbilitato
        SetupGenerale.GridSize = GridSize
        ''modello
        SetupGenerale.OpzioniModello = OpzioniModello
        SetupGenerale.OpzChart2 = OpzChart2
    End Sub
    Public Sub SetupGeneraleOUT()
        SetCorrelaz = SetupGenerale.SetCorrelaz
        SetParamPrint = SetupGenerale.SetParamPrint
        SetupParamFondazioni = SetupGenerale.SetupParamFondazioni

        ' Expects SetupGenerale.ColorLitosTable to reach at least index UBound(ColorLitosTable),
        ' as it does after Initialize or SetupGeneraleIn.
        For i As Int16 = 1 To UBound(ColorLitosTable)
            ColorLitosTable(i) = SetupGenerale.ColorLitosTable(i)
        Next

        AALitos = SetupGenerale.AALitos
        OpzChart = SetupGenerale.OpzChart
        ID_StrumentoPreferito = SetupGenerale.ID_StrumentoPreferito
        AAGamma = SetupGenerale.AAGamma

        MetodoCalcoloNSPT = SetupGenerale.MetodoCalcoloNSPT
        SintesiUscite = SetupGenerale.SintesiUscite
        OpzTabellaSintetica = SetupGenerale.OpzTabellaSintetica
        ScalaColori = SetupGenerale.ScalaColori

        VistaProve = SetupGenerale.VistaProve

        VistaGrid = SetupGenerale.VistaGrid
        SnapAbilitato = SetupGenerale.SnapAbilitato
        GridSize = SetupGenerale.GridSize
        ''modello
        OpzioniModello = SetupGenerale.OpzioniModello
        OpzChart2 = SetupGenerale.OpzChart2

    End Sub
    Public Sub Open_Setup()

        Dim mFn As Short = FreeFile()
        Dim StatCalcoloNspt As Int32

        Language = Dormeto.Translation.ClassTranslate.Translate.CurrentLanguage

        ' The base name comes from the correlation file path, and the language code is inserted
        ' between two fixed parts, so each language gets its own settings file, with separate read
        ' and write locations.
        Dim Ns As String = EstraiNomeFile(AppPaths.GetSetCorrelazPath(ir(51825)), "")
        NomeFileSetup = AppPaths.GetSetupIniReadPath(Ns & ir(51857) & Language & ir(51887))
        NomeFileSetupWrite = AppPaths.GetSetupIniWritePath(Ns & ir(51857) & Language & ir(51887))

        ' Falls back first to the language-independent correlation file, then to the in-memory
        ' defaults below.
        If Not FileExists(NomeFileSetup) Then NomeFileSetup = AppPaths.GetSetCorrelazPath(ir(51825))
        ' Only the lithology colours and summary-table options are taken from SetupGenerale here;
        ' every other global keeps the value it already has, and within this method Setup_Dinamic
        ' runs only on this path.
        If Not FileExists(NomeFileSetup) Then ColorLitosTable = SetupGenerale.ColorLitosTable : OpzTabellaSintetica = SetupGenerale.OpzTabellaSintetica : Setup_Dinamic() : Exit Sub ' no setup file to read: the program's defaults

        FileOpen(mFn, NomeFileSetup, OpenMode.Binary, OpenAccess.Read)
        Try

        ' Fields are read in exactly the order Save_Setup writes them, and the Finally block
        ' closes the file even if a read throws.
        FileGet(mFn, SetCorrelaz)
        FileGet(mFn, SetParamPrint)

        FileGet(mFn, SetupParamFondazioni)
        FileGet(mFn, ColorLitosTable)
        FileGet(mFn, AALitos)
        FileGet(mFn, OpzChart)
        FileGet(mFn, ID_StrumentoPreferito)
        FileGet(mFn, AAGamma)
        ' The NSPT method is read as a 4-byte Int32, matching the CInt in Save_Setup, and
        ' converted to the global afterwards.
        FileGet(mFn, StatCalcoloNspt)
        MetodoCalcoloNSPT = StatCalcoloNspt
        FileGet(mFn, SintesiUscite)
        FileGet(mFn, OpzTabellaSintetica)
        FileGet(mFn, ScalaColori)
        FileGet(mFn, VistaProve)
        FileGet(mFn, VistaGrid)
        FileGet(mFn, SnapAbilitato)
        FileGet(mFn, GridSize)
        FileGet(mFn, OpzioniModello)
        FileGet(mFn, OpzChart2)

        ' Save_Setup writes OpzioniModelloR in this slot, so copying the loaded value keeps the
        ' next save consistent with what was read.
        OpzioniModelloR = OpzioniModello

        Finally
            FileClose(mFn)
        End Try

        ' A stored instrument ID of zero is replaced by the fixed value 103.
        If ID_StrumentoPreferito = 0 Then ID_StrumentoPreferito = 103

        ' Only values 0 to 7 are kept; for example, a stored 9 or -1 falls back to stat_Media.
        If MetodoCalcoloNSPT < 0 Or MetodoCalcoloNSPT > 7 Then MetodoCalcoloNSPT = StatNcolpi.stat_Media

    End Sub
    Public Sub Save_Setup()

        Dim mFn As Short = FreeFile()

        ' Applies when Open_Setup has not yet set the write path, in which case the name is
        ' rebuilt from the current language.
        If String.IsNullOrEmpty(NomeFileSetupWrite) Then
            Dim Ns As String = EstraiNomeFile(AppPaths.GetSetCorrelazPath(ir(51951)), "")
            NomeFileSetupWrite = AppPaths.GetSetupIniWritePath(Ns & ir(51651) & Dormeto.Translation.ClassTranslate.Translate.CurrentLanguage & ir(53011))
        End If

        ' The writes below mirror the reads in Open_Setup field for field, so any change to one
        ' sequence must be made to the other.
        FileOpen(mFn, NomeFileSetupWrite, OpenMode.Binary, OpenAccess.Write, OpenShare.Default)
        FilePut(mFn, SetCorrelaz)
        FilePut(mFn, SetParamPrint)

        FilePut(mFn, SetupParamFondazioni)
        FilePut(mFn, ColorLitosTable)
        FilePut(mFn, AALitos)

        FilePut(mFn, OpzChart)
        FilePut(mFn, ID_StrumentoPreferito)
        FilePut(mFn, AAGamma)
        ' Written as Int32 so that its four bytes match the Int32 read in Open_Setup.
        FilePut(mFn, CInt(MetodoCalcoloNSPT))
        FilePut(mFn, SintesiUscite)
        FilePut(mFn, OpzTabellaSintetica)
        FilePut(mFn, ScalaColori)
        FilePut(mFn, VistaProve)
        FilePut(mFn, VistaGrid)
        FilePut(mFn, SnapAbilitato)
        FilePut(mFn, GridSize)
        ' The model options are taken from OpzioniModelloR, not from OpzioniModello.
        FilePut(mFn, OpzioniModelloR)
        FilePut(mFn, OpzChart2)

        FileClose(mFn)

    End Sub




End Module
