''' <summary>
''' Keeps the font settings for each text element of the drawn model and applies them to a Class_VD
''' canvas. The options structure holds one font record per element. The init routine repairs some
''' of these records in place, and the assign routine copies one record's name, colour, scaled size
''' and style flags onto the canvas. There are two shared option instances: one for the on-screen
''' model and one for the summary report.
''' </summary>
Module Module_Modello_Draw

    'dichiarazioni pubbliche 
    'predefinite
    'OpzioniModelloR è l'opzione del modello usato nel tabulato riepilogativo
    Public OpzioniModello, OpzioniModelloR As OpzioniModelloStructure

    ''' <summary>
    ''' Checks only eight element records of OpzioniModello, and each call repairs its field in
    ''' place through ByRef.
    ''' </summary>
    Public Sub ModelloGraficoInit()
        'inizializzazione modello grafico da disegnare a schermo su controllo picture
        ControllaImpostazioniModello(OpzioniModello.Committente)
        ControllaImpostazioniModello(OpzioniModello.DescrizioneFalda)
        ControllaImpostazioniModello(OpzioniModello.DescrizioneProva)
        ControllaImpostazioniModello(OpzioniModello.Intestazione)
        ControllaImpostazioniModello(OpzioniModello.DescrizioneStrato)
        ControllaImpostazioniModello(OpzioniModello.IntestazioneGrafici)
        ControllaImpostazioniModello(OpzioniModello.Data)
        ControllaImpostazioniModello(OpzioniModello.Testiliberi)

    End Sub

    ''' <summary>
    ''' A font name shorter than two characters gets the default name. A size above 2 or below 0 is
    ''' reset to 0.24, while a size of exactly 0 is kept.
    ''' </summary>
    Public Sub ControllaImpostazioniModello(ByRef M As CarattereModello)
        If Len(M.FontName) < 2 Then M.FontName = ax.ir(51189)
        If M.FontSize > 2 Or M.FontSize < 0 Then M.FontSize = 0.24
    End Sub

    Public Sub ModelloAssegnaImpostazioni(ByRef canvas As Class_VD, ByRef M As CarattereModello, Optional ByRef FattoreRidFont As Single = 1)
        'posizione
        On Error Resume Next
        ' Unlike the check above, a size of 0 is also reset here, so the scaled size is never
        ' zero. For example, 0.24 with a factor of 0.5 gives 0.12.
        If M.FontSize <= 0 Or M.FontSize > 2 Then M.FontSize = 0.24
        Dim fs As Single = M.FontSize * FattoreRidFont

        canvas.FontSize = fs
        canvas.ForeColor = M.FontColore
        canvas.FontName = M.FontName

        ' Starts with no flags and ORs in each enabled style, so italic and bold together give
        ' Italic Or Bold.
        Dim fsty As System.Drawing.FontStyle = FontStyle.Regular
        ' FontStyle è un Enum e contiene una serie di Flags


        ' Applica stile condizionale
        If M.FontItalic = True Then
            fsty = fsty Or FontStyle.Italic
        End If
        If M.sottolineato = True Then
            fsty = fsty Or FontStyle.Underline
        End If
        If M.FontBold Then
            fsty = fsty Or FontStyle.Bold
        End If

        canvas.FontStyle = fsty

    End Sub

    Public Structure CarattereModello
        Public FontName As String
        Public FontSize As Single
        Public FontBold As Boolean
        Public FontItalic As Boolean
        Public FontColore As Integer
        Public sottolineato As Boolean
        Public Barrato As Boolean
        Public Pers3 As Boolean
        Public Pers5 As Single
        Public Pers6 As Short
        Public Pers7 As Single
        Public pers8 As Short
        Public pers9 As Boolean
    End Structure

    Public Structure OpzioniModelloStructure
        Public Intestazione As CarattereModello
        Public DescrizioneFalda As CarattereModello
        Public DescrizioneProva As CarattereModello
        Public IntestazioneGrafici As CarattereModello
        Public Testiliberi As CarattereModello
        Public DescrizioneStrato As CarattereModello
        Public QuotaProgressiva As CarattereModello
        Public ScalaDisegno As CarattereModello
        Public Committente As CarattereModello
        Public Data As CarattereModello
        Public AutorizzazioneMin As CarattereModello
        Public P2 As CarattereModello
        Public P3 As CarattereModello
        Public P4 As CarattereModello
        Public P5 As CarattereModello
        Public Margini As Single
        Public Pers1 As Single
        Public pers2 As Single
        Public Pers3 As Single
        Public Pers4 As Single
        Public Pers5 As Single
        Public Pers6 As Single
        Public Pers7 As Short
        Public pers8 As Short
    End Structure

End Module
