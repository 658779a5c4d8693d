''' <summary>
''' Named constants and enums the screens and modules use: number formats, unit labels, file-name
''' pieces and the soil, lithology and unit-system codes stored in the documents.
''' </summary>
Module Module_Costanti

    Public Const Num_Format As String = "##0.00"
    Public Const SNN0N2 As String = "##0.00"
    Public Const SNN1N2 As String = "##0.00"
    ''' <summary>Length unit of depths and plan coordinates (metres).</summary>
    Public Const DEF_String As String = "(m)"
    Public Const UM_Len As String = "(m)"
    ''' <summary>Separator of the Ce;Cr;Cb;Cs factors of an instrument (see CoefficientiN60).</summary>
    Public Const sep As String = ";"
    Public Const LINEA_CAPO As String = vbCrLf
    Public Const DOT_ As String = "."
    Public Const UNDERSCORE_ As String = "_"
    Public Const DOT_DWG As String = ".dwg"
    Public Const DOT_DXF As String = ".dxf"
    ''' <summary>OLE colour black, as stored in ColoreProva.</summary>
    Public Const vbBlack As Integer = 0
    ''' <summary>Default text handed to Lr and GetSetting_D where the callers give none (as their neighbours pass "").</summary>
    Public Const LANGUID As String = ""
    Public Const TEXTSETT As String = ""
    Public Const DefinizioneNcolpi As String = ""

    ''' <summary>Strato.TipoTerr: 1 granular, 2 cohesive, 3 cohesive and granular.</summary>
    Public Enum EstratoTipoTerreno
        INCOERENTE = 1
        COESIVO = 2
        SATURO = 3
    End Enum

    ''' <summary>The TipoTerr values that carry cohesive parameters (2 and 3).</summary>
    Public Enum enumTipoTerreno
        Coesivo1 = 2
        Coesivo2 = 3
    End Enum

    ''' <summary>Row of ColorLitosTable a lithology colour comes from.</summary>
    Public Enum RLitology
        DPM = 1
        CPT = 2
    End Enum

    ''' <summary>Unit system stored in the setup; 1 (m.k.s.) is the default branch of RefresH_Unita.</summary>
    Public Enum SistemiConvervsioneUnita
        Unit_Sistema_Internazionale = 2
        Unit_Sistema_Anglosassone = 3
    End Enum

End Module
