' Loads tab-separated translation files into one shared dictionary per language, keyed by integer
' ID, and writes a default Italian file when the translation folder is missing. lr resolves an ID
' against the language chosen in ClassPrintReport and loads the files on its first call.
' translateForm and translateControls walk a form's control tree, including ribbons, toolbars and
' tool strips. The context-menu overloads do the same for menus, and all of them hand each element
' to translateCore. All lookups share the lingue field, which loadResources replaces as a whole.
Imports C1.Win

Partial Public Class ClassTraduzione

    ''' <summary>
    ''' Stringhe di traduzione per lingua, lette dai file della cartella delle traduzioni
    ''' </summary>
    Friend Shared lingue As Dictionary(Of String, Dictionary(Of Integer, String))

    ''' <summary>
    ''' Inserimento delle risorse in un dizionario
    ''' </summary>
    Friend Shared Sub loadResources()
        lingue = New Dictionary(Of String, Dictionary(Of Integer, String))
        ' The trailing backslash is needed because CreaItaliano joins the folder and file name by
        ' plain concatenation.
        Dim pathTranslate As String = Application.StartupPath & "\Translations\"

        ' Files are created only when the folder is missing. An existing but empty folder yields
        ' an empty dictionary, and lr then returns the default text.
        If Not IO.Directory.Exists(pathTranslate) Then
            Try
                CreaRisorse(pathTranslate, "Translate_")
            Catch ex As Exception
                ' This is the fallback folder under LocalApplicationData, used only if creating
                ' the folder beside the executable throws. When this folder already exists, its
                ' files are read unchanged.
                pathTranslate = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Dormeto", "Reportgeo8", "LastVersion") & "\Translations\"
                Try
                    If Not IO.Directory.Exists(pathTranslate) Then
                        CreaRisorse(pathTranslate, "Translate_")
                    End If
                Catch
                    ' lingue is already an empty dictionary here, not Nothing, so lr will not try
                    ' to load again and every lookup returns its default text.
                    Return
                End Try
            End Try
        End If

        Dim fTranslations() As String

        ' Lettura dei file in cartelle e sottocartelle
        Try
            ' The search includes subfolders. If the folder still does not exist, GetFiles throws
            ' and loading ends with whatever lingue holds, here nothing.
            fTranslations = IO.Directory.GetFiles(pathTranslate, "*.txt", IO.SearchOption.AllDirectories)
        Catch
            Return
        End Try

        For Each transFile As String In fTranslations
            ' The language key comes from the file name, with every occurrence of either prefix
            ' removed and the result upper-cased. For example, "Translate_IT.txt" gives "IT" and
            ' "Trans_en.txt" gives "EN".
            Dim nome As String = IO.Path.GetFileNameWithoutExtension(transFile).Replace("Translate_", "").Replace("Trans_", "").ToUpper
            Dim rows As New Dictionary(Of Integer, String)
            ' This read is not guarded. A file that cannot be read throws out of loadResources,
            ' and lingue keeps the languages already added.
            Dim sLine() As String = IO.File.ReadAllLines(transFile)
            For Each str As String In sLine
                If Not String.IsNullOrEmpty(str) Then
                    ' Only lines with at least four tab fields count, and extra fields are
                    ' ignored. For example, "5<TAB>Fattore di sicurezza minimo<TAB>2<TAB>Factor of
                    ' safety" stores ID 5 with the fourth field, "Factor of safety".
                    Dim fields() As String = str.Split(vbTab)
                    If fields.Length >= 4 Then
                        ' A line whose first field is not an integer is skipped.
                        Dim id As Int32
                        If Not Integer.TryParse(fields(0), id) Then Continue For
                        ' When an ID repeats within one file, the first line keeps its text.
                        If Not rows.ContainsKey(id) Then rows.Add(id, fields(3))
                    End If
                End If
            Next
            ' When two files reduce to the same key, even in different subfolders, the first one
            ' read is kept.
            If Not lingue.ContainsKey(nome) Then lingue.Add(nome, rows)
        Next
    End Sub

    ''' <summary>
    ''' Se non sono state caricate delle risorse, si aggiunge il nuovo datainbase
    ''' </summary>
    Private Shared Sub CreaRisorse(ByVal pathTranslate As String, ByVal langPrefix As String)
        ' CreateDirectory also builds the missing intermediate folders, which the nested fallback
        ' path needs.
        IO.Directory.CreateDirectory(pathTranslate)
        ' Only the "IT" language file is generated, named from the prefix, for example
        ' "Translate_IT.txt".
        CreaItaliano(pathTranslate, langPrefix & "IT.txt")
    End Sub

    ''' <summary>
    ''' Crea il datafile e inserisce la stringa relativa alla lingua italiana
    ''' </summary>
    Private Shared Sub CreaItaliano(ByVal pathTranslate As String, ByVal fileName As String)
        ' WriteAllLines overwrites any existing file. Each line is ID, text, number and text,
        ' separated by tabs, and loadResources keeps only the ID and the last field.
        IO.File.WriteAllLines(pathTranslate & fileName, New String() {
                  "1" + vbTab + "Parametri del modello" + vbTab + "0" + vbTab + "Output",
                  "2" + vbTab + "Output" + vbTab + "0" + vbTab + "Output",
                  "3" + vbTab + "Output" + vbTab + "0" + vbTab + "Results",
                  "4" + vbTab + "Risultati" + vbTab + "2" + vbTab + "Results",
                  "5" + vbTab + "Fattore di sicurezza minimo" + vbTab + "2" + vbTab + "Factor of safety",
                  "6" + vbTab + "Minimum factor of safety" + vbTab + "3" + vbTab + "Factor of safety",
                  "7" + vbTab + "Fattore di sicurezza" + vbTab + "2" + vbTab + "Factor of safet",
                  "8" + vbTab + "Factor of safety" + vbTab + "3" + vbTab + "Factor of safet",
                  "9" + vbTab + "Presenza acqua" + vbTab + "2" + vbTab + "Data",
                  "10" + vbTab + "Data" + vbTab + "0" + vbTab + "Data",
                  "11" + vbTab + "Strati" + vbTab + "2" + vbTab + "Layer-1",
                  "12" + vbTab + "Layer-1" + vbTab + "0" + vbTab + "Layer-1",
                  "13" + vbTab + "Proprietà dei terreni" + vbTab + "2" + vbTab + "Materials",
                  "14" + vbTab + "Materials" + vbTab + "0" + vbTab + "Materials",
                  "15" + vbTab + "Conci" + vbTab + "2" + vbTab + "Lamellas",
                  "16" + vbTab + "Lamellas" + vbTab + "0" + vbTab + "Lamellas",
                  "17" + vbTab + "Rinforzi" + vbTab + "2" + vbTab + "Reinforcements",
                  "18" + vbTab + "Reinforcements" + vbTab + "0" + vbTab + "Reinforcements",
                  "19" + vbTab + "Parametri" + vbTab + "2" + vbTab + "Model parameters",
                  "20" + vbTab + "Metodi di calcolo" + vbTab + "2" + vbTab + "Calculation methods",
                  "21" + vbTab + "Condizione sismica" + vbTab + "2" + vbTab + "Seismic condition",
                  "22" + vbTab + "Decodifica strati" + vbTab + "2" + vbTab + "Layers properties",
                  "23" + vbTab + "Verifica a sfilamento rinforzo" + vbTab + "2" + vbTab + "Reinforcement pull-out check",
                  "24" + vbTab + "Carichi" + vbTab + "2" + vbTab + "Applied loads",
                  "25" + vbTab + "Carico" + vbTab + "2" + vbTab + "Applied load",
                  "26" + vbTab + "SOGLIA" + vbTab + "3" + vbTab + "Sgt",
                  "27" + vbTab + "Descrizione" + vbTab + "2" + vbTab + "Description",
                  "28" + vbTab + "Carichi" + vbTab + "2" + vbTab + "Loads",
                  "29" + vbTab + "Sisma" + vbTab + "2" + vbTab + "Seismic",
                  "101" + vbTab + "Moltiplicatore di carico orizzontale di progetto" + vbTab + "4" + vbTab + "Project horizontal load multiplier",
                  "102" + vbTab + "Moltiplicatore di carico verticale di progetto" + vbTab + "4" + vbTab + "Project vertical load multiplier",
                  "103" + vbTab + "Coefficiente di sicurezza globale minimo" + vbTab + "3" + vbTab + "Results",
                  "104" + vbTab + "Diagrammi caratteristici e risultati delle verifiche" + vbTab + "3" + vbTab + "Diagrams",
                  "105" + vbTab + "Cod" + vbTab + "2" + vbTab + "ID",
                  "106" + vbTab + "Unità litotecnica" + vbTab + "2" + vbTab + "Materials",
                  "107" + vbTab + "Ascissa (X)" + vbTab + "2" + vbTab + "Abscissa (X)",
                  "108" + vbTab + "Quota (Z)" + vbTab + "2" + vbTab + "Elevation (Z)",
                  "109" + vbTab + "Peso di volume naturale" + vbTab + "2" + vbTab + "Unit weight",
                  "110" + vbTab + "Angolo di attrito" + vbTab + "2" + vbTab + "Friction angle",
                  "111" + vbTab + "Coesione drenata" + vbTab + "2" + vbTab + "Drained cohesion",
                  "112" + vbTab + "Coesione non drenata" + vbTab + "2" + vbTab + "Undrained cohesion",
                  "113" + vbTab + "Costante adesione" + vbTab + "2" + vbTab + "Adhesion constant",
                  "114" + vbTab + "Angolo attrito terra-terra" + vbTab + "2" + vbTab + "Soil-soil friction angle",
                  "201" + vbTab + "Tieback wedge" + vbTab + "3" + vbTab + "Tieback wedge",
                  "202" + vbTab + "Fondazione superficiale" + vbTab + "2" + vbTab + "Shallow foundation",
                  "203" + vbTab + "AutoCAD R13/R14 (*.dxf)|*.dxf|AutoCAD R2000 (*.dxf)|*.dxf" + vbTab + "3" + vbTab + "AutoCAD R13/R14 (*.dxf)|*.dxf|AutoCAD R2000 (*.dxf)|*.dxf",
                  "204" + vbTab + "Design horizontal load multiplier" + vbTab + "3" + vbTab + "Design horizontal load multiplier",
                  "205" + vbTab + "Design vertical load multiplier" + vbTab + "3" + vbTab + "Design vertical load multiplier",
                  "206" + vbTab + "Data archive (*.dat)|*.dat" + vbTab + "3" + vbTab + "Data archive (*.dat)|*.dat",
                  "207" + vbTab + "AutoCAD R13/R14 (*.dxf)|*.dxf|AutoCAD R2000 (*.dxf)|*.dxf" + vbTab + "3" + vbTab + "AutoCAD R13/R14 (*.dxf)|*.dxf|AutoCAD R2000(*.dxf)|*.dxf"
        }
                           )
    End Sub

    ''' <summary>
    ''' Returns the stored text for ID in the selected language. It returns defaultText, empty
    ''' unless given, when the language is not loaded or has no such ID.
    ''' </summary>
    Public Shared Function lr(ByVal ID As Integer, Optional defaultText As String = "") As String

        ' Loading happens at most once, because loadResources assigns lingue before anything in it
        ' can fail.
        If lingue Is Nothing Then loadResources() 'Se non è già stato fatto carica le risorse
        Dim sTranslate As String

        ' Keys are stored upper-cased and matched case-sensitively, so a value of "it" finds no
        ' language and falls back to defaultText.
        Dim vlang As String = ClassPrintReport._selectedLanguage
        ' A Nothing or empty selection means Italian.
        If String.IsNullOrEmpty(vlang) Then vlang = "IT"

        If lingue.ContainsKey(vlang) AndAlso lingue(vlang).ContainsKey(ID) Then
            sTranslate = lingue(vlang)(ID)
        Else
            sTranslate = defaultText
        End If

        Return sTranslate
    End Function

    ''' <summary>
    ''' Controls are translated before the form title.
    ''' </summary>
    Public Shared Sub translateForm(ByRef frm As Form)
        translateControls(frm.Controls)
        ' Tag is converted to Integer implicitly, so a non-numeric Tag throws. A number with no
        ' entry keeps the current title, which is passed as the default.
        frm.Text = lr(frm.Tag, frm.Text)
    End Sub

    Public Shared Sub translateControls(ByRef controls As Control.ControlCollection)

        ' Children are handled before their parent. The ribbon and toolbar type checks below are
        ' exact; ToolStrip subclasses such as MenuStrip or StatusStrip have their items translated.
        For Each ct As Control In controls
            ' Controllo se il controllo ha figli, in questo caso, controllo che i figli siano stati tradotti
            If ct.Controls.Count > 0 Then
                ' Children are translated before the parent itself is considered.
                translateControls(ct.Controls)
            End If

            ' Tradizione del ribbon
            If ct.GetType() Is GetType(C1.Win.Ribbon.C1Ribbon) Then

                'Translate Traduzione delle tabs of ribbon, groups, bars of ribbon, ToolStripItems e commands
                For Each tab As C1.Win.Ribbon.RibbonTab In DirectCast(ct, C1.Win.Ribbon.C1Ribbon).Tabs
                    ' Tabs, their groups and each group's items are passed on. Items that are
                    ' RibbonMenu also have their own items passed, one level deep.
                    translateCore(tab)
                    For Each group As C1.Win.Ribbon.RibbonGroup In tab.Groups
                        translateCore(group)
                        For Each ri As Object In group.Items
                            translateCore(ri)
                            If ri.GetType() Is GetType(C1.Win.Ribbon.RibbonMenu) Then
                                translateCore(ri)
                                For Each riTool As Object In DirectCast(ri, C1.Win.Ribbon.RibbonMenu).Items
                                    translateCore(riTool)
                                Next
                            End If
                        Next
                    Next
                Next


                ' The application menu's three panes and the configuration toolbar are walked
                ' separately, because they are not reached through Tabs.
                For Each ri As Object In DirectCast(ct, C1.Win.Ribbon.C1Ribbon).ApplicationMenu.LeftPaneItems
                    translateCore(ri)
                Next
                For Each ri As Object In DirectCast(ct, C1.Win.Ribbon.C1Ribbon).ApplicationMenu.RightPaneItems
                    translateCore(ri)
                Next

                For Each ri As Object In DirectCast(ct, C1.Win.Ribbon.C1Ribbon).ApplicationMenu.BottomPaneItems
                    translateCore(ri)
                Next
                For Each ri As Object In DirectCast(ct, C1.Win.Ribbon.C1Ribbon).ConfigToolBar.Items
                    translateCore(ri)
                Next

            ElseIf ct.GetType() Is GetType(C1.Win.Command.C1ToolBar) Then
                ' C1Toolbar
                For Each cl As C1.Win.Command.C1CommandLink In DirectCast(ct, C1.Win.Command.C1ToolBar).CommandLinks

                    ' Each command link is passed on. For a C1CommandMenu, its direct links are
                    ' passed too, but links nested deeper are not enumerated.
                    translateCore(cl)
                    ' I sottodropdown sono lasciati con esplosione della dropdown
                    If cl.Command.GetType() Is GetType(C1.Win.Command.C1CommandMenu) Then
                        For Each cm As Object In DirectCast(cl.Command, C1.Win.Command.C1CommandMenu).CommandLinks
                            translateCore(cm)
                        Next
                    End If
                Next

            ElseIf TypeOf ct Is System.Windows.Forms.ToolStrip Then
                ' Only the strip's direct Items are passed. The strip control itself is not passed
                ' to translateCore, and neither are the ribbon or the C1ToolBar.
                For Each tsi As Object In DirectCast(ct, System.Windows.Forms.ToolStrip).Items
                    translateCore(tsi)
                Next
            Else
                ' Every other control, containers included after their children, is translated as
                ' itself.
                translateCore(ct)
            End If
        Next
    End Sub

    Public Shared Sub translateContextMenu(ByVal cMenu As C1.Win.Command.C1ContextMenu)
        ' Analogo della traduzione del C1Toolbar
        For cl As Integer = 0 To (DirectCast(cMenu, C1.Win.Command.C1CommandMenu).CommandLinks.Count - 1)
            ' Only the menu's top-level command links are passed, by index.
            translateCore(DirectCast(cMenu, C1.Win.Command.C1CommandMenu).CommandLinks(cl))
        Next
    End Sub
    Public Shared Sub translateContextMenu(ByVal cMenu As ContextMenuStrip)
        For cm As Integer = 0 To (DirectCast(cMenu, ToolStrip).Items.Count - 1)
            ' Only the strip's top-level items are passed. Drop-down children are not enumerated
            ' here.
            translateCore(DirectCast(cMenu, ToolStrip).Items(cm))
        Next
    End Sub
 
End Class
