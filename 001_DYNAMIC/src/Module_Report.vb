Imports DORMETO.DynamicDormeto
Imports DORMETO_Mezzo
Imports DORMETO_Opere
Imports DORMETO_Pub
Imports DORMETO_PubReport
Imports GeoWin
Imports GeoWinSR
Imports mkpis
Imports PoligonoIrregolare
Imports Report_Mod

Partial Module Module_Report
    Public TabellaSintetica_TID As Short
    '----------------------------------------------------------------------------------------------------
    'REPORT GENERALE
    Private SocietaLogo As String
    Private NomeSocieta As String
    Private SocietaViaNr As String
    Private SocietaCap As String
    Private Societacitta As String
    Private SocietaProv As String
    Private SocietaTelFax As String
    Private SocietaEmail As String
    ''' <summary>
    ''' Table heading color, table background color and cell border style. SetTextControl fills them
    ''' from settings and copies them into RelazioneSetup_Renamed, where TableStyleCell becomes
    ''' CelleBordo as 0 or 1.
    ''' </summary>
    Private TablecolorHeading As Integer
    Private TablecolorBack As Integer
    Private TableStyleCell As Short, CenniTeorici_Renamed As Short


    ''' <summary>
    ''' Reads the report layout settings through GetSetting_D, each with an empty default, into
    ''' locals and module fields. It then writes the margins, table colors, border style, RelazI and
    ''' IntestazioneSopra into RelazioneSetup_Renamed in one With block.
    ''' </summary>
    Sub SetTextControl()

        Dim RelazioneVoiceMargins_TOP, RelazioneVoiceMargins_RIGHT, RelazioneVoiceMargins_BOTTOM, RelazioneVoiceMargins_LEFT As Object
        Dim RelazSezIntestazioneSopra, RelazSezIntestazioneSotto, RelazSezLogoBase, RelazSezLogoPerc, RelazSezTitoloReport, RelazSezStyleTitolo As Object
        Dim set_InUse As Object
        Dim VN As Object
        Dim Centrato As Object

        ' Val returns 0 for an empty or non-numeric setting, so a missing margin becomes 0.
        RelazioneVoiceMargins_LEFT = Val(GetSetting_D(ax.ir(50181), ""))
        RelazioneVoiceMargins_RIGHT = Val(GetSetting_D(ax.ir(50454), ""))
        RelazioneVoiceMargins_TOP = Val(GetSetting_D(ax.ir(50471), ""))
        RelazioneVoiceMargins_BOTTOM = Val(GetSetting_D(ax.ir(50485), ""))
        TablecolorHeading = GetSetting_D(ax.ir(50499), "")
        TablecolorBack = GetSetting_D(ax.ir(50535), "")
        ' Any setting that converts to True selects cell style 1; otherwise 0.
        If GetSetting_D(ax.ir(50545), "") Then TableStyleCell = 1 Else TableStyleCell = 0

        ' Val yields a Double, and storing it in the Short rounds to the nearest even integer, so
        ' a setting of 2.5 becomes 2.
        CenniTeorici_Renamed = Val(GetSetting_D(ax.ir(50591), ""))
        RelazSezIntestazioneSopra = GetSetting_D(ax.ir(50602), "")

        RelazSezIntestazioneSotto = GetSetting_D(ax.ir(52132), "")
        RelazSezLogoBase = GetSetting_D(ax.ir(52149), "")
        RelazSezLogoPerc = GetSetting_D(ax.ir(52210), "")

        RelazSezTitoloReport = GetSetting_D(ax.ir(51240), "")
        RelazSezStyleTitolo = GetSetting_D(ax.ir(51233), "")
        Centrato = GetSetting_D(ax.ir(51260), "")
        set_InUse = GetSetting_D(ax.ir(51558), "")
        VN = GetSetting_D(ax.ir(51572), "")


        With RelazioneSetup_Renamed
            ' Each margin local holds a boxed Double from Val, and CType narrows it to Single, so
            ' 12.5 stays 12.5 and a missing setting gives 0.
            .MargSup = CType(RelazioneVoiceMargins_TOP, Single)
            .MargInf = CType(RelazioneVoiceMargins_BOTTOM, Single)
            .MargSin = CType(RelazioneVoiceMargins_LEFT, Single)
            .MargDes = CType(RelazioneVoiceMargins_RIGHT, Single)

            .ColorTableI = TablecolorHeading
            .ColoreTableB = TablecolorBack
            .CelleBordo = TableStyleCell

            .RelazI = CenniTeorici_Renamed
            .IntestazioneSopra = RelazSezIntestazioneSopra
        End With
    End Sub

    ''' <summary>
    ''' Both arguments are only read, despite ByRef. With the default mask, a nonzero 3.456 gives
    ''' 3.46 and 1234.5 gives 1234.50.
    ''' </summary>
    Function Formatta(ByRef v1 As Object, Optional ByRef s As String = "##0.00") As String
        ' A zero value skips Format(v1, s) and yields a fixed result, so a z of 0 never prints as
        ' a formatted number.
        If ValR(v1) = 0 Then Formatta = ax.ir(51601) Else Formatta = Format(v1, s)
    End Function

    Public Function ScriviNSPT(ByRef Jprova As Short, Optional ByRef VN160 As Boolean = False) As Object

        ' The result is the text from ax.ir(52760) for every Jprova and VN160.
        ScriviNSPT = ax.ir(52760)

    End Function

    ''' <summary>
    ''' Builds the layer heading from the Lr(LAYERPAR, ...) text, a separator, the layer number j,
    ''' another separator and then Descrizione; for j = 3 the number part is "3".
    ''' </summary>
    Function ScriviStratoDescrizione(ByRef j As Short, ByRef Descrizione As Object) As String

        Dim LAYERPAR As Integer = 457

        ' Descrizione is joined with &, so Nothing adds empty text.
        ScriviStratoDescrizione = Lr(LAYERPAR, ax.ir(52521)) & ax.ir(52538) & CStr(j) & ax.ir(52535) & Descrizione

    End Function

    ''' <summary>
    ''' Returns the z range of layer j as text, with both bounds formatted by the mask ax.ir(61950).
    ''' For j = 2 it joins strati(1).z, the separator ax.ir(62979) and strati(2).z.
    ''' </summary>
    Public Function ScriviStratoQuote(ByRef j As Short, ByRef strati() As Strato) As Object

        ' Layer 1 has no layer above it, so only its own z is printed; strati must hold index j,
        ' and j - 1 when j > 1.
        If j = 1 Then
            ' The extra parentheses around strati(j).z pass a copy, so Formatta's ByRef parameter
            ' can never write back into the array.
            ScriviStratoQuote = ax.ir(61798) & Formatta((strati(j).z), ax.ir(61950))
        Else
            ScriviStratoQuote = Formatta((strati(j - 1).z), ax.ir(61950)) & ax.ir(62979) & Formatta((strati(j).z), ax.ir(61950))
        End If

    End Function


End Module
