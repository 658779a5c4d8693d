' Hosts a preferences panel whose captions and field values are driven from outside. The Language
' setter relabels controls, and the string properties read and write the company-data, logo,
' authorisation and signature text boxes directly. The constructor fills two combo boxes and
' preselects their first entries. No value is kept apart from the controls themselves, so each
' getter returns whatever its text box currently holds, including user edits. Language can be set
' repeatedly, since every pass rewrites the same captions.
Partial Public Class USC_PREFER
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Its caption is emptied by Language for every language, so any designer caption does not
    ''' survive a language change.
    ''' </summary>
    Public WithEvents fmisura As System.Windows.Forms.GroupBox
    Public WithEvents RDMKS As System.Windows.Forms.RadioButton
    Public WithEvents RDSI As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents TBCursoreAxeSize As System.Windows.Forms.TextBox
    Public WithEvents lblgraficadimensionecursore As System.Windows.Forms.Label
    ''' <summary>
    ''' Listed in the Tag loop of Language and also given fixed text in every Case, so the fixed
    ''' text is what remains visible.
    ''' </summary>
    Public WithEvents labelgrafica As System.Windows.Forms.Label
    Public WithEvents lblguida As System.Windows.Forms.Label

    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label

#Region " Codice generato da Progettazione Windows Form "

    ''' <summary>
    ''' The three dialogs and the error provider are created by field initializers, so each instance
    ''' of the control owns its own set, and they already exist when the constructor body runs.
    ''' </summary>
    Public cmdDialog As New System.Windows.Forms.OpenFileDialog
    Public err As New System.Windows.Forms.ErrorProvider
    Public CommonDialog1Open As New System.Windows.Forms.FolderBrowserDialog
    Public cmdcolor As New ColorDialog

    ''' <summary>
    ''' The members take the default values 0 to 4 in order, so IT is 0 and FR is 4. An integer cast
    ''' outside that range matches no Case in Language.
    ''' </summary>
    Public Enum LanguageEnum
        IT
        EN
        ES
        RO
        FR
    End Enum

    ''' <summary>
    ''' Write-only: the chosen language is not stored, so a caller that needs it later must track it
    ''' itself. Tag-based captions are applied first and the fixed strings for the selected language
    ''' second, so the fixed strings win where both touch a control.
    ''' </summary>
    Public WriteOnly Property Language As LanguageEnum
        Set(value As LanguageEnum)
            ' Each of these controls keeps a caption id in its Tag. Val reads the number a Tag
            ' starts with (0 when none), so a Tag that is not an id gives Lr's text for 0 or less.
            Dim oArray() As Object
            ' Typing the array as Object lets Text and Tag be reached by late binding on labels
            ' and check boxes alike. Because labelgrafica also gets fixed text in every Case, its
            ' Tag caption is overwritten for all five enum values.
            oArray = New Object() {Label3, CB_MostraData, CB_MostraNote, CB_MostraDiagrammi, labelgrafica}
            Dim i As Integer
            Dim obj As Object
            For i = 0 To oArray.Length - 1
                obj = oArray(i)
                ' CInt rounds the Double from Val to even, so a Tag of "2.5" gives 2, and a Tag of
                ' "906" calls Lr(906, "").
                obj.text = Lr(CInt(Val(obj.Tag)), "")
            Next
            ' Both group boxes lose their caption whatever value is passed, even one that matches
            ' no Case.
            fmisura.Text = ""
            GroupBox2.Text = ""

            ' Only captions change here. Text box contents and combo box items are left alone, so
            ' the combo entries filled in the constructor keep the text they got then.
            Select Case value
                Case LanguageEnum.IT 'Italiano
                    LblDatiSocieta.Text = "Dati Societa"
                    _Label1_17.Text = "Logo" 'Logo
                    _Label2.Text = "Autorizzazione" 'Autorizzazioni
                    _Label4_1.Text = "Firma"
                    _Label4_2.Text = "Firme"

                    LabelAutorizzazione.Text = "Autorizzazione"
                    LabelFirma1.Text = "Firma 1"

                    LabelFirma2.Text = "Firma 2"
                    _Frame1_0.Text = "Predefiniti"
                    ' The four file-type captions are the same in every language.
                    _Label1_1.Text = "Pdf"
                    _Label1_2.Text = "Docx"
                    _Label1_3.Text = "Xlsx"
                    _Label1_4.Text = "Zip"
                    fraSample1.Text = "Supporto"
                    Check1.Text = "Cartella di salvataggio"

                    _Label3_5.Text = "Caratt. del foglio"

                    _Label4_0.Text = "Caratt. Strumentali"

                    Check2.Text = "Carica caratteristiche strumentali all'avvio"

                    _Label5_0.Text = "Caratt. Repport RC1"

                    _Label3_0.Text = "Larghezza"

                    _Label3_2.Text = "Altezza"
                    _Label3_4.Text = "Grafiche"
                    _Label3_3.Text = "Note"

                    _Label3_7.Text = "Laterali"


                    labelgrafica.Text = "Tipo stampa"


                    lblgraficadimensionecursore.Text = "Imposta la dimensione dei cursori"

                    ChkConnessioniWeb.Text = "Abilita connessioni web"

                Case LanguageEnum.EN 'Inglese
                    LblDatiSocieta.Text = "Company Data"
                    _Label1_17.Text = "Logo" 'Logo
                    _Label2.Text = "Authorization" 'Autorizzazioni
                    _Label4_1.Text = "Signature"
                    _Label4_2.Text = "Signatures"

                    LabelAutorizzazione.Text = "Authorization"
                    LabelFirma1.Text = "Signature 1"

                    LabelFirma2.Text = "Signature 2"
                    _Frame1_0.Text = "Default"
                    _Label1_1.Text = "Pdf"
                    _Label1_2.Text = "Docx"
                    _Label1_3.Text = "Xlsx"
                    _Label1_4.Text = "Zip"
                    fraSample1.Text = "Media"
                    Check1.Text = "Backup Folder"

                    _Label3_5.Text = "Sheet settings"

                    _Label4_0.Text = "Strumental charact"
                    Check2.Text = "Load instr.charact.at start"

                    _Label5_0.Text = "Report RC7 charact."
                    _Label3_0.Text = "Width"

                    _Label3_2.Text = "Height"
                    _Label3_4.Text = "Graphic"
                    _Label3_3.Text = "Notes"


                    ' _Label3_7 gets the same word in IT, EN, ES and RO; only FR sets a different
                    ' one.
                    _Label3_7.Text = "Laterali"


                    labelgrafica.Text = "Type print"


                    lblgraficadimensionecursore.Text = "Set cursor size"

                    ChkConnessioniWeb.Text = "Enable web connecctions"

                Case LanguageEnum.ES 'spagnolo
                    LblDatiSocieta.Text = "Datos de la empresa"
                    _Label1_17.Text = "Logo" 'Logo
                    _Label2.Text = "Autoriz." 'Autorizzazioni
                    _Label4_1.Text = "Firma"
                    _Label4_2.Text = "Firmas"

                    LabelAutorizzazione.Text = "Autorisation"
                    LabelFirma1.Text = "Signature 1"

                    LabelFirma2.Text = "Signature 2"
                    _Frame1_0.Text = "Valores predeterm."
                    _Label1_1.Text = "Pdf"
                    _Label1_2.Text = "Docx"
                    _Label1_3.Text = "Xlsx"
                    _Label1_4.Text = "Zip"
                    fraSample1.Text = "Soporte"
                    Check1.Text = "Carpeta de salvadaco"

                    _Label3_5.Text = "Margenes"
                    _Label4_0.Text = "Caract.instrumen."
                    Check2.Text = "Cargar.caract.instrumen.al inicio"
                    _Label5_0.Text = "Caracteristicas RC7"
                    _Label3_0.Text = "Ancho"
                    _Label3_2.Text = "Alto"
                    _Label3_4.Text = "Graficas"
                    _Label3_3.Text = "Notas"
                    _Label3_7.Text = "Laterali"

                    labelgrafica.Text = "Tipo stampa"


                    lblgraficadimensionecursore.Text = "Tamaño del cursor"

                    ChkConnessioniWeb.Text = "Habilitar conexiones web"
                Case LanguageEnum.RO 'romania
                    LblDatiSocieta.Text = "Busineess card"
                    _Label1_17.Text = "Logo" 'Logo
                    _Label2.Text = "Autoriz." 'Autorizzazioni
                    _Label4_1.Text = "Semnatura"
                    _Label4_2.Text = "Semnaturi"
                    LabelAutorizzazione.Text = "Autorizare"
                    LabelFirma1.Text = "Semnatura 1"
                    LabelFirma2.Text = "Semnatura 2"
                    _Frame1_0.Text = "Predefinite"
                    _Label1_1.Text = "Pdf"
                    _Label1_2.Text = "Docx"
                    _Label1_3.Text = "Xlsx"
                    _Label1_4.Text = "Zip"

                    fraSample1.Text = "Suport"

                    Check1.Text = "Copiere la siguranta"

                    _Label3_5.Text = "Margenes"
                    _Label4_0.Text = "Caract.Instrument"
                    Check2.Text = "Încrcare automat. caract.instrumen."
                    _Label5_0.Text = "Caracteristicile RC7"
                    _Label3_0.Text = "Largimea"
                    _Label3_2.Text = "Inaltimea"
                    _Label3_4.Text = "Grafica"
                    _Label3_3.Text = "Note"
                    _Label3_7.Text = "Laterali"

                    labelgrafica.Text = "Tipo stampa"
                    lblgraficadimensionecursore.Text = "Dimensione cursore"
                    ChkConnessioniWeb.Text = "Abilita le connessioni web"
                Case LanguageEnum.FR 'francese
                    LblDatiSocieta.Text = "Coordone de la societè"
                    _Label1_17.Text = "Logo" 'Logo
                    _Label2.Text = "Autorization"  'Autorizzazioni
                    _Label4_1.Text = "Signataire"
                    _Label4_2.Text = "Signatares"
                    LabelAutorizzazione.Text = "Autorisation"
                    LabelFirma1.Text = "Signature 1"
                    LabelFirma2.Text = "Signature 2"
                    _Frame1_0.Text = "Défaut"
                    _Label1_1.Text = "Pdf"
                    _Label1_2.Text = "Docx"
                    _Label1_3.Text = "Xlsx"
                    _Label1_4.Text = "Zip"

                    fraSample1.Text = "Support"
                    Check1.Text = "Copie archive"

                    _Label3_5.Text = "Marge pages"

                    _Label4_0.Text = "Compte instru"

                    Check2.Text = "Charge compt instrument"

                    _Label5_0.Text = "Compt rapport RC7"

                    _Label3_0.Text = "Largeur"

                    _Label3_2.Text = "Hauteur"

                    _Label3_4.Text = "Graphique"
                    _Label3_3.Text = "Note"
                    _Label3_7.Text = "Wageort"

                    labelgrafica.Text = "Typ impress"

                    lblgraficadimensionecursore.Text = "Dimension curseur"

                    ChkConnessioniWeb.Text = "Aut conn.web"
            End Select

        End Set
    End Property

    ''' <summary>
    ''' DatiSRow1 to DatiSRow4 map one-to-one onto TextDs_1 to TextDs_4. Setting Nothing leaves the
    ''' box empty, so the getter then returns "" rather than Nothing.
    ''' </summary>
    Public Property DatiSRow1() As String
        Get
            Return TextDs_1.Text
        End Get
        Set(ByVal Value As String)
            TextDs_1.Text = Value
        End Set
    End Property

    Public Property DatiSRow2() As String
        Get
            Return TextDs_2.Text
        End Get
        Set(ByVal Value As String)
            TextDs_2.Text = Value
        End Set
    End Property

    Public Property DatiSRow3() As String
        Get
            Return TextDs_3.Text
        End Get
        Set(ByVal Value As String)
            TextDs_3.Text = Value
        End Set
    End Property
    Public Property DatiSRow4() As String
        Get
            Return TextDs_4.Text
        End Get
        Set(ByVal Value As String)
            TextDs_4.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' The string is passed through unchecked. This property only moves text in and out of TextLogo
    ''' and loads nothing.
    ''' </summary>
    Public Property Logo() As String
        Get
            Return TextLogo.Text
        End Get
        Set(ByVal Value As String)
            TextLogo.Text = Value
        End Set
    End Property


    ''' <summary>
    ''' Mirrors TextAutorizzazione in both directions. A value typed by the user is read back the
    ''' same way as one set from code.
    ''' </summary>
    Public Property Autorizzazione() As String
        Get
            Return TextAutorizzazione.Text
        End Get
        Set(ByVal Value As String)
            TextAutorizzazione.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by TextLogoA, a separate box from the TextLogo used by Logo, so the two values never
    ''' overwrite each other.
    ''' </summary>
    Public Property LogoAut() As String
        Get
            Return TextLogoA.Text
        End Get
        Set(ByVal Value As String)
            TextLogoA.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposes TextFirma1 as the same pass-through as the other string properties.
    ''' </summary>
    Public Property Firma1() As String
        Get
            Return TextFirma1.Text
        End Get
        Set(ByVal Value As String)
            TextFirma1.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent runs first because the With blocks below use CMBTipo_stampa and
    ''' CMBCaratteristicheStrumentali right after it.
    ''' </summary>
    Sub New()


        InitializeComponent()


        With CMBTipo_stampa
            ' Clearing first keeps the list at exactly the two entries added here, so index 0 is
            ' always the first Add.
            .Items.Clear()
            ' Each item's text comes from Lr with an id and an Italian text. It is read once at
            ' construction and not refreshed when Language is set later.
            .Items.Add(Lr(906, "Dinamica"))
            .Items.Add(Lr(907, "Statica"))
            ' Index 0 selects the Lr(906) entry, so the print type starts on the first item
            ' instead of no selection (-1).
            .SelectedIndex = 0
        End With
        With CMBCaratteristicheStrumentali
            .Items.Clear()
            ' The ids are added in the order 737 then 736, so index 0 holds the Lr(737) text and
            ' index 1 the Lr(736) text.
            .Items.Add(Lr(737, "Strumentale Emittente"))
            .Items.Add(Lr(736, "S.trasferimento"))
            ' As with the print type, the list starts on its first entry, so SelectedIndex is 0
            ' until the user or caller changes it.
            .SelectedIndex = 0
        End With


    End Sub


#End Region


End Class
