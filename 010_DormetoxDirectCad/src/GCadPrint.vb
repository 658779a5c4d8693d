' Print-preview dialog for a DirectCAD drawing: it copies either the whole source drawing or one
' page of a list of object lists into a preview canvas, lets the user pick printer, measure unit,
' scale ratio, zoom, copies and positioning, and then sends the result to the printer. A
' GCadPrintSettings object, which may come from the caller, holds these choices and is updated in
' place as the controls change. The constructors fill the localized texts and the multipage
' controls, Load builds the preview document and fills the combo boxes, and updateK turns unit
' constant, ratio and zoom into the preview's printer scale after each change. Text boxes holding
' invalid input are painted ERROR_BACKCOLOR, and that colour is what blocks printing and, for the
' page list, page navigation. While the dialog is open the preview document is the default CAD,
' and the source gets that role back on closing.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects

Public Class GCadPrint

    ''' <summary>
    ''' Keys are added in the same order as the DrawMeasureUnits members they name; LoadMeasureUnits
    ''' lists them in enumeration order and the form maps list position to enum value both ways, so
    ''' this order must match the enum's values.
    ''' </summary>
    Private ReadOnly conversions As Dictionary(Of String, Single) = _
        New Dictionary(Of String, Single)() From {
            {"METERS", PrintValues.GetConvVal(PrintValues.DrawMeasureUnits.METERS)},
            {"DECIMETERS", PrintValues.GetConvVal(PrintValues.DrawMeasureUnits.DECIMETERS)},
            {"CENTIMETERS", PrintValues.GetConvVal(PrintValues.DrawMeasureUnits.CENTIMETERS)},
            {"MILLIMETERS", PrintValues.GetConvVal(PrintValues.DrawMeasureUnits.MILLIMETERS)},
            {"INCHES", PrintValues.GetConvVal(PrintValues.DrawMeasureUnits.INCHES)}
        }

    ''' <summary>
    ''' The source drawing 
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly dSrc As DirectCAD

    ''' <summary>
    ''' The print document
    ''' </summary>
    ''' <remarks></remarks>
    Private _
        dPrint _
        As _
        DirectCAD

    ''' <summary>
    '''     Is form Loaded?
    ''' </summary>
    ''' <remarks></remarks>
    Private Loaded As Boolean = False

    ''' <summary>
    ''' Besides colouring, this colour is the validation state itself: B_Print_Handler and the page
    ''' navigation handlers test a box's BackColor against it instead of re-parsing the text.
    ''' </summary>
    Private ReadOnly ERROR_BACKCOLOR As Color = Color.Tomato

    ''' <summary>
    ''' Localized UI strings keyed 0 to 23; every language branch in the constructor adds the same
    ''' keys, so later lookups such as textDict(11) or textDict(18) never miss.
    ''' </summary>
    Private textDict As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' One object list per printable page; stays Nothing when the single-drawing constructor is
    ''' used, and that Nothing is how Load and B_Print_Handler tell the two modes apart.
    ''' </summary>
    Private pagesObj As List(Of List(Of GCadObjBase))

    ''' <summary>
    ''' Position in the current page sequence: an index into pagesObj when all pages are shown, an
    ''' index into queueMulti when a page list is used.
    ''' </summary>
    Private currentPage As Short = 0

    ''' <summary>
    ''' Accepts one or more comma-separated items, each a page number or two numbers joined by a
    ''' dash, with no spaces; "1,3-5,2" matches, while "1,,2", "3-" and "-4" do not.
    ''' </summary>
    Private patternMulti As String = "^(?:\d+\-\d+|\d+)(?:,(?:\d+\-\d+|\d+))*$"

    ''' <summary>
    ''' Ordered zero-based page indexes to print or browse, built from the page-list text or, for
    ''' all pages, rebuilt at print time; created only by the multipage constructor.
    ''' </summary>
    Private queueMulti As Queue(Of Short)

    ''' <summary>
    ''' The object list currently imported into the preview, compared by reference so navigation
    ''' skips re-importing a page that is already shown.
    ''' </summary>
    Private currentList As List(Of GCadObjBase)

    ''' <summary>
    ''' Set only at the end of the main constructor; event handlers raised while InitializeComponent
    ''' builds the controls check it and do nothing until then.
    ''' </summary>
    Private formCreated As Boolean

    ''' <summary>
    ''' Shared with the caller, so ratio, zoom, unit, copies and positioning chosen here remain in
    ''' this object after the dialog closes.
    ''' </summary>
    Private settings As GCadPrintSettings

    ''' <summary>
    ''' settings is ByRef, so when the caller passes Nothing the default object created below is
    ''' written back to the caller's variable.
    ''' </summary>
    Public Sub New(e As DirectCAD, ByRef settings As GCadPrintSettings)
        If Check(e) Then
            If settings Is Nothing Then
                ' The language "length" matches none of the "de", "en" or "it" cases below, so
                ' these defaults fall to the Case Else texts; ratio 100 and zoom 100 mean Load
                ' skips its automatic ratio computation.
                settings = New GCadPrintSettings("length",
                                                 PrintValues.DrawMeasureUnits.METERS,
                                                 100,
                                                 100,
                                                 PrintValues.DrawingPosition.CENTER,
                                                 1,
                                                 1 _
                                                )
            End If
            Me.settings = settings


            dSrc = e
            Dim selectedLanguage As String = settings.Language
            ' Settings.Language is stored lower-cased, so "EN" and "en" both select the English
            ' strings.
            Select Case selectedLanguage
                Case "de"
                    textDict.Add(0, "Drucken")
                    textDict.Add(1, "Drucker")
                    textDict.Add(2, "Kopien:")
                    textDict.Add(3, "Seite:")
                    textDict.Add(4, "Dokument Eingstellungen")
                    textDict.Add(5, "Zeicheneinheit:")
                    textDict.Add(6, "K:")
                    textDict.Add(7, "Verhältnnis:")
                    textDict.Add(8, "Zoom:")
                    textDict.Add(9, "Landscape")
                    textDict.Add(10, "Portrait")
                    textDict.Add(11, "Benutzer")
                    textDict.Add(12, "Papierformat...")
                    textDict.Add(13, "Input fehler")
                    textDict.Add(14, "Einige fenster sind nicht richtig gefült. Bitte aktualisieren sie.")
                    textDict.Add(15, "Multipage")
                    textDict.Add(16, "Alle")
                    textDict.Add(17, "Seiten")
                    textDict.Add(
                                18,
                                "Um ein Bereich zu auswählen nutzen sie ein Bindelstrich wie 1-5." & vbNewLine &
                                "Um mehrere zu Kombinieren nutzen sie ein Komma wie 1,3,5,6." & vbNewLine &
                                "Kombinationen sind auch erlaubt: 1,3,5-9." & vbNewLine & vbNewLine &
                                "Es können auch wiederholungen stattdinden: 5,1-4,7-9,7,6."
                            )
                    textDict.Add(19, "Drucken...")
                    textDict.Add(20, "Zeichnung Position:")
                    textDict.Add(21, "Standard")
                    textDict.Add(22, "Zentriert")
                    textDict.Add(23, "Demoversion")

                Case "en"
                    textDict.Add(0, "Print")
                    textDict.Add(1, "Printers")
                    textDict.Add(2, "Copies")
                    textDict.Add(3, "Page")
                    textDict.Add(4, "Document Settings")
                    textDict.Add(5, "Drawing MU")
                    textDict.Add(6, "K")
                    textDict.Add(7, "Ratio")
                    textDict.Add(8, "Zoom")
                    textDict.Add(9, "landscape")
                    textDict.Add(10, "portrait")
                    textDict.Add(11, "USER")
                    textDict.Add(12, "Page Setting...")
                    textDict.Add(13, "Input error")
                    textDict.Add(14, "Some input boxes contain errors. Please chek the values and retry.")
                    textDict.Add(15, "Multipage")
                    textDict.Add(16, "All")
                    textDict.Add(17, "Pages")
                    textDict.Add(
                                18,
                                "To set a range of pages use a dash like 1-5." & vbNewLine &
                                "To combine different ranges use a comma like 1,3,5,6." & vbNewLine &
                                "Combinations are allowed such as 1,3,5-9." & vbNewLine & vbNewLine &
                                "Also repetitions are supported: 5,1-4,7-9,7,6."
                            )
                    textDict.Add(19, "Print...")
                    textDict.Add(20, "Drawing position:")
                    textDict.Add(21, "Standard")
                    textDict.Add(22, "Centered")
                    textDict.Add(23, "TRIAL VERSION")
                Case "it"
                    textDict.Add(0, "Stampa")
                    textDict.Add(1, "Stampanti")
                    textDict.Add(2, "Copie")
                    textDict.Add(3, "Pagina")
                    textDict.Add(4, "Impostazioni Documento")
                    textDict.Add(5, "Unità di Disegno")
                    textDict.Add(6, "K")
                    textDict.Add(7, "Scala")
                    textDict.Add(8, "Zoom")
                    textDict.Add(9, "Orizzontale")
                    textDict.Add(10, "Verticale")
                    textDict.Add(11, "Utente")
                    textDict.Add(12, "Imposta pagina...")
                    textDict.Add(13, "Errore di inserimento")
                    textDict.Add(14, "Una o più caselle di testo contengono errori. Controllare e riprovare.")
                    textDict.Add(15, "Stampa multipagina")
                    textDict.Add(16, "Tutto")
                    textDict.Add(17, "Pagine")
                    textDict.Add(
                                18,
                                "Per stampare un intervallo di pagine inserire un trattino fra gli estremi incusi come nell'esempio: 1-5." &
                                vbNewLine &
                                "Le pagine non contigue possono essere selezionate separandole da una virgola come nell'esempio: 1,4,10." &
                                vbNewLine &
                                "Le scritture possono essere combinate: 1,3,5-9." & vbNewLine & vbNewLine &
                                "E' permessa la ripetizione: 2,2,5-8,9,5-8."
                            )
                    textDict.Add(19, "Stampa...")
                    textDict.Add(20, "Posizione disegno")
                    textDict.Add(21, "Standard")
                    textDict.Add(22, "Centrata")
                    textDict.Add(23, "VERSIONE PROVA")
                ' Any other language leaves every label empty except the zoom label and the last
                ' line of the page-list help text.
                Case Else
                    textDict.Add(0, "")
                    textDict.Add(1, "")
                    textDict.Add(2, "")
                    textDict.Add(3, "")
                    textDict.Add(4, "")
                    textDict.Add(5, "")
                    textDict.Add(6, "")
                    textDict.Add(7, "")
                    textDict.Add(8, "Zoom")
                    textDict.Add(9, "")
                    textDict.Add(10, "")
                    textDict.Add(11, "")
                    textDict.Add(12, "")
                    textDict.Add(13, "")
                    textDict.Add(14, "")
                    textDict.Add(15, "")
                    textDict.Add(16, "")
                    textDict.Add(17, "")
                    textDict.Add(
                                18,
                                "" & vbNewLine &
                                "" & vbNewLine &
                                "" & vbNewLine &
                                "" & vbNewLine & vbNewLine &
                                "Also repetitions are supported: 5,1-4,7-9,7,6."
                            )
                    textDict.Add(19, "")
                    textDict.Add(20, "")
                    textDict.Add(21, "")
                    textDict.Add(22, "")
                    textDict.Add(23, "")
            End Select

            InitializeComponent()
            ' In trial mode printing is disabled here and B_Print_Handler checks Trial again
            ' before printing.
            If (e._ownerCanvas.Trial) Then
                Me.B_Print.Enabled = False
                Me.L_Trial.Visible = True
            End If

            ' Labels are assigned after InitializeComponent because the controls do not exist
            ' before that call.
            Me.Text = textDict(0)
                L_Printer.Text = textDict(1)
                L_Copies.Text = textDict(2)
                L_Page.Text = textDict(3)
                GB_DocSettings.Text = textDict(4)
                L_DrawMU.Text = textDict(5)
                L_ConstK.Text = textDict(6)
                L_Ratio.Text = textDict(7)
                L_Zoom.Text = textDict(8)
                B_PageSetting.Text = textDict(12)
                GB_Multipage.Text = textDict(15)
                RB_AllMultipage.Text = textDict(16)
                RB_PagesMultipage.Text = textDict(17)
                B_Print.Text = textDict(19)
            L_Position.Text = textDict(20)
            ' From here on the change handlers react; the combo boxes are still empty, so real
            ' initialisation happens in Load.
            formCreated = True
        End If
    End Sub
    ''' <summary>
    ''' Never returns False: a Nothing drawing raises ArgumentException, so the constructor's If
    ''' always runs its body when it returns at all.
    ''' </summary>
    Private Function Check(e As DirectCAD) As Boolean
        If e Is Nothing Then
            Throw New ArgumentException("The DirectCAD object is null")
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Runs the single-drawing constructor first, then validates and stores the page lists; the
    ''' optional ByRef settings is passed on, so a default created there also reaches this caller.
    ''' </summary>
    Public Sub New(e As DirectCAD, l As List(Of List(Of GCadObjBase)), Optional ByRef settings As GCadPrintSettings = Nothing)
        'remember data to init printing
        Me.New(e, settings)
        If formCreated Then
            If l Is Nothing Then
                Throw New ArgumentException("Input object is null")
            Else
                If l.Count = 0 Then
                    Throw New ArgumentException("At least one object have to be present in the array")
                End If
            End If
            pagesObj = l
            'init ui
            If (pagesObj.Count > 1) Then
                NextButton.Visible = True
                BackButton.Visible = True
                PageCounter.Visible = True
                RB_PagesMultipage.Enabled = True
                updateCountText()
            End If
            ' Created only here, so only the multipage form has a queue for the page-list text and
            ' print-time page order.
            queueMulti = New Queue(Of Short)
        End If
    End Sub

    'eventi
    Private Sub GCadPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any path that skips the constructors leaves formCreated False, and the form closes
        ' itself instead of using uninitialised fields.
        If (Not formCreated) Then
            'close các trường hợp khởi tạo khác nhau mà không gọi đến constructor
            Me.Close()
        Else


            ' assign PrintDocument object to DirectCad object

            PPCanvas.AllowMouseFunct = False

            ' The source's background and ruler flag are switched to white and off while the
            ' preview document is set up from it, and restored once that setup is done.
            Dim BackColor As Color = dSrc.BackColor
            Dim showRulers As Boolean = dSrc.ShowRulers
            dSrc.ShowRulers = False
            dSrc.BackColor = Color.White
            ' The preview document belongs to the PPCanvas control; name and license are copied
            ' from the source.
            dPrint = PPCanvas.ActiveDocument
            dPrint.Name = dSrc.Name & " printing"
            dPrint.License = dSrc.License
            ' Makes the preview the default CAD for as long as the dialog is open; FormClosing
            ' gives the role back to dSrc.
            dPrint.SetAsDefaultCad()

            ' Single-drawing mode clones all source objects; multipage mode imports only the first
            ' page's list and records it as currentList.
            If pagesObj Is Nothing Then
                dPrint.CloneObjects(dSrc, False)
            Else
                dPrint.ImportObjects(pagesObj(currentPage), False)
                currentList = pagesObj(currentPage)
            End If

            dPrint.ShowRulers = False
            dPrint.PrintPreview = False
            dPrint.PrinterScaleUser = 1
            dSrc.ShowRulers = showRulers
            dSrc.BackColor = BackColor

            'init ui
            LoadPrinters(CB_PrintersList)
            LoadMeasureUnits(CB_MeasureUnit)
            LoadZooms(CB_Zoom)
            LoadPosition(CB_Position)

            ' if i didn't receive the ratio, i can calculate it using an other formula. Not sure if it is very usefull
            If settings.ScaleRatio = 0 Then
                ' addem is always 0 here, so every "- addem" below leaves the paper dimension
                ' unchanged.
                Dim addem As Single = 0
                Dim x As Single = (dPrint.MaxExtendRect.Width)
                Dim y As Single = (dPrint.MaxExtendRect.Height)
                Dim landscape As Boolean = False
                Dim dSettings As PageSettings
                Dim w, h As Single

                ' The drawing counts as landscape when its extent is wider than tall.
                If y < x Then
                    landscape = True
                End If

                ' An empty or degenerate extent skips the computation and leaves ScaleRatio 0 for
                ' the fallback further down.
                If x > 0 AndAlso y > 0 Then

                    ' Ratios are computed against the page settings the settings' PrintDocument
                    ' holds now, before LoadPrinters applies the selected printer's defaults.
                    dSettings = settings.PrintDoc.DefaultPageSettings

                    ' Portrait paper: w is the paper width and h its height, both passed through
                    ' Geometry.Inch100ToMm from PaperSize, which is in hundredths of an inch.
                    If Not dSettings.Landscape Then
                        w = (Geometry.Inch100ToMm(dSettings.PaperSize.Width))
                        h = (Geometry.Inch100ToMm(dSettings.PaperSize.Height))

                        ' A wide drawing on portrait paper is fitted by width. With an extent
                        ' width times unit factor of 1000 and w of 210, the ratio is Ceiling(4.76)
                        ' = 5.
                        If landscape Then
                            settings.ScaleRatio =
                                Math.Ceiling(
                                    ((dPrint.MaxExtendRect.Width*PrintValues.GetConvVal(settings.MeasureUnit))/
                                     (w - addem)))
                        Else
                            ' For a tall drawing the aspects decide: if the drawing is relatively
                            ' taller than the page, height is the limiting side, otherwise width
                            ' is.
                            If y/x > h/w Then
                                settings.ScaleRatio =
                                    Math.Ceiling(
                                        (dPrint.MaxExtendRect.Height*PrintValues.GetConvVal(settings.MeasureUnit))/
                                        (h - addem))
                            Else
                                settings.ScaleRatio =
                                    Math.Ceiling(
                                        ((dPrint.MaxExtendRect.Width)*PrintValues.GetConvVal(settings.MeasureUnit))/
                                        (w - addem))
                            End If
                        End If
                    Else
                        ' Landscape paper: the PaperSize sides are swapped so w is the long
                        ' horizontal side and h the short vertical one.
                        w = (Geometry.Inch100ToMm(dSettings.PaperSize.Height))
                        h = (Geometry.Inch100ToMm(dSettings.PaperSize.Width))

                        If landscape Then
                            ' Same aspect comparison as the portrait case, written as width over
                            ' height.
                            If (x/y > w/h) Then
                                settings.ScaleRatio =
                                    Math.Ceiling(
                                        ((dPrint.MaxExtendRect.Width)*PrintValues.GetConvVal(settings.MeasureUnit))/
                                        (w - addem))
                            Else
                                settings.ScaleRatio =
                                    Math.Ceiling(
                                        (dPrint.MaxExtendRect.Height*PrintValues.GetConvVal(settings.MeasureUnit))/
                                        (h - addem))
                            End If
                        Else
                            ' A tall drawing on landscape paper is fitted by height. Ceiling only
                            ' rounds the ratio up, which by updateK's formula can only shrink the
                            ' printed scale.
                            settings.ScaleRatio =
                                Math.Ceiling(
                                    (dPrint.MaxExtendRect.Height*PrintValues.GetConvVal(settings.MeasureUnit))/
                                    (h - addem))
                        End If
                    End If
                End If
            End If
            ' Covers degenerate extents and callers that passed 0; a ratio of 0 would make updateK
            ' divide by zero.
            If (settings.ScaleRatio = 0) Then
                settings.ScaleRatio = 1.0F
            End If
            ' These assignments raise KValuesTB_TextChanged, which parses the text back into
            ' settings; updateK still exits there because Loaded is not yet True.
            TB_ScaleRatio.Text = settings.ScaleRatio
            TB_Copies.Text = settings.Copies

            ' Loaded must be set only after dPrint and the combo boxes exist, since updateK uses
            ' both.
            Loaded = True
            updateK()
            posPagesControls()
        End If
    End Sub


    ''' <summary>
    ''' Selecting the settings' current printer raises CB_SelectedIndexChanged, which calls
    ''' changePrinter; that replaces the page settings with that printer's defaults and sizes the
    ''' preview.
    ''' </summary>
    Private Sub LoadPrinters(cb As ComboBox)
        Dim cPrinter As String = settings.PrintDoc.PrinterSettings.PrinterName
        For Each sPrinter As String In PrinterSettings.InstalledPrinters
            cb.Items.Add(sPrinter)
            If sPrinter = cPrinter Then
                cb.SelectedIndex = cb.Items.Count - 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' The list is the five conversion keys followed by the user entry, so indexes 0 to 4 are the
    ''' fixed units and index 5 the custom one.
    ''' </summary>
    Private Sub LoadMeasureUnits(cb As ComboBox)
        For Each mu As String In conversions.Keys
            cb.Items.Add(mu)
        Next
        cb.Items.Add(textDict(11)) ' user
        ' The enum value is used directly as the list index; this raises CB_SelectedIndexChanged,
        ' which for fixed units writes the unit's conversion factor into TB_ConversionK and so
        ' into settings.ConversionK.
        cb.SelectedIndex = settings.MeasureUnit
        ' Only a custom unit keeps the caller's ConversionK in the text box; a fixed unit
        ' overwrites it through the selection change above.
        If settings.MeasureUnit = PrintValues.DrawMeasureUnits.CUSTOM Then TB_ConversionK.Text = settings.ConversionK.ToString
    End Sub

    Private Sub LoadZooms(cb As ComboBox)
        Dim s As Integer = -1
        ' Steps of 10 from 10 to 200 fill indexes 0 to 19, so a ZoomFactor of 100 selects index 9.
        For i As Integer = 10 To 200 Step 10
            cb.Items.Add(i)
            If (i = settings.ZoomFactor) Then
                s = cb.Items.Count - 1
            End If
        Next
        ' Steps of 50 from 250 to 500 fill indexes 20 to 25, and the user entry added next lands
        ' at index 26.
        For i As Integer = 250 To 500 Step 50
            cb.Items.Add(i)
            If (i = settings.ZoomFactor) Then
                s = cb.Items.Count - 1
            End If
        Next
        cb.Items.Add(textDict(11)) ' user

        ' A ZoomFactor that is not in the list, such as 125, selects the user entry and puts 125
        ' into the custom box.
        If s = -1 Then
            s = cb.Items.Count - 1
            TB_CustomZoom.Text = settings.ZoomFactor.ToString
        End If
        cb.SelectedIndex = s
    End Sub

    Private Sub LoadPosition(cb As ComboBox)
        ' List position is the DrawingPosition value: centered (CENTER) first, then standard.
        cb.Items.Add(textDict(22))
        cb.Items.Add(textDict(21))
        cb.SelectedIndex = settings.DrawPositioning
    End Sub

    ''' <summary>
    ''' resize da view della carta a seconda delle impostazioni, dimensione del form e del preview a schermo intero
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResizePaper()
        ' The preview canvas is sized to the paper's aspect inside the right-hand panel and
        ' centred there, with a shadow panel behind it.
        Dim paperSpace As SplitterPanel = SplitContainer1.Panel2
        ' qui controllo prima se la carta è settata in orizzontaole o verticale, quindi mi calcolo il 
        ' factor (modificatore).
        ' poi calcolo l'altezza o larghezza in base all'orientamento e, in base al ratio prendo i millimetri da scrivere sul righello
        If Not dPrint Is Nothing Then
            ' ottengo le dimensioni dalla pagina
            Dim width, height As Integer
            Dim factor As Double
            width = settings.PrintDoc.DefaultPageSettings.PaperSize.Width
            height = settings.PrintDoc.DefaultPageSettings.PaperSize.Height

            ' PaperSize sides are integers, so this is an ordinary division: 0/0 gives NaN and a
            ' zero height gives 0, and both are rejected as invalid paper.
            factor = height/width
            If Double.IsNaN(height/width) OrElse factor = 0 Then
                Throw New ArgumentException(String.Format("Invalid page dimension [w:{0} x h:{1}]", width, height))
            End If

            ' la operazione seguente è un modo più corretto per ottenere le dimensioni in mm della carta
            dPrint.PrintPreviewPage =
                New RectangleF(0, 0, Geometry.Inch100ToMm(settings.PrintDoc.DefaultPageSettings.PaperSize.Width),
                               Geometry.Inch100ToMm(settings.PrintDoc.DefaultPageSettings.PaperSize.Height))

            ' Portrait: the canvas takes the panel height minus 100 and the width follows the
            ' aspect. With an 827 by 1169 paper and a 700 pixel panel, the canvas is 600 tall and
            ' about 424 wide.
            If Not settings.PrintDoc.DefaultPageSettings.Landscape Then
                dPrint.PrinterOrientation = PrintValues.PageOrientation.PORTRAIT
                PPCanvas.Height = paperSpace.Height - 100 ' ce lo teniamo a 100 di margine
                PPCanvas.Width = (PPCanvas.Height/factor)
            Else
                ' Landscape: the canvas takes the panel width minus 100 and the height is that
                ' width divided by the portrait aspect, giving a wider-than-tall canvas.
                dPrint.PrinterOrientation = PrintValues.PageOrientation.LANDSCAPE
                PPCanvas.Width = paperSpace.Width - 100
                PPCanvas.Height = PPCanvas.Width/factor
            End If

            'riposizionamento al centro del pannello
            PPCanvas.Left = (paperSpace.Width*0.5 - PPCanvas.Width*0.5)
            ' Vertical centring uses the panel's client height and horizontal centring its full
            ' width.
            PPCanvas.Top = paperSpace.ClientRectangle.Height*0.5 - PPCanvas.Height*0.5

            ' The shadow has the canvas's size and sits 10 pixels right and 10 pixels below it.
            Shadow.Width = PPCanvas.Width 'Shadow
            Shadow.Height = PPCanvas.Height
            Shadow.Left = PPCanvas.Left + 10

            Shadow.Top = PPCanvas.Top + 10 'Shadow
            Dim pageInfoString As String


            If settings.PrintDoc.DefaultPageSettings.Landscape Then
                pageInfoString = " : " & textDict(9)
            Else
                pageInfoString = " : " & textDict(10)
            End If

            ' The paper kind name plus the localized orientation word, as in "A4 : portrait".
            pageInfo.Text = settings.PrintDoc.DefaultPageSettings.PaperSize.Kind.ToString & pageInfoString

            ' The preview is re-initialised on every resize, printer change and page setup change,
            ' before viewport and zoom are set.
            dPrint.Init(PPCanvas)

            ' In landscape the canvas's sides are passed swapped, so the viewport box is given
            ' narrow side first like PrintPreviewPage above.
            If Not settings.PrintDoc.DefaultPageSettings.Landscape Then
                dPrint.SetBoxViewPort(0, 0, PPCanvas.Width, PPCanvas.Height)
            Else
                dPrint.SetBoxViewPort(0, 0, (PPCanvas.Height), (PPCanvas.Width))
            End If


            dPrint.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_PRINTING)

        End If

    End Sub

    ''' <summary>
    ''' One handler serves three combo boxes and dispatches on the sender's Name.
    ''' </summary>
    Private Sub CB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_PrintersList.SelectedIndexChanged _
        , CB_MeasureUnit.SelectedIndexChanged, CB_Zoom.SelectedIndexChanged
        If Not formCreated Then
            Exit Sub
        End If
        Dim sel As ComboBox = sender

        Select Case sel.Name
            Case CB_PrintersList.Name
                changePrinter()

            Case CB_MeasureUnit.Name
                ' The last item is the user entry, which switches to a custom unit and unlocks
                ' TB_ConversionK for typing.
                If CB_MeasureUnit.SelectedIndex = CB_MeasureUnit.Items.Count - 1 Then
                    settings.MeasureUnit = PrintValues.DrawMeasureUnits.CUSTOM
                    TB_ConversionK.Enabled = True
                Else
                    ' List index is assigned as the enum value, relying on the same position
                    ' mapping LoadMeasureUnits uses.
                    settings.MeasureUnit = CB_MeasureUnit.SelectedIndex

                    If TB_ConversionK.Enabled = True Then
                        TB_ConversionK.Enabled = False
                    End If
                    ' The text assignment raises KValuesTB_TextChanged, which parses the factor
                    ' back and stores it in settings.ConversionK.
                    TB_ConversionK.Text =
                        conversions.Item(CB_MeasureUnit.SelectedItem)
                End If
                updateK()

            Case CB_Zoom.Name
                ' The custom entry only enables the box; ZoomFactor changes when valid text is
                ' typed there.
                If CB_Zoom.SelectedIndex = CB_Zoom.Items.Count - 1 Then
                    TB_CustomZoom.Enabled = True
                Else
                    ' Clearing the custom box raises a parse of an empty string, but while a list
                    ' zoom is selected that box is not marked as an error.
                    settings.ZoomFactor = CB_Zoom.SelectedItem

                    If TB_CustomZoom.Enabled = True Then
                        TB_CustomZoom.Enabled = False
                        TB_CustomZoom.Text = ""
                    End If
                End If
                updateK()
        End Select

    End Sub

    ''' <summary>
    ''' Switching printer replaces the page settings with the new printer's defaults, so earlier
    ''' page-setup choices such as orientation are not kept.
    ''' </summary>
    Private Sub changePrinter()
        settings.PrintDoc.PrinterSettings.PrinterName = CB_PrintersList.SelectedItem
        settings.PrintDoc.DefaultPageSettings = settings.PrintDoc.PrinterSettings.DefaultPageSettings
        ResizePaper()
    End Sub

    ''' <summary>
    ''' sincronizzazione tra text box e valori nell'oggetto GCADPrint
    ''' </summary>
    ''' <param name="senderOb"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub KValuesTB_TextChanged(senderOb As Object, e As EventArgs) Handles TB_ConversionK.TextChanged,
                                                                                  TB_CustomZoom.TextChanged,
                                                                                  TB_Copies.TextChanged, _
                                                                                  TB_ScaleRatio.TextChanged
        ' Parses the edited box and stores the value in the matching settings property, marking
        ' non-positive or unparsable input in the error colour.
        If Not formCreated Then
            Exit Sub
        End If

        Dim value As Single = 0
        Dim sender As TextBox = senderOb
        ' Commas are turned into dots and the invariant culture is used, so "1,5" and "1.5" both
        ' read as 1.5; a failed parse leaves value at 0.
        Single.TryParse(sender.Text.Replace(",", "."), Globalization.NumberStyles.Any,
                        Globalization.CultureInfo.InvariantCulture,
                        value)
        'if value<=0 then it's 0 or nevative or not even a number or because the TryParse defaults to 0
        If value <= 0 Then
            ' The custom zoom box is not flagged while a list zoom is selected, since its text is
            ' then ignored; any other box is flagged.
            If sender Is TB_CustomZoom AndAlso CB_Zoom.SelectedIndex <> CB_Zoom.Items.Count - 1 Then
                If sender.BackColor = ERROR_BACKCOLOR Then
                    sender.BackColor = Color.FromKnownColor(KnownColor.Window)
                End If
            Else
                sender.BackColor = ERROR_BACKCOLOR
            End If
        Else

            ' A valid value clears an earlier error mark before it is stored.
            If sender.BackColor = ERROR_BACKCOLOR Then
                sender.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
            If sender Is TB_ScaleRatio Then
                settings.ScaleRatio = value
            ElseIf sender Is TB_Copies Then
                ' The Single is converted to Short on assignment with rounding to the nearest even
                ' integer, so 2.5 copies become 2 and 3.5 become 4.
                settings.Copies = value
            ElseIf sender Is TB_ConversionK Then
                settings.ConversionK = value
            ElseIf sender Is TB_CustomZoom AndAlso CB_Zoom.SelectedIndex = CB_Zoom.Items.Count - 1 Then
                ' Custom zoom is stored only while the user entry is selected in CB_Zoom.
                settings.ZoomFactor = value
            End If
            updateK()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the preview's printer scale from ConversionK, ScaleRatio and zoom, then refits
    ''' the preview; it does nothing before Load finishes.
    ''' </summary>
    Private Sub updateK()
        If Not Loaded Then
            Exit Sub
        End If
        Dim zoom As Single
        ' Every entry except the last carries its zoom as an integer item; the last means the
        ' value comes from the custom text box.
        If CB_Zoom.SelectedIndex < CB_Zoom.Items.Count - 1 Then
            zoom = CB_Zoom.SelectedItem
        Else
            Single.TryParse(TB_CustomZoom.Text.Replace(",", "."), Globalization.NumberStyles.Any,
                            Globalization.CultureInfo.InvariantCulture, zoom)
        End If
        Dim newK As Single

        ' With ConversionK 1, ScaleRatio 5 and zoom 150, newK is (1/5)*(150/100) = 0.3.
        newK = (settings.ConversionK/settings.ScaleRatio)*(zoom/100) ' il mm corrispondenti a 1 unità di disegno
        dPrint.PrinterScaleUser = newK

        dPrint.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_PRINTING)
    End Sub

    ''' <summary>
    ''' Shadows Form.Show, so calling Show through this type always throws; the dialog has to be
    ''' opened with ShowDialog.
    ''' </summary>
    Public Shadows Sub Show()
        Throw New InvalidOperationException("Selected constructor was not a multipaged constructor. Show() can not be invoked.")
    End Sub

    ''' <summary>
    ''' Gives the default-CAD role back to the source drawing that Load took for the preview.
    ''' </summary>
    Private Sub FormClosing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        If Not formCreated Then
            Exit Sub
        Else
            dSrc.SetAsDefaultCad()
        End If
    End Sub

    ''' <summary>
    ''' Can run before Load, while dPrint is still Nothing; ResizePaper's Nothing check covers that.
    ''' </summary>
    Private Sub GCadPrint_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ResizePaper()
    End Sub

    ''' <summary>
    ''' Bound to MouseUp rather than Click, so it runs on mouse release over the button.
    ''' </summary>
    Private Sub B_Print_Handler(sender As Object, e As EventArgs) Handles B_Print.MouseUp
        If dSrc._ownerCanvas.Trial Then
            MessageBox.Show("Parallel download is not allowed in trial version.", "Trial version",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Exit Sub
        End If

        'inserimento corretto dei valori binding dei controlli relativi
        If (TB_Copies.BackColor = ERROR_BACKCOLOR Or TB_ConversionK.BackColor = ERROR_BACKCOLOR Or _
                TB_ScaleRatio.BackColor = ERROR_BACKCOLOR Or TB_CustomZoom.BackColor = ERROR_BACKCOLOR Or
                TB_Multipage.BackColor = ERROR_BACKCOLOR) Then
            MessageBox.Show(Me, textDict(14), textDict(13), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Printing uses a new PrintDocument built from the settings' one, so disposing it after
        ' printing leaves settings.PrintDoc usable.
        dPrint.PrintDocument = settings.MakePrintDocClone

        dPrint.PrintDocument.PrinterSettings.Copies = settings.Copies

        ' The viewport is switched from preview canvas pixels to the paper size before printing.
        dPrint.SetBoxViewPort(0, 0, Geometry.Inch100ToMm(settings.PrintDoc.DefaultPageSettings.PaperSize.Width),
                              Geometry.Inch100ToMm(settings.PrintDoc.DefaultPageSettings.PaperSize.Height))
        dPrint.SetViewPort()
        If (dPrint.PrintDocument.PrinterSettings.IsValid()) Then
            If pagesObj IsNot Nothing Then
                ' With all pages selected the queue is rebuilt as 0 to Count-1; otherwise it holds
                ' the order parsed from the page-list text, repeats included.
                If RB_AllMultipage.Checked Then
                    queueMulti.Clear()
                    For i As Short = 0 To pagesObj.Count - 1
                        queueMulti.Enqueue(i)
                    Next
                End If
                dPrint.Print(pagesObj, queueMulti)
            Else
                ' Single-drawing mode prints the cloned source drawing without a page list.
                dPrint.Print(False, 0, 0)
            End If
            dPrint.PrintDocument.Dispose()
            ' The dialog is closed after a successful print, so Closing hands the default-CAD
            ' role back to the source. On an invalid printer configuration, it stays open.
            Me.Close()
        Else
            MessageBox.Show("Invalid printer configuration falls back to previous")
        End If
    End Sub

    ''' <summary>
    ''' Margins are locked in the page setup dialog; the preview is re-fitted afterwards whatever
    ''' button closed it.
    ''' </summary>
    Private Sub B_PageSetting_Click(sender As Object, e As EventArgs) Handles B_PageSetting.Click
        Using psdiag As PageSetupDialog = New PageSetupDialog
            psdiag.Document = settings.PrintDoc
            psdiag.PageSettings = settings.PrintDoc.DefaultPageSettings
            psdiag.AllowMargins = False
            psdiag.ShowDialog()
        End Using
        ResizePaper()
    End Sub

    ''' <summary>
    ''' Moves the preview to the previous entry of the current sequence, reloading objects only when
    ''' that entry uses a different object list.
    ''' </summary>
    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        ' Navigation is allowed in all-pages mode, or in page-list mode only when the queue is
        ' non-empty and the page-list box is not marked invalid.
        If RB_AllMultipage.Checked OrElse Not (queueMulti.Count <= 0 Or TB_Multipage.BackColor = ERROR_BACKCOLOR) Then
            If currentPage - 1 >= 0 Then
                currentPage -= 1
                If RB_AllMultipage.Checked Then
                    ' In all-pages mode currentPage indexes pagesObj directly.
                    If Not pagesObj(currentPage) Is currentList Then
                        dPrint.ImportObjects(pagesObj(currentPage), False)
                        currentList = pagesObj(currentPage)
                    End If
                Else
                    ' In page-list mode currentPage is a position in queueMulti, and the queued
                    ' value picks the page, so a list "5,1" shows page 5 first.
                    If Not pagesObj(queueMulti(currentPage)) Is currentList Then
                        dPrint.ImportObjects(pagesObj(queueMulti(currentPage)), False)
                        currentList = pagesObj(queueMulti(currentPage))
                    End If
                End If
                dPrint.DrawAll()
                updateCountText()
                ' Reaching the first entry greys out Back; any backward step means Next has
                ' somewhere to go.
                If currentPage = 0 Then
                    BackButton.BackColor = Color.DimGray
                    BackButton.Enabled = False
                End If
                If Not NextButton.Enabled Then
                    NextButton.BackColor = Color.SteelBlue
                    NextButton.Enabled = True
                End If
            End If
            ' Runs even when no step was taken, so the radio and page-list handlers can use this
            ' method to reset the view.
            dPrint.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_PRINTING)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of BackButton_Click: moves to the next entry of the current sequence and updates
    ''' button states.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        If RB_AllMultipage.Checked OrElse Not (queueMulti.Count <= 0 Or TB_Multipage.BackColor = ERROR_BACKCOLOR) Then
            Dim cond As Boolean
            ' The upper bound is the page count in all-pages mode and the queue length in
            ' page-list mode.
            If RB_AllMultipage.Checked Then
                cond = currentPage + 1 < pagesObj.Count
            Else
                cond = currentPage + 1 < queueMulti.Count
            End If
            If cond Then
                currentPage += 1
                If RB_AllMultipage.Checked Then
                    If Not pagesObj(currentPage) Is currentList Then
                        dPrint.ImportObjects(pagesObj(currentPage), False)
                        currentList = pagesObj(currentPage)
                    End If
                Else
                    If Not pagesObj(queueMulti(currentPage)) Is currentList Then
                        dPrint.ImportObjects(pagesObj(queueMulti(currentPage)), False)
                        currentList = pagesObj(queueMulti(currentPage))
                    End If
                    dPrint.ImportObjects(pagesObj(queueMulti(currentPage)), False)
                End If
                dPrint.DrawAll()
                updateCountText()
                ' Next is greyed out once the last entry of the current sequence is shown.
                If RB_AllMultipage.Checked Then
                    cond = currentPage = pagesObj.Count - 1
                Else
                    cond = currentPage = queueMulti.Count - 1
                End If
                If cond Then
                    NextButton.BackColor = Color.DimGray
                    NextButton.Enabled = False
                End If
                If Not BackButton.Enabled Then
                    BackButton.BackColor = Color.SteelBlue
                    BackButton.Enabled = True
                End If

            End If
            dPrint.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_PRINTING)
        End If
    End Sub

    ''' <summary>
    ''' All-pages mode shows "position of total"; page-list mode also shows the real one-based page
    ''' number of the current queue entry.
    ''' </summary>
    Private Sub updateCountText()
        If RB_AllMultipage.Checked Then
            PageCounter.Text = (currentPage + 1).ToString & " of " & pagesObj.Count.ToString
        Else
            PageCounter.Text = (currentPage + 1).ToString & " of " & queueMulti.Count.ToString & " - Page " &
                                queueMulti(currentPage) + 1 & " of "
        End If
    End Sub

    Private Sub SplitContainer1_Panel2_Resize(sender As Object, e As EventArgs) Handles _
        SplitContainer1.Panel2.Resize
        If pagesObj Is Nothing OrElse pagesObj.Count < 1 Then
            Exit Sub
        End If
        posPagesControls()
    End Sub

    ''' <summary>
    ''' Back and Next sit 20 pixels in from the panel's sides at half its height, and the counter is
    ''' centred 20 pixels above its bottom.
    ''' </summary>
    Private Sub posPagesControls()
        BackButton.Left = 20
        NextButton.Left = SplitContainer1.Panel2.Width - 20 - NextButton.Width

        BackButton.Top = SplitContainer1.Panel2.Height*0.5 - BackButton.Height*0.5
        NextButton.Top = SplitContainer1.Panel2.Height*0.5 - NextButton.Height*0.5

        PageCounter.Left = SplitContainer1.Panel2.Width*0.5 - PageCounter.Width*0.5
        PageCounter.Top = SplitContainer1.Panel2.Height - PageCounter.Height - 20
    End Sub

    ''' <summary>
    ''' Switching to a page list enables its box and unchecks the all-pages option.
    ''' </summary>
    Private Sub L_PagesMultipage_CheckedChanged(sender As Object, e As EventArgs) _
        Handles RB_PagesMultipage.CheckedChanged
        If formCreated AndAlso RB_PagesMultipage.Checked Then
            TB_Multipage.Enabled = True
            PB_info.Enabled = True
            PB_info.Image = My.Resources.info15
            RB_AllMultipage.Checked = False
            If Loaded Then
                ' Setting position 1 and stepping back moves the preview to the first entry and
                ' reloads it; with an empty or invalid page list the step is skipped.
                currentPage = 1
                BackButton_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching to all pages disables the page-list box and jumps back to the first page the same
    ''' way.
    ''' </summary>
    Private Sub L_AllMultipage_CheckedChanged(sender As Object, e As EventArgs) Handles RB_AllMultipage.CheckedChanged
        If formCreated AndAlso RB_AllMultipage.Checked Then
            RB_PagesMultipage.Checked = False
            TB_Multipage.Enabled = False
            PB_info.Enabled = False
            PB_info.Image = My.Resources.info15Disabled
            If Loaded Then
                currentPage = 1
                BackButton_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the page-list help text just below the pointer, using form client coordinates.
    ''' </summary>
    Private Sub PB_info_MouseHover(sender As Object, e As EventArgs) Handles PB_info.MouseHover
        Dim mp As Point = PointToClient(MousePosition)
        TT_Multipage.Show(textDict(18), Me, mp.X, mp.Y + 30)
    End Sub

    Private Sub PB_info_MouseLeave(sender As Object, e As EventArgs) Handles PB_info.MouseLeave
        TT_Multipage.Hide(Me)
    End Sub

    ''' <summary>
    ''' Re-validates the page list on every edit, rebuilding queueMulti and marking the box invalid
    ''' when parsing fails.
    ''' </summary>
    Private Sub TB_Multipage_TextChanged(sender As Object, e As EventArgs) Handles TB_Multipage.TextChanged
        If Not formCreated Then
            Exit Sub
        End If

        ' Spaces are removed before matching, so "1, 3 - 5" is read as "1,3-5".
        Dim t As String = Regex.Replace(TB_Multipage.Text, "[ ]", "")
        Dim check As Boolean
        ' Empty text still reaches loadQueue, where the single empty part fails to parse, so an
        ' empty list ends up marked invalid.
        If TB_Multipage.Text.Length = 0 OrElse Regex.IsMatch(t, patternMulti) Then
            check = loadQueue(t)
        Else
            check = False
        End If

        ' A valid list clears the error mark and returns the preview to the list's first entry.
        If check Then
            TB_Multipage.BackColor = Color.FromKnownColor(KnownColor.Window)
            If Loaded Then
                currentPage = 1
                BackButton_Click(Nothing, Nothing)
            End If
        Else
            TB_Multipage.BackColor = ERROR_BACKCOLOR
        End If
    End Sub

    ''' <summary>
    ''' Fills queueMulti from a comma list and returns False at the first item that is not a valid
    ''' page or range.
    ''' </summary>
    Private Function loadQueue(t As String) As Boolean
        ' The queue is cleared first and not restored on failure, so a rejected list can leave a
        ' partial queue; the error colour is what keeps it from being used.
        queueMulti.Clear()
        ' StringSplitOptions.None keeps empty parts, which then fail in addPageToQueue.
        Dim parts As String() = t.Split({","}, StringSplitOptions.None)
        For Each part As String In parts
            If part.Contains("-") Then
                ' The dash becomes a dot so addRangeToQueue can split on a single character.
                If Not addRangeToQueue(Regex.Replace(part, "[-]", ".")) Then
                    Return False
                End If
            Else
                If Not addPageToQueue(part) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Enqueues an inclusive one-based range as zero-based indexes, counting down when the bounds
    ''' are reversed.
    ''' </summary>
    Private Function addRangeToQueue(s As String) As Boolean
        ' Exactly two parts are required; after the pattern check a part like "1.2.3" cannot
        ' occur, but the length test still rejects it.
        Dim r As String() = s.Split({"."}, StringSplitOptions.None)

        If r.Length <> 2 Then
            Return False
        End If

        ' Short.TryParse fails above 32767, so very large page numbers make the whole list
        ' invalid.
        Dim f As Short, l As Short
        If Not Short.TryParse(r(0), f) Then
            Return False
        End If
        If Not Short.TryParse(r(1), l) Then
            Return False
        End If

        ' Both bounds must lie between 1 and the page count.
        If f = 0 OrElse l = 0 OrElse f > pagesObj.Count OrElse l > pagesObj.Count Then
            Return False
        End If

        Dim direction As Short = 1
        If l < f Then
            direction = -1
        End If
        ' With 6 pages, "5-3" enqueues 4, 3, 2 and "2-4" enqueues 1, 2, 3; "3-3" enqueues just 2.
        For i As Short = f - 1 To l - 1 Step direction
            queueMulti.Enqueue(i)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Enqueues one one-based page as a zero-based index, rejecting empty, non-numeric, 0 and
    ''' too-large values.
    ''' </summary>
    Private Function addPageToQueue(s As String) As Boolean
        Dim c As Short
        If Not Short.TryParse(s, c) Then
            Return False
        End If
        If c = 0 OrElse c > pagesObj.Count Then
            Return False
        End If
        ' Page "3" is stored as index 2.
        queueMulti.Enqueue(c - 1)
        Return True
    End Function

    ''' <summary>
    ''' Disabling the page-list box clears its error mark, so an old invalid list no longer blocks
    ''' printing all pages.
    ''' </summary>
    Private Sub TB_Multipage_EnabledChanged(sender As Object, e As EventArgs) Handles TB_Multipage.EnabledChanged
        If Not formCreated Then
            Exit Sub
        End If

        If Not TB_Multipage.Enabled Then
            TB_Multipage.BackColor = Color.FromKnownColor(KnownColor.Window)
        Else
            ' Re-enabling re-runs validation on the existing text, which also rebuilds queueMulti.
            TB_Multipage_TextChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Index 1 is the standard entry and every other index, including -1, means centered, matching
    ''' the order LoadPosition adds them.
    ''' </summary>
    Private Sub CB_Position_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Position.SelectedIndexChanged
        If Not formCreated Then
            Exit Sub
        End If

        Select Case CB_Position.SelectedIndex
            Case 1
                settings.DrawPositioning = PrintValues.DrawingPosition.STANDARD
                dPrint.PrinterDrawPositioning = PrintValues.DrawingPosition.STANDARD

            Case Else
                settings.DrawPositioning = PrintValues.DrawingPosition.CENTER
                dPrint.PrinterDrawPositioning = PrintValues.DrawingPosition.CENTER
        End Select
        ' Refits the preview so the new positioning shows immediately.
        dPrint.Zoom(DirectCAD.CmdViewing.VIEW_ZOOM_PRINTING)
    End Sub

    ''' <summary>
    ''' Print options shared between the dialog and its caller, plus a snapshot of the values given
    ''' at construction that Reset restores.
    ''' </summary>
    Public Class GCadPrintSettings
        ''' <summary>
        ''' Snapshot made with the private parameterless constructor, so its own backUp and PrintDoc
        ''' stay Nothing.
        ''' </summary>
        Private backUp As GCadPrintSettings
        Public Property Language As String
            Get
                Return _language
            End Get
            Set(value As String)
                ' Stored lower-cased, as the form's language cases are written. Assigning Nothing
                ' throws on ToLower.
                _language = value.ToLower
            End Set
        End Property


        Private _language As String

        Public Property MeasureUnit As PrintValues.DrawMeasureUnits
            Get
                Return _MeasureUnit
            End Get
            Set(value As PrintValues.DrawMeasureUnits)
                _MeasureUnit = value
            End Set
        End Property

        Private _MeasureUnit As PrintValues.DrawMeasureUnits

        Public Property ScaleRatio As Single
            Get
                Return _ScaleRatio
            End Get
            Set(value As Single)
                _ScaleRatio = value
            End Set
        End Property

        Private _ScaleRatio As Single

        Public Property ZoomFactor As Single
            Get
                Return _ZoomFactor
            End Get
            Set(value As Single)
                _ZoomFactor = value
            End Set
        End Property

        Private _ZoomFactor As Single

        Public Property DrawPositioning As PrintValues.DrawingPosition
            Get
                Return _DrawPositioning
            End Get
            Set(value As PrintValues.DrawingPosition)
                _DrawPositioning = value
            End Set
        End Property

        Private _DrawPositioning As PrintValues.DrawingPosition

        Public Property Copies As Short
            Get
                Return _Copies
            End Get
            Set(value As Short)
                _Copies = value
            End Set
        End Property

        Private _Copies As Short

        Public Property ConversionK As Single
            Get
                Return _ConversionK
            End Get
            Set(value As Single)
                _ConversionK = value
            End Set
        End Property

        Private _ConversionK As Single

        ''' <summary>
        ''' Public field holding the printer and page settings the dialog edits; Reset replaces it
        ''' with a new PrintDocument.
        ''' </summary>
        Public PrintDoc As Printing.PrintDocument

        ''' <summary>
        ''' scaleRatio 0 tells the dialog's Load to compute a ratio that fits the drawing on the
        ''' page.
        ''' </summary>
        Public Sub New(
                          language As String,
                          measureUnit As PrintValues.DrawMeasureUnits,
                          Optional scaleRatio As Single = 0,
                          Optional zoomFactor As Single = 100,
                          Optional drawPositioning As PrintValues.DrawingPosition = PrintValues.DrawingPosition.CENTER,
                          Optional Copies As Short = 1,
                          Optional conversionK As Single = 1
                      )
            Me.Language = language
            Me.MeasureUnit = measureUnit
            Me.ScaleRatio = scaleRatio
            Me.ZoomFactor = zoomFactor
            Me.DrawPositioning = drawPositioning
            Me.Copies = Copies
            Me.ConversionK = conversionK
            PrintDoc = New Printing.PrintDocument
            ' The snapshot records the constructor arguments, so later changes made through the
            ' dialog do not reach it.
            backUp = New GCadPrintSettings()
            With backUp
                .Language = language
                .MeasureUnit = measureUnit
                .ScaleRatio = scaleRatio
                .ZoomFactor = zoomFactor
                .DrawPositioning = drawPositioning
                .Copies = Copies
                .ConversionK = conversionK
            End With
        End Sub

        ''' <summary>
        ''' Returns the seven option values to their construction-time values.
        ''' </summary>
        Public Sub Reset()
            Language = backUp.Language
            MeasureUnit = backUp.MeasureUnit
            ScaleRatio = backUp.ScaleRatio
            ZoomFactor = backUp.ZoomFactor
            DrawPositioning = backUp.DrawPositioning
            Copies = backUp.Copies
            ConversionK = backUp.ConversionK
            ' Printer choice and page setup are dropped along with the old PrintDocument, which is
            ' disposed before a fresh one is created.
            PrintDoc.Dispose()
            PrintDoc = New Printing.PrintDocument()
        End Sub

        ''' <summary>
        ''' Used only to build the backUp snapshot inside this class.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Builds a separate PrintDocument carrying this one's page settings, printer settings,
        ''' controller, name, origin flag and site, for the dialog to print with and dispose.
        ''' </summary>
        Friend Function MakePrintDocClone() As Printing.PrintDocument
            Return New Printing.PrintDocument() With {
                .DefaultPageSettings = Me.PrintDoc.DefaultPageSettings,
                .OriginAtMargins = Me.PrintDoc.OriginAtMargins,
                .DocumentName = Me.PrintDoc.DocumentName,
                .PrinterSettings = Me.PrintDoc.PrinterSettings,
                .PrintController = Me.PrintDoc.PrintController,
                .Site = Me.PrintDoc.Site
            }
        End Function
    End Class

End Class
