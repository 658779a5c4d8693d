Partial Class FormOutput
    Inherits C1.Win.Ribbon.C1RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FormOutput))
        ContextMenuStrip1 = New ContextMenuStrip(components)
        ToolStripMenuItem1 = New ToolStripMenuItem()
        TreeView1 = New TreeView()
        TextControl1 = New TXTextControl.TextControl()
        RulerBar1 = New TXTextControl.RulerBar()
        RulerBar2 = New TXTextControl.RulerBar()
        StatusBar1 = New TXTextControl.StatusBar()
        SplitContainer1 = New SplitContainer()
        C1ToolBar1 = New C1.Win.Command.C1ToolBar()
        C1CommandHolder1 = New C1.Win.Command.C1CommandHolder()
        C1ContextMenu1 = New C1.Win.Command.C1ContextMenu()
        C1CommandLink2 = New C1.Win.Command.C1CommandLink()
        MenuButtonTaglia = New C1.Win.Command.C1Command()
        C1CommandLink3 = New C1.Win.Command.C1CommandLink()
        MenuCopia = New C1.Win.Command.C1Command()
        C1CommandLink4 = New C1.Win.Command.C1CommandLink()
        MenuIncolla = New C1.Win.Command.C1Command()
        C1CommandLink5 = New C1.Win.Command.C1CommandLink()
        MenuElenchiPuntati = New C1.Win.Command.C1Command()
        C1ContextMenu2 = New C1.Win.Command.C1ContextMenu()
        C1CommandLink1 = New C1.Win.Command.C1CommandLink()
        C1CommandBold = New C1.Win.Command.C1Command()
        C1CommandLink12 = New C1.Win.Command.C1CommandLink()
        C1CommandItalic = New C1.Win.Command.C1Command()
        C1CommandLink6 = New C1.Win.Command.C1CommandLink()
        C1CommandLeft = New C1.Win.Command.C1Command()
        C1Command1 = New C1.Win.Command.C1CommandControl()
        C1CommandControl1 = New C1.Win.Command.C1CommandControl()
        ComboBoxFontH = New ComboBox()
        C1CommandControl2 = New C1.Win.Command.C1CommandControl()
        ComboBoxFont = New ComboBox()
        C1CommandCenter = New C1.Win.Command.C1Command()
        C1CommandRight = New C1.Win.Command.C1Command()
        C1Command7 = New C1.Win.Command.C1Command()
        C1Command8 = New C1.Win.Command.C1Command()
        C1CommandLink8 = New C1.Win.Command.C1CommandLink()
        C1CommandLink7 = New C1.Win.Command.C1CommandLink()
        C1CommandLink9 = New C1.Win.Command.C1CommandLink()
        C1CommandLink10 = New C1.Win.Command.C1CommandLink()
        C1CommandLink11 = New C1.Win.Command.C1CommandLink()
        C1CommandLinkCenter = New C1.Win.Command.C1CommandLink()
        C1CommandLinkRight = New C1.Win.Command.C1CommandLink()
        C1Commandbullet = New C1.Win.Command.C1CommandLink()
        ContextMenuStrip2 = New ContextMenuStrip(components)
        TagliaToolStripMenuItem1 = New ToolStripMenuItem()
        CopiaToolStripMenuItem1 = New ToolStripMenuItem()
        IncollaToolStripMenuItem1 = New ToolStripMenuItem()
        ToolStripMenuItem21 = New ToolStripSeparator()
        ParagrafoToolStripMenuItem1 = New ToolStripMenuItem()
        ToolStripMenuItem22 = New ToolStripSeparator()
        TrovaToolStripMenuItem1 = New ToolStripMenuItem()
        Ribbon = New C1.Win.Ribbon.C1Ribbon()
        RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        ButtonClose = New C1.Win.Ribbon.RibbonButton()
        RibbonNuovo = New C1.Win.Ribbon.RibbonButton()
        ButtonApri = New C1.Win.Ribbon.RibbonButton()
        RibbonSalva = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator6 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonMenu1 = New C1.Win.Ribbon.RibbonMenu()
        RibbonWord = New C1.Win.Ribbon.RibbonButton()
        RibbonRTF = New C1.Win.Ribbon.RibbonButton()
        RibbonPDF = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator7 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonAnteprima = New C1.Win.Ribbon.RibbonButton()
        RibbonStampa = New C1.Win.Ribbon.RibbonButton()
        RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        RibbonButtonSalva = New C1.Win.Ribbon.RibbonButton()
        ButtonAnnulla = New C1.Win.Ribbon.RibbonButton()
        ButtonRipeti = New C1.Win.Ribbon.RibbonButton()
        TabTable = New C1.Win.Ribbon.RibbonTab()
        GroupAppunti = New C1.Win.Ribbon.RibbonGroup()
        RibbonButtonNuovo = New C1.Win.Ribbon.RibbonButton()
        RibbonButtonApri = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator9 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonSplitButtonSalva = New C1.Win.Ribbon.RibbonSplitButton()
        RibbonButtonSalvaConNome = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator10 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonButtonStampa = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator11 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonGroup7 = New C1.Win.Ribbon.RibbonGroup()
        ButtonCopia = New C1.Win.Ribbon.RibbonButton()
        ButtonIncolla = New C1.Win.Ribbon.RibbonButton()
        ButtonTaglia = New C1.Win.Ribbon.RibbonButton()
        GroupCarattere = New C1.Win.Ribbon.RibbonGroup()
        RibbonToolBar1 = New C1.Win.Ribbon.RibbonToolBar()
        ComboFont = New C1.Win.Ribbon.RibbonFontComboBox()
        ComboFontSize = New C1.Win.Ribbon.RibbonComboBox()
        RibbonToolBar2 = New C1.Win.Ribbon.RibbonToolBar()
        ToggleBold = New C1.Win.Ribbon.RibbonToggleButton()
        ToggleItalic = New C1.Win.Ribbon.RibbonToggleButton()
        ToggleUnderline = New C1.Win.Ribbon.RibbonToggleButton()
        RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        ColorText = New C1.Win.Ribbon.RibbonColorPicker()
        ColorBack = New C1.Win.Ribbon.RibbonColorPicker()
        RibbonGroup8 = New C1.Win.Ribbon.RibbonGroup()
        RibbonToolBar5 = New C1.Win.Ribbon.RibbonToolBar()
        RibbonButtonElencoPuntato = New C1.Win.Ribbon.RibbonButton()
        RibbonButtonElencoNumerato = New C1.Win.Ribbon.RibbonButton()
        RibbonToolBar4 = New C1.Win.Ribbon.RibbonToolBar()
        ToggleTextLeft = New C1.Win.Ribbon.RibbonToggleButton()
        ToggleTextCenter = New C1.Win.Ribbon.RibbonToggleButton()
        ToggletextRight = New C1.Win.Ribbon.RibbonToggleButton()
        ToggleTextGiust = New C1.Win.Ribbon.RibbonToggleButton()
        GroupModifica = New C1.Win.Ribbon.RibbonGroup()
        ButtonTrova = New C1.Win.Ribbon.RibbonButton()
        RibbonButtonsegnalibro = New C1.Win.Ribbon.RibbonButton()
        ButtonSostituisci = New C1.Win.Ribbon.RibbonButton()
        ButtonElimina = New C1.Win.Ribbon.RibbonButton()
        RibbonSplitButtonSeleziona = New C1.Win.Ribbon.RibbonSplitButton()
        RibbonSelezionaTutto = New C1.Win.Ribbon.RibbonButton()
        RibbonSelezionaOggetto = New C1.Win.Ribbon.RibbonButton()
        GruopInserisci = New C1.Win.Ribbon.RibbonGroup()
        RibbonButton2 = New C1.Win.Ribbon.RibbonButton()
        RibbonSplitButtonTabella = New C1.Win.Ribbon.RibbonSplitButton()
        RibbonInserisciTabella = New C1.Win.Ribbon.RibbonButton()
        RibbonInserisciRiga = New C1.Win.Ribbon.RibbonButton()
        RibbonInserisciColonna = New C1.Win.Ribbon.RibbonButton()
        RibbonSelezioneTabella = New C1.Win.Ribbon.RibbonButton()
        RibbonCancellaTabella = New C1.Win.Ribbon.RibbonButton()
        RibbonPriprietaTabella = New C1.Win.Ribbon.RibbonButton()
        RibbonTableGrid = New C1.Win.Ribbon.RibbonButton()
        RibbonGroup9 = New C1.Win.Ribbon.RibbonGroup()
        RibbonButton1 = New C1.Win.Ribbon.RibbonButton()
        RibbonTab1 = New C1.Win.Ribbon.RibbonTab()
        RibbonGroup12 = New C1.Win.Ribbon.RibbonGroup()
        RibbonMargini = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonMarginSup = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonMarginInf = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonSeparator8 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonMarginSin = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonMarginDx = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonGroup13 = New C1.Win.Ribbon.RibbonGroup()
        RibbonLabel3 = New C1.Win.Ribbon.RibbonLabel()
        RibbonRientroSin = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonRientroDx = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonSeparator12 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonLabel4 = New C1.Win.Ribbon.RibbonLabel()
        RibbonspaziaturaSup = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonspaziaturaInf = New C1.Win.Ribbon.RibbonNumericBox()
        RibbonTab2 = New C1.Win.Ribbon.RibbonTab()
        RibbonGroup10 = New C1.Win.Ribbon.RibbonGroup()
        ButtonPaginaIntera = New C1.Win.Ribbon.RibbonToggleButton()
        ButtonLayStampa = New C1.Win.Ribbon.RibbonToggleButton()
        ButtonIntestazionePiepagina = New C1.Win.Ribbon.RibbonButton()
        ButtonFooter = New C1.Win.Ribbon.RibbonButton()
        RibbonGroup11 = New C1.Win.Ribbon.RibbonGroup()
        RibbonBarraDiStato = New C1.Win.Ribbon.RibbonCheckBox()
        RibbonRighello = New C1.Win.Ribbon.RibbonCheckBox()
        RibbonGroup1 = New C1.Win.Ribbon.RibbonGroup()
        RibbonZoom100 = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator4 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonZoom = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator5 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonToolBar3 = New C1.Win.Ribbon.RibbonToolBar()
        ZoomTracker = New C1.Win.Ribbon.RibbonTrackBar()
        TabTabella_ = New C1.Win.Ribbon.RibbonTab()
        RibbonGroup2 = New C1.Win.Ribbon.RibbonGroup()
        ButtonSelTabella = New C1.Win.Ribbon.RibbonButton()
        ButtonSelRiga = New C1.Win.Ribbon.RibbonButton()
        ButtonSelCella = New C1.Win.Ribbon.RibbonButton()
        RibbonGroup3 = New C1.Win.Ribbon.RibbonGroup()
        ButtonEliminaTabella = New C1.Win.Ribbon.RibbonButton()
        ButtonEliminaRiga = New C1.Win.Ribbon.RibbonButton()
        ButtonEliminaColonna = New C1.Win.Ribbon.RibbonButton()
        RibbonGroup4 = New C1.Win.Ribbon.RibbonGroup()
        ButtonInsColonnaSx = New C1.Win.Ribbon.RibbonButton()
        ButtonInsColonnaDx = New C1.Win.Ribbon.RibbonButton()
        RibbonLabel1 = New C1.Win.Ribbon.RibbonLabel()
        ButtonInsRigaUP = New C1.Win.Ribbon.RibbonButton()
        ButtonInsertRigaDown = New C1.Win.Ribbon.RibbonButton()
        RibbonLabel2 = New C1.Win.Ribbon.RibbonLabel()
        RibbonGroup5 = New C1.Win.Ribbon.RibbonGroup()
        ToggleGriglia = New C1.Win.Ribbon.RibbonToggleButton()
        RibbonGroup6 = New C1.Win.Ribbon.RibbonGroup()
        RibbonButton3 = New C1.Win.Ribbon.RibbonButton()
        RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        C1StatusBar1 = New C1.Win.Ribbon.C1StatusBar()
        RibbonLabelPage = New C1.Win.Ribbon.RibbonLabel()
        RibbonLayout = New C1.Win.Ribbon.RibbonButton()
        RibbonBozza = New C1.Win.Ribbon.RibbonButton()
        RibbonWeb = New C1.Win.Ribbon.RibbonButton()
        RibbonLabelZoom = New C1.Win.Ribbon.RibbonLabel()
        RibbonZoomTracker = New C1.Win.Ribbon.RibbonTrackBar()
        RibbonSeparator13 = New C1.Win.Ribbon.RibbonSeparator()
        RibbonButton4 = New C1.Win.Ribbon.RibbonButton()
        RibbonSeparator3 = New C1.Win.Ribbon.RibbonSeparator()
        Timer1 = New Timer(components)
        NotifyIcon1 = New NotifyIcon(components)
        C1ThemeController2 = New C1.Win.Themes.C1ThemeController()
        ContextMenuStrip1.SuspendLayout()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        C1ToolBar1.SuspendLayout()
        CType(C1CommandHolder1, ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStrip2.SuspendLayout()
        CType(Ribbon, ComponentModel.ISupportInitialize).BeginInit()
        CType(C1ThemeController1, ComponentModel.ISupportInitialize).BeginInit()
        CType(C1StatusBar1, ComponentModel.ISupportInitialize).BeginInit()
        CType(C1ThemeController2, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {ToolStripMenuItem1})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(111, 26)
        ' 
        ' ToolStripMenuItem1
        ' 
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New Size(110, 22)
        ToolStripMenuItem1.Tag = "TEXTCONTROL"
        ToolStripMenuItem1.Text = "Word"
        ' 
        ' TreeView1
        ' 
        TreeView1.Dock = DockStyle.Fill
        TreeView1.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TreeView1.Location = New Point(0, 0)
        TreeView1.Margin = New Padding(4, 3, 4, 3)
        TreeView1.Name = "TreeView1"
        TreeView1.Size = New Size(417, 566)
        TreeView1.TabIndex = 8
        C1ThemeController1.SetTheme(TreeView1, "(none)")
        ' 
        ' TextControl1
        ' 
        TextControl1.Dock = DockStyle.Fill
        TextControl1.Font = New Font("Segoe UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TextControl1.FormattingPrinter = "HPCHP PSC 1410/2400 Series PS (MS)"
        TextControl1.Location = New Point(0, 0)
        TextControl1.Margin = New Padding(4, 3, 4, 3)
        TextControl1.Name = "TextControl1"
        TextControl1.PageMargins.Bottom = 79.03
        TextControl1.PageMargins.Left = 79.03
        TextControl1.PageMargins.Right = 79.03
        TextControl1.PageMargins.Top = 79.03
        TextControl1.Size = New Size(1018, 566)
        TextControl1.TabIndex = 12
        TextControl1.UserNames = Nothing
        ' 
        ' RulerBar1
        ' 
        RulerBar1.Alignment = TXTextControl.RulerBarAlignment.Right
        RulerBar1.Dock = DockStyle.Left
        RulerBar1.Location = New Point(0, 186)
        RulerBar1.Margin = New Padding(4, 3, 4, 3)
        RulerBar1.Name = "RulerBar1"
        RulerBar1.Size = New Size(25, 566)
        RulerBar1.TabIndex = 14
        RulerBar1.Text = "RulerBar1"
        ' 
        ' RulerBar2
        ' 
        RulerBar2.Dock = DockStyle.Top
        RulerBar2.Location = New Point(0, 161)
        RulerBar2.Margin = New Padding(4, 3, 4, 3)
        RulerBar2.Name = "RulerBar2"
        RulerBar2.Size = New Size(1465, 25)
        RulerBar2.TabIndex = 11
        RulerBar2.Text = "RulerBar2"
        ' 
        ' StatusBar1
        ' 
        StatusBar1.BackColor = SystemColors.Control
        StatusBar1.Dock = DockStyle.Bottom
        StatusBar1.Font = New Font("Arial", 9F)
        StatusBar1.Location = New Point(0, 752)
        StatusBar1.Margin = New Padding(4, 3, 4, 3)
        StatusBar1.Name = "StatusBar1"
        StatusBar1.Size = New Size(1465, 22)
        StatusBar1.TabIndex = 15
        ' 
        ' SplitContainer1
        ' 
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SplitContainer1.Location = New Point(25, 186)
        SplitContainer1.Margin = New Padding(4, 3, 4, 3)
        SplitContainer1.Name = "SplitContainer1"
        ' 
        ' SplitContainer1.Panel1
        ' 
        SplitContainer1.Panel1.Controls.Add(TextControl1)
        ' 
        ' SplitContainer1.Panel2
        ' 
        SplitContainer1.Panel2.Controls.Add(C1ToolBar1)
        SplitContainer1.Panel2.Controls.Add(TreeView1)
        SplitContainer1.Size = New Size(1440, 566)
        SplitContainer1.SplitterDistance = 1018
        SplitContainer1.SplitterWidth = 5
        SplitContainer1.TabIndex = 18
        C1ThemeController1.SetTheme(SplitContainer1, "(none)")
        ' 
        ' C1ToolBar1
        ' 
        C1ToolBar1.AccessibleName = "Tabella"
        C1ToolBar1.CommandHolder = C1CommandHolder1
        C1ToolBar1.CommandLinks.AddRange(New C1.Win.Command.C1CommandLink() {C1CommandLink8, C1CommandLink7, C1CommandLink9, C1CommandLink10, C1CommandLink11, C1CommandLinkCenter, C1CommandLinkRight, C1Commandbullet})
        C1ToolBar1.Controls.Add(ComboBoxFont)
        C1ToolBar1.Controls.Add(ComboBoxFontH)
        C1ToolBar1.Location = New Point(34, 355)
        C1ToolBar1.Margin = New Padding(4, 3, 4, 3)
        C1ToolBar1.Name = "C1ToolBar1"
        C1ToolBar1.Size = New Size(287, 29)
        C1ToolBar1.Text = "C1ToolBar1"
        C1ThemeController2.SetTheme(C1ToolBar1, "ShinyCT")
        C1ThemeController1.SetTheme(C1ToolBar1, "(none)")
        C1ToolBar1.Visible = False
        ' 
        ' C1CommandHolder1
        ' 
        C1CommandHolder1.Commands.Add(C1ContextMenu1)
        C1CommandHolder1.Commands.Add(MenuButtonTaglia)
        C1CommandHolder1.Commands.Add(MenuCopia)
        C1CommandHolder1.Commands.Add(MenuIncolla)
        C1CommandHolder1.Commands.Add(MenuElenchiPuntati)
        C1CommandHolder1.Commands.Add(C1ContextMenu2)
        C1CommandHolder1.Commands.Add(C1Command1)
        C1CommandHolder1.Commands.Add(C1CommandControl1)
        C1CommandHolder1.Commands.Add(C1CommandControl2)
        C1CommandHolder1.Commands.Add(C1CommandBold)
        C1CommandHolder1.Commands.Add(C1CommandItalic)
        C1CommandHolder1.Commands.Add(C1CommandLeft)
        C1CommandHolder1.Commands.Add(C1CommandCenter)
        C1CommandHolder1.Commands.Add(C1CommandRight)
        C1CommandHolder1.Commands.Add(C1Command7)
        C1CommandHolder1.Commands.Add(C1Command8)
        C1CommandHolder1.Owner = Me
        ' 
        ' C1ContextMenu1
        ' 
        C1ContextMenu1.CommandLinks.AddRange(New C1.Win.Command.C1CommandLink() {C1CommandLink2, C1CommandLink3, C1CommandLink4, C1CommandLink5})
        C1ContextMenu1.Font = New Font("Arial", 9.75F)
        C1ContextMenu1.Name = "C1ContextMenu1"
        C1ContextMenu1.ShortcutText = ""
        C1ThemeController2.SetTheme(C1ContextMenu1, "ShinyCT")
        C1ThemeController1.SetTheme(C1ContextMenu1, "(none)")
        C1ContextMenu1.Virgin = False
        ' 
        ' C1CommandLink2
        ' 
        C1CommandLink2.Command = MenuButtonTaglia
        ' 
        ' MenuButtonTaglia
        ' 
        MenuButtonTaglia.Icon = CType(resources.GetObject("MenuButtonTaglia.Icon"), Icon)
        MenuButtonTaglia.Name = "MenuButtonTaglia"
        MenuButtonTaglia.ShortcutText = ""
        MenuButtonTaglia.Text = "Taglia"
        MenuButtonTaglia.Virgin = False
        ' 
        ' C1CommandLink3
        ' 
        C1CommandLink3.Command = MenuCopia
        C1CommandLink3.SortOrder = 1
        ' 
        ' MenuCopia
        ' 
        MenuCopia.Icon = CType(resources.GetObject("MenuCopia.Icon"), Icon)
        MenuCopia.Name = "MenuCopia"
        MenuCopia.ShortcutText = ""
        MenuCopia.Text = "Copia"
        MenuCopia.Virgin = False
        ' 
        ' C1CommandLink4
        ' 
        C1CommandLink4.Command = MenuIncolla
        C1CommandLink4.SortOrder = 2
        ' 
        ' MenuIncolla
        ' 
        MenuIncolla.Icon = CType(resources.GetObject("MenuIncolla.Icon"), Icon)
        MenuIncolla.Name = "MenuIncolla"
        MenuIncolla.ShortcutText = ""
        MenuIncolla.Text = "Incolla"
        MenuIncolla.Virgin = False
        ' 
        ' C1CommandLink5
        ' 
        C1CommandLink5.Command = MenuElenchiPuntati
        C1CommandLink5.SortOrder = 3
        ' 
        ' MenuElenchiPuntati
        ' 
        MenuElenchiPuntati.Icon = CType(resources.GetObject("MenuElenchiPuntati.Icon"), Icon)
        MenuElenchiPuntati.Name = "MenuElenchiPuntati"
        MenuElenchiPuntati.ShortcutText = ""
        MenuElenchiPuntati.Text = "Elenchi puntati"
        MenuElenchiPuntati.Virgin = False
        ' 
        ' C1ContextMenu2
        ' 
        C1ContextMenu2.CommandLinks.AddRange(New C1.Win.Command.C1CommandLink() {C1CommandLink1, C1CommandLink12, C1CommandLink6})
        C1ContextMenu2.Font = New Font("Arial", 9.75F)
        C1ContextMenu2.Name = "C1ContextMenu2"
        C1ContextMenu2.ShortcutText = ""
        C1ThemeController2.SetTheme(C1ContextMenu2, "ShinyCT")
        C1ThemeController1.SetTheme(C1ContextMenu2, "(none)")
        C1ContextMenu2.Virgin = False
        ' 
        ' C1CommandLink1
        ' 
        C1CommandLink1.ButtonLook = C1.Win.Command.ButtonLookFlags.Image
        C1CommandLink1.Command = C1CommandBold
        ' 
        ' C1CommandBold
        ' 
        C1CommandBold.Icon = CType(resources.GetObject("C1CommandBold.Icon"), Icon)
        C1CommandBold.Name = "C1CommandBold"
        C1CommandBold.ShortcutText = ""
        C1CommandBold.Text = "Menu"
        C1CommandBold.Virgin = False
        ' 
        ' C1CommandLink12
        ' 
        C1CommandLink12.ButtonLook = C1.Win.Command.ButtonLookFlags.Image
        C1CommandLink12.Command = C1CommandItalic
        C1CommandLink12.NewColumn = True
        C1CommandLink12.SortOrder = 1
        ' 
        ' C1CommandItalic
        ' 
        C1CommandItalic.Icon = CType(resources.GetObject("C1CommandItalic.Icon"), Icon)
        C1CommandItalic.Name = "C1CommandItalic"
        C1CommandItalic.ShortcutText = ""
        C1CommandItalic.Text = "Menu"
        C1CommandItalic.Virgin = False
        ' 
        ' C1CommandLink6
        ' 
        C1CommandLink6.ButtonLook = C1.Win.Command.ButtonLookFlags.Image
        C1CommandLink6.Command = C1CommandLeft
        C1CommandLink6.NewColumn = True
        C1CommandLink6.SortOrder = 2
        ' 
        ' C1CommandLeft
        ' 
        C1CommandLeft.Icon = CType(resources.GetObject("C1CommandLeft.Icon"), Icon)
        C1CommandLeft.Name = "C1CommandLeft"
        C1CommandLeft.ShortcutText = ""
        C1CommandLeft.Text = "Menu"
        C1CommandLeft.Virgin = False
        ' 
        ' C1Command1
        ' 
        C1Command1.Name = "C1Command1"
        C1Command1.ShortcutText = ""
        C1Command1.Virgin = False
        ' 
        ' C1CommandControl1
        ' 
        C1CommandControl1.Control = ComboBoxFontH
        C1CommandControl1.Name = "C1CommandControl1"
        C1CommandControl1.ShortcutText = ""
        C1CommandControl1.Virgin = False
        ' 
        ' ComboBoxFontH
        ' 
        ComboBoxFontH.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ComboBoxFontH.FormattingEnabled = True
        ComboBoxFontH.Location = New Point(88, 4)
        ComboBoxFontH.Margin = New Padding(4, 3, 4, 3)
        ComboBoxFontH.Name = "ComboBoxFontH"
        ComboBoxFontH.Size = New Size(53, 21)
        ComboBoxFontH.TabIndex = 0
        C1ThemeController1.SetTheme(ComboBoxFontH, "(none)")
        ' 
        ' C1CommandControl2
        ' 
        C1CommandControl2.Control = ComboBoxFont
        C1CommandControl2.Name = "C1CommandControl2"
        C1CommandControl2.ShortcutText = ""
        C1CommandControl2.Virgin = False
        ' 
        ' ComboBoxFont
        ' 
        ComboBoxFont.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ComboBoxFont.FormattingEnabled = True
        ComboBoxFont.Location = New Point(2, 4)
        ComboBoxFont.Margin = New Padding(4, 3, 4, 3)
        ComboBoxFont.Name = "ComboBoxFont"
        ComboBoxFont.Size = New Size(84, 21)
        ComboBoxFont.TabIndex = 1
        C1ThemeController1.SetTheme(ComboBoxFont, "(none)")
        ' 
        ' C1CommandCenter
        ' 
        C1CommandCenter.Icon = CType(resources.GetObject("C1CommandCenter.Icon"), Icon)
        C1CommandCenter.Name = "C1CommandCenter"
        C1CommandCenter.ShortcutText = ""
        C1CommandCenter.Text = "Menu"
        C1CommandCenter.Virgin = False
        ' 
        ' C1CommandRight
        ' 
        C1CommandRight.Icon = CType(resources.GetObject("C1CommandRight.Icon"), Icon)
        C1CommandRight.Name = "C1CommandRight"
        C1CommandRight.ShortcutText = ""
        C1CommandRight.Text = "Menu"
        C1CommandRight.Virgin = False
        ' 
        ' C1Command7
        ' 
        C1Command7.Name = "C1Command7"
        C1Command7.ShortcutText = ""
        C1Command7.Text = "Menu"
        C1Command7.Virgin = False
        ' 
        ' C1Command8
        ' 
        C1Command8.Icon = CType(resources.GetObject("C1Command8.Icon"), Icon)
        C1Command8.Name = "C1Command8"
        C1Command8.ShortcutText = ""
        C1Command8.Text = "Menu"
        C1Command8.Virgin = False
        ' 
        ' C1CommandLink8
        ' 
        C1CommandLink8.Command = C1CommandControl2
        ' 
        ' C1CommandLink7
        ' 
        C1CommandLink7.Command = C1CommandControl1
        C1CommandLink7.SortOrder = 1
        ' 
        ' C1CommandLink9
        ' 
        C1CommandLink9.Command = C1CommandBold
        C1CommandLink9.SortOrder = 2
        ' 
        ' C1CommandLink10
        ' 
        C1CommandLink10.Command = C1CommandItalic
        C1CommandLink10.SortOrder = 3
        ' 
        ' C1CommandLink11
        ' 
        C1CommandLink11.Command = C1CommandLeft
        C1CommandLink11.SortOrder = 4
        ' 
        ' C1CommandLinkCenter
        ' 
        C1CommandLinkCenter.Command = C1CommandCenter
        C1CommandLinkCenter.SortOrder = 5
        ' 
        ' C1CommandLinkRight
        ' 
        C1CommandLinkRight.Command = C1CommandRight
        C1CommandLinkRight.SortOrder = 6
        ' 
        ' C1Commandbullet
        ' 
        C1Commandbullet.Command = C1Command8
        C1Commandbullet.SortOrder = 7
        ' 
        ' ContextMenuStrip2
        ' 
        ContextMenuStrip2.Items.AddRange(New ToolStripItem() {TagliaToolStripMenuItem1, CopiaToolStripMenuItem1, IncollaToolStripMenuItem1, ToolStripMenuItem21, ParagrafoToolStripMenuItem1, ToolStripMenuItem22, TrovaToolStripMenuItem1})
        ContextMenuStrip2.Name = "ContextMenuStrip2"
        ContextMenuStrip2.Size = New Size(135, 126)
        ' 
        ' TagliaToolStripMenuItem1
        ' 
        TagliaToolStripMenuItem1.Name = "TagliaToolStripMenuItem1"
        TagliaToolStripMenuItem1.Size = New Size(134, 22)
        TagliaToolStripMenuItem1.Tag = "CutSelectedText"
        TagliaToolStripMenuItem1.Text = "Taglia"
        ' 
        ' CopiaToolStripMenuItem1
        ' 
        CopiaToolStripMenuItem1.Name = "CopiaToolStripMenuItem1"
        CopiaToolStripMenuItem1.Size = New Size(134, 22)
        CopiaToolStripMenuItem1.Tag = "CopySelectedText"
        CopiaToolStripMenuItem1.Text = "Copia"
        ' 
        ' IncollaToolStripMenuItem1
        ' 
        IncollaToolStripMenuItem1.Name = "IncollaToolStripMenuItem1"
        IncollaToolStripMenuItem1.Size = New Size(134, 22)
        IncollaToolStripMenuItem1.Tag = "Paste"
        IncollaToolStripMenuItem1.Text = "Incolla"
        ' 
        ' ToolStripMenuItem21
        ' 
        ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        ToolStripMenuItem21.Size = New Size(131, 6)
        ' 
        ' ParagrafoToolStripMenuItem1
        ' 
        ParagrafoToolStripMenuItem1.Name = "ParagrafoToolStripMenuItem1"
        ParagrafoToolStripMenuItem1.Size = New Size(134, 22)
        ParagrafoToolStripMenuItem1.Tag = "ParagraphDialog"
        ParagrafoToolStripMenuItem1.Text = "Paragrafo"
        ' 
        ' ToolStripMenuItem22
        ' 
        ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        ToolStripMenuItem22.Size = New Size(131, 6)
        ' 
        ' TrovaToolStripMenuItem1
        ' 
        TrovaToolStripMenuItem1.Name = "TrovaToolStripMenuItem1"
        TrovaToolStripMenuItem1.Size = New Size(134, 22)
        TrovaToolStripMenuItem1.Tag = "ShowFindAndReplaceDialog"
        TrovaToolStripMenuItem1.Text = "Trova"
        ' 
        ' Ribbon
        ' 
        Ribbon.ApplicationMenuHolder = RibbonApplicationMenu1
        Ribbon.BottomToolBarHolder = RibbonBottomToolBar1
        Ribbon.ConfigToolBarHolder = RibbonConfigToolBar1
        Ribbon.Location = New Point(0, 0)
        Ribbon.Margin = New Padding(4, 3, 4, 3)
        Ribbon.Name = "Ribbon"
        Ribbon.QatHolder = RibbonQat1
        Ribbon.Size = New Size(1465, 161)
        Ribbon.Tabs.Add(TabTable)
        Ribbon.Tabs.Add(RibbonTab1)
        Ribbon.Tabs.Add(RibbonTab2)
        Ribbon.Tabs.Add(TabTabella_)
        C1ThemeController2.SetTheme(Ribbon, "ShinyCT")
        C1ThemeController1.SetTheme(Ribbon, "(none)")
        Ribbon.TopToolBarHolder = RibbonTopToolBar1
        ' 
        ' RibbonApplicationMenu1
        ' 
        RibbonApplicationMenu1.BottomPaneItems.Add(ButtonClose)
        RibbonApplicationMenu1.LeftPaneItems.Add(RibbonNuovo)
        RibbonApplicationMenu1.LeftPaneItems.Add(ButtonApri)
        RibbonApplicationMenu1.LeftPaneItems.Add(RibbonSalva)
        RibbonApplicationMenu1.LeftPaneItems.Add(RibbonSeparator6)
        RibbonApplicationMenu1.LeftPaneItems.Add(RibbonMenu1)
        RibbonApplicationMenu1.LeftPaneItems.Add(RibbonSeparator7)
        RibbonApplicationMenu1.LeftPaneItems.Add(RibbonAnteprima)
        RibbonApplicationMenu1.LeftPaneItems.Add(RibbonStampa)
        RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        RibbonApplicationMenu1.Tag = "btnApriFromMenu"
        RibbonApplicationMenu1.Text = "File"
        ' 
        ' ButtonClose
        ' 
        ButtonClose.Name = "ButtonClose"
        ButtonClose.Tag = "btnCloseApplication"
        ButtonClose.Text = "Esci"
        ' 
        ' RibbonNuovo
        ' 
        RibbonNuovo.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonNuovo.IconSet"), Image)))
        RibbonNuovo.Name = "RibbonNuovo"
        RibbonNuovo.Tag = "btnNuovoFromMenu"
        RibbonNuovo.Text = "Nuovo"
        ' 
        ' ButtonApri
        ' 
        ButtonApri.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonApri.IconSet"), Image)))
        ButtonApri.Name = "ButtonApri"
        ButtonApri.Tag = "OpenFile"
        ButtonApri.Text = "Apri"
        ' 
        ' RibbonSalva
        ' 
        RibbonSalva.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonSalva.IconSet"), Image)))
        RibbonSalva.Name = "RibbonSalva"
        RibbonSalva.Tag = "btnSalvaFromMenu"
        RibbonSalva.Text = "Salva"
        ' 
        ' RibbonSeparator6
        ' 
        RibbonSeparator6.Name = "RibbonSeparator6"
        ' 
        ' RibbonMenu1
        ' 
        RibbonMenu1.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonMenu1.IconSet"), Image)))
        RibbonMenu1.Items.Add(RibbonWord)
        RibbonMenu1.Items.Add(RibbonRTF)
        RibbonMenu1.Items.Add(RibbonPDF)
        RibbonMenu1.Name = "RibbonMenu1"
        RibbonMenu1.Tag = "Menu"
        RibbonMenu1.Text = "Salva con nome"
        ' 
        ' RibbonWord
        ' 
        RibbonWord.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonWord.IconSet"), Image)))
        RibbonWord.Name = "RibbonWord"
        RibbonWord.Tag = "btnSaveWordFromMenu"
        RibbonWord.Text = "Formato Word"
        ' 
        ' RibbonRTF
        ' 
        RibbonRTF.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonRTF.IconSet"), Image)))
        RibbonRTF.Name = "RibbonRTF"
        RibbonRTF.Tag = "btnSavePdfFromMenu"
        RibbonRTF.Text = "Formato RTF"
        ' 
        ' RibbonPDF
        ' 
        RibbonPDF.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonPDF.IconSet"), Image)))
        RibbonPDF.Name = "RibbonPDF"
        RibbonPDF.Tag = "btnSaveRTFFromMenu"
        RibbonPDF.Text = "Formato RTF"
        ' 
        ' RibbonSeparator7
        ' 
        RibbonSeparator7.Name = "RibbonSeparator7"
        ' 
        ' RibbonAnteprima
        ' 
        RibbonAnteprima.Name = "RibbonAnteprima"
        RibbonAnteprima.Tag = "PrintPreviewTx"
        RibbonAnteprima.Text = "Anteprima"
        RibbonAnteprima.Visible = False
        ' 
        ' RibbonStampa
        ' 
        RibbonStampa.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonStampa.IconSet"), Image)))
        RibbonStampa.Name = "RibbonStampa"
        RibbonStampa.Tag = "PrintPreviewTx"
        RibbonStampa.Text = "Stampa"
        ' 
        ' RibbonBottomToolBar1
        ' 
        RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
        ' 
        ' RibbonConfigToolBar1
        ' 
        RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        ' 
        ' RibbonQat1
        ' 
        RibbonQat1.ItemLinks.Add(RibbonButtonSalva)
        RibbonQat1.ItemLinks.Add(ButtonAnnulla)
        RibbonQat1.ItemLinks.Add(ButtonRipeti)
        RibbonQat1.Name = "RibbonQat1"
        ' 
        ' RibbonButtonSalva
        ' 
        RibbonButtonSalva.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonButtonSalva.IconSet"), Image)))
        RibbonButtonSalva.Name = "RibbonButtonSalva"
        RibbonButtonSalva.Tag = "btnSalvaFromMenu"
        RibbonButtonSalva.Text = "Salva"
        ' 
        ' ButtonAnnulla
        ' 
        ButtonAnnulla.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonAnnulla.IconSet"), Image)))
        ButtonAnnulla.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ButtonAnnulla.IconSet1"), Image)))
        ButtonAnnulla.Name = "ButtonAnnulla"
        ButtonAnnulla.Tag = "btnAnnulla"
        ButtonAnnulla.Text = "Annulla"
        ' 
        ' ButtonRipeti
        ' 
        ButtonRipeti.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonRipeti.IconSet"), Image)))
        ButtonRipeti.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ButtonRipeti.IconSet1"), Image)))
        ButtonRipeti.Name = "ButtonRipeti"
        ButtonRipeti.Tag = "btnRipetiMenu"
        ButtonRipeti.Text = "Ripeti"
        ' 
        ' TabTable
        ' 
        TabTable.Groups.Add(GroupAppunti)
        TabTable.Groups.Add(RibbonGroup7)
        TabTable.Groups.Add(GroupCarattere)
        TabTable.Groups.Add(RibbonGroup8)
        TabTable.Groups.Add(GroupModifica)
        TabTable.Groups.Add(GruopInserisci)
        TabTable.Groups.Add(RibbonGroup9)
        TabTable.Name = "TabTable"
        TabTable.Tag = "Prova"
        TabTable.Text = "Home"
        ' 
        ' GroupAppunti
        ' 
        GroupAppunti.Items.Add(RibbonButtonNuovo)
        GroupAppunti.Items.Add(RibbonButtonApri)
        GroupAppunti.Items.Add(RibbonSeparator9)
        GroupAppunti.Items.Add(RibbonSplitButtonSalva)
        GroupAppunti.Items.Add(RibbonSeparator10)
        GroupAppunti.Items.Add(RibbonButtonStampa)
        GroupAppunti.Items.Add(RibbonSeparator11)
        GroupAppunti.Items.Add(ButtonAnnulla)
        GroupAppunti.Items.Add(ButtonRipeti)
        GroupAppunti.Name = "GroupAppunti"
        GroupAppunti.Tag = "ComandiFile"
        GroupAppunti.Text = "File"
        ' 
        ' RibbonButtonNuovo
        ' 
        RibbonButtonNuovo.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonButtonNuovo.IconSet"), Image)))
        RibbonButtonNuovo.Name = "RibbonButtonNuovo"
        RibbonButtonNuovo.Tag = "btnNuovoFromMenu"
        RibbonButtonNuovo.Text = "Nuovo"
        ' 
        ' RibbonButtonApri
        ' 
        RibbonButtonApri.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonButtonApri.IconSet"), Image)))
        RibbonButtonApri.Name = "RibbonButtonApri"
        RibbonButtonApri.Tag = "OpenFile"
        RibbonButtonApri.Text = "Apri"
        ' 
        ' RibbonSeparator9
        ' 
        RibbonSeparator9.Name = "RibbonSeparator9"
        ' 
        ' RibbonSplitButtonSalva
        ' 
        RibbonSplitButtonSalva.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonSplitButtonSalva.IconSet"), Image)))
        RibbonSplitButtonSalva.Items.Add(RibbonButtonSalva)
        RibbonSplitButtonSalva.Items.Add(RibbonButtonSalvaConNome)
        RibbonSplitButtonSalva.Name = "RibbonSplitButtonSalva"
        RibbonSplitButtonSalva.Tag = "btnSalvaFromMenu"
        RibbonSplitButtonSalva.Text = "Salva"
        ' 
        ' RibbonButtonSalvaConNome
        ' 
        RibbonButtonSalvaConNome.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonButtonSalvaConNome.IconSet"), Image)))
        RibbonButtonSalvaConNome.Name = "RibbonButtonSalvaConNome"
        RibbonButtonSalvaConNome.Tag = "Menu"
        RibbonButtonSalvaConNome.Text = "Salva con nome"
        ' 
        ' RibbonSeparator10
        ' 
        RibbonSeparator10.Name = "RibbonSeparator10"
        ' 
        ' RibbonButtonStampa
        ' 
        RibbonButtonStampa.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonButtonStampa.IconSet"), Image)))
        RibbonButtonStampa.Name = "RibbonButtonStampa"
        RibbonButtonStampa.Tag = "PrintPreviewTx"
        RibbonButtonStampa.Text = "Stampa"
        ' 
        ' RibbonSeparator11
        ' 
        RibbonSeparator11.Name = "RibbonSeparator11"
        ' 
        ' RibbonGroup7
        ' 
        RibbonGroup7.Items.Add(ButtonCopia)
        RibbonGroup7.Items.Add(ButtonIncolla)
        RibbonGroup7.Items.Add(ButtonTaglia)
        RibbonGroup7.Name = "RibbonGroup7"
        RibbonGroup7.Tag = "CLIPBOARD"
        RibbonGroup7.Text = "Clipboard"
        ' 
        ' ButtonCopia
        ' 
        ButtonCopia.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonCopia.IconSet"), Image)))
        ButtonCopia.Name = "ButtonCopia"
        ButtonCopia.Tag = "CopySelectedText"
        ButtonCopia.Text = "Copia"
        ' 
        ' ButtonIncolla
        ' 
        ButtonIncolla.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonIncolla.IconSet"), Image)))
        ButtonIncolla.Name = "ButtonIncolla"
        ButtonIncolla.Tag = "Paste"
        ButtonIncolla.Text = "Incolla"
        ' 
        ' ButtonTaglia
        ' 
        ButtonTaglia.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonTaglia.IconSet"), Image)))
        ButtonTaglia.Name = "ButtonTaglia"
        ButtonTaglia.Tag = "CutSelectedText"
        ButtonTaglia.Text = "Taglia"
        ' 
        ' GroupCarattere
        ' 
        GroupCarattere.HasLauncherButton = True
        GroupCarattere.Items.Add(RibbonToolBar1)
        GroupCarattere.Items.Add(RibbonToolBar2)
        GroupCarattere.Name = "GroupCarattere"
        GroupCarattere.Tag = "Carattere"
        GroupCarattere.Text = "Carattere"
        ' 
        ' RibbonToolBar1
        ' 
        RibbonToolBar1.Items.Add(ComboFont)
        RibbonToolBar1.Items.Add(ComboFontSize)
        RibbonToolBar1.Name = "RibbonToolBar1"
        ' 
        ' ComboFont
        ' 
        ComboFont.Name = "ComboFont"
        ComboFont.TextAreaWidth = 180
        ' 
        ' ComboFontSize
        ' 
        ComboFontSize.Name = "ComboFontSize"
        ComboFontSize.TextAreaWidth = 30
        ' 
        ' RibbonToolBar2
        ' 
        RibbonToolBar2.Items.Add(ToggleBold)
        RibbonToolBar2.Items.Add(ToggleItalic)
        RibbonToolBar2.Items.Add(ToggleUnderline)
        RibbonToolBar2.Items.Add(RibbonSeparator2)
        RibbonToolBar2.Items.Add(ColorText)
        RibbonToolBar2.Items.Add(ColorBack)
        RibbonToolBar2.Name = "RibbonToolBar2"
        ' 
        ' ToggleBold
        ' 
        ToggleBold.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ToggleBold.IconSet"), Image)))
        ToggleBold.Name = "ToggleBold"
        ' 
        ' ToggleItalic
        ' 
        ToggleItalic.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ToggleItalic.IconSet"), Image)))
        ToggleItalic.Name = "ToggleItalic"
        ' 
        ' ToggleUnderline
        ' 
        ToggleUnderline.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ToggleUnderline.IconSet"), Image)))
        ToggleUnderline.Name = "ToggleUnderline"
        ' 
        ' RibbonSeparator2
        ' 
        RibbonSeparator2.Name = "RibbonSeparator2"
        ' 
        ' ColorText
        ' 
        ColorText.DefaultColor = Color.Black
        ColorText.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ColorText.IconSet"), Image)))
        ColorText.Name = "ColorText"
        ColorText.ShowAutomaticColor = True
        ' 
        ' ColorBack
        ' 
        ColorBack.AutomaticColor = Color.FromArgb(CByte(255), CByte(255), CByte(128))
        ColorBack.Color = Color.FromArgb(CByte(255), CByte(255), CByte(128))
        ColorBack.DefaultColor = Color.FromArgb(CByte(255), CByte(255), CByte(128))
        ColorBack.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ColorBack.IconSet"), Image)))
        ColorBack.Name = "ColorBack"
        ColorBack.ShowAutomaticColor = True
        ' 
        ' RibbonGroup8
        ' 
        RibbonGroup8.Items.Add(RibbonToolBar5)
        RibbonGroup8.Items.Add(RibbonToolBar4)
        RibbonGroup8.Name = "RibbonGroup8"
        RibbonGroup8.Tag = "Paragrafo"
        RibbonGroup8.Text = "Paragrafo"
        ' 
        ' RibbonToolBar5
        ' 
        RibbonToolBar5.Items.Add(RibbonButtonElencoPuntato)
        RibbonToolBar5.Items.Add(RibbonButtonElencoNumerato)
        RibbonToolBar5.Name = "RibbonToolBar5"
        ' 
        ' RibbonButtonElencoPuntato
        ' 
        RibbonButtonElencoPuntato.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonButtonElencoPuntato.IconSet"), Image)))
        RibbonButtonElencoPuntato.Name = "RibbonButtonElencoPuntato"
        ' 
        ' RibbonButtonElencoNumerato
        ' 
        RibbonButtonElencoNumerato.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonButtonElencoNumerato.IconSet"), Image)))
        RibbonButtonElencoNumerato.Name = "RibbonButtonElencoNumerato"
        ' 
        ' RibbonToolBar4
        ' 
        RibbonToolBar4.Items.Add(ToggleTextLeft)
        RibbonToolBar4.Items.Add(ToggleTextCenter)
        RibbonToolBar4.Items.Add(ToggletextRight)
        RibbonToolBar4.Items.Add(ToggleTextGiust)
        RibbonToolBar4.Name = "RibbonToolBar4"
        ' 
        ' ToggleTextLeft
        ' 
        ToggleTextLeft.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ToggleTextLeft.IconSet"), Image)))
        ToggleTextLeft.Name = "ToggleTextLeft"
        ' 
        ' ToggleTextCenter
        ' 
        ToggleTextCenter.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ToggleTextCenter.IconSet"), Image)))
        ToggleTextCenter.Name = "ToggleTextCenter"
        ' 
        ' ToggletextRight
        ' 
        ToggletextRight.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ToggletextRight.IconSet"), Image)))
        ToggletextRight.Name = "ToggletextRight"
        ' 
        ' ToggleTextGiust
        ' 
        ToggleTextGiust.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ToggleTextGiust.IconSet"), Image)))
        ToggleTextGiust.Name = "ToggleTextGiust"
        ' 
        ' GroupModifica
        ' 
        GroupModifica.Items.Add(ButtonTrova)
        GroupModifica.Items.Add(RibbonButtonsegnalibro)
        GroupModifica.Items.Add(ButtonSostituisci)
        GroupModifica.Items.Add(ButtonElimina)
        GroupModifica.Items.Add(RibbonSplitButtonSeleziona)
        GroupModifica.Name = "GroupModifica"
        GroupModifica.Tag = "ShowFindAndReplaceDialog"
        GroupModifica.Text = "Trova"
        ' 
        ' ButtonTrova
        ' 
        ButtonTrova.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonTrova.IconSet"), Image)))
        ButtonTrova.Name = "ButtonTrova"
        ButtonTrova.Tag = "ShowFindAndReplaceDialog"
        ButtonTrova.Text = "Trova"
        ' 
        ' RibbonButtonsegnalibro
        ' 
        RibbonButtonsegnalibro.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonButtonsegnalibro.IconSet"), Image)))
        RibbonButtonsegnalibro.Name = "RibbonButtonsegnalibro"
        RibbonButtonsegnalibro.Tag = "InserisciSegnalibro"
        RibbonButtonsegnalibro.Text = "Segnalibro"
        ' 
        ' ButtonSostituisci
        ' 
        ButtonSostituisci.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("ButtonSostituisci.IconSet"), Image)))
        ButtonSostituisci.Name = "ButtonSostituisci"
        ButtonSostituisci.SupportedGroupSizing = C1.Win.Ribbon.SupportedGroupSizing.TextAlwaysVisible
        ButtonSostituisci.Tag = "btnSostituisci"
        ButtonSostituisci.Text = "Sostituisci"
        ' 
        ' ButtonElimina
        ' 
        ButtonElimina.Name = "ButtonElimina"
        ButtonElimina.Tag = "Elimina"
        ButtonElimina.Text = "Elimina"
        ButtonElimina.Visible = False
        ' 
        ' RibbonSplitButtonSeleziona
        ' 
        RibbonSplitButtonSeleziona.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonSplitButtonSeleziona.IconSet"), Image)))
        RibbonSplitButtonSeleziona.Items.Add(RibbonSelezionaTutto)
        RibbonSplitButtonSeleziona.Items.Add(RibbonSelezionaOggetto)
        RibbonSplitButtonSeleziona.Name = "RibbonSplitButtonSeleziona"
        RibbonSplitButtonSeleziona.SupportedGroupSizing = C1.Win.Ribbon.SupportedGroupSizing.TextAlwaysVisible
        RibbonSplitButtonSeleziona.Tag = "Seleziona"
        RibbonSplitButtonSeleziona.Text = "Seleziona"
        ' 
        ' RibbonSelezionaTutto
        ' 
        RibbonSelezionaTutto.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonSelezionaTutto.IconSet"), Image)))
        RibbonSelezionaTutto.Name = "RibbonSelezionaTutto"
        RibbonSelezionaTutto.Tag = "Da mettere"
        RibbonSelezionaTutto.Text = "Seleziona tutto"
        ' 
        ' RibbonSelezionaOggetto
        ' 
        RibbonSelezionaOggetto.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonSelezionaOggetto.IconSet"), Image)))
        RibbonSelezionaOggetto.Name = "RibbonSelezionaOggetto"
        RibbonSelezionaOggetto.Text = "Seleziona oggetto"
        ' 
        ' GruopInserisci
        ' 
        GruopInserisci.Items.Add(RibbonButton2)
        GruopInserisci.Items.Add(RibbonSplitButtonTabella)
        GruopInserisci.Name = "GruopInserisci"
        GruopInserisci.Tag = "InserisciTabella"
        GruopInserisci.Text = "Inserisci"
        ' 
        ' RibbonButton2
        ' 
        RibbonButton2.Name = "RibbonButton2"
        RibbonButton2.Tag = "InserisciAllegato"
        RibbonButton2.Text = "Allegato"
        RibbonButton2.Visible = False
        ' 
        ' RibbonSplitButtonTabella
        ' 
        RibbonSplitButtonTabella.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonSplitButtonTabella.IconSet"), Image)))
        RibbonSplitButtonTabella.Items.Add(RibbonInserisciTabella)
        RibbonSplitButtonTabella.Items.Add(RibbonInserisciRiga)
        RibbonSplitButtonTabella.Items.Add(RibbonInserisciColonna)
        RibbonSplitButtonTabella.Items.Add(RibbonSelezioneTabella)
        RibbonSplitButtonTabella.Items.Add(RibbonCancellaTabella)
        RibbonSplitButtonTabella.Items.Add(RibbonPriprietaTabella)
        RibbonSplitButtonTabella.Items.Add(RibbonTableGrid)
        RibbonSplitButtonTabella.Name = "RibbonSplitButtonTabella"
        RibbonSplitButtonTabella.Tag = "InserisciTabella"
        RibbonSplitButtonTabella.Text = "Tabella"
        ' 
        ' RibbonInserisciTabella
        ' 
        RibbonInserisciTabella.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonInserisciTabella.IconSet"), Image)))
        RibbonInserisciTabella.Name = "RibbonInserisciTabella"
        RibbonInserisciTabella.Tag = "InserisciTabella"
        RibbonInserisciTabella.Text = "Inserisci tabella"
        ' 
        ' RibbonInserisciRiga
        ' 
        RibbonInserisciRiga.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonInserisciRiga.IconSet"), Image)))
        RibbonInserisciRiga.Name = "RibbonInserisciRiga"
        RibbonInserisciRiga.Tag = "InsertTableRows"
        RibbonInserisciRiga.Text = "Inserisci riga"
        ' 
        ' RibbonInserisciColonna
        ' 
        RibbonInserisciColonna.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonInserisciColonna.IconSet"), Image)))
        RibbonInserisciColonna.Name = "RibbonInserisciColonna"
        RibbonInserisciColonna.Tag = "InserisciColonna"
        RibbonInserisciColonna.Text = "Inserisci colonna"
        ' 
        ' RibbonSelezioneTabella
        ' 
        RibbonSelezioneTabella.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonSelezioneTabella.IconSet"), Image)))
        RibbonSelezioneTabella.Name = "RibbonSelezioneTabella"
        RibbonSelezioneTabella.Tag = "SelezionaTabella"
        RibbonSelezioneTabella.Text = "Seleziona tabella"
        ' 
        ' RibbonCancellaTabella
        ' 
        RibbonCancellaTabella.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonCancellaTabella.IconSet"), Image)))
        RibbonCancellaTabella.Name = "RibbonCancellaTabella"
        RibbonCancellaTabella.Tag = "CancellaTabella"
        RibbonCancellaTabella.Text = "Cancella tabella"
        ' 
        ' RibbonPriprietaTabella
        ' 
        RibbonPriprietaTabella.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonPriprietaTabella.IconSet"), Image)))
        RibbonPriprietaTabella.Name = "RibbonPriprietaTabella"
        RibbonPriprietaTabella.Tag = "ProprietaTabella"
        RibbonPriprietaTabella.Text = "Proprietà tabella"
        ' 
        ' RibbonTableGrid
        ' 
        RibbonTableGrid.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonTableGrid.IconSet"), Image)))
        RibbonTableGrid.Name = "RibbonTableGrid"
        RibbonTableGrid.Tag = "GridTable"
        RibbonTableGrid.Text = "Griglia"
        ' 
        ' RibbonGroup9
        ' 
        RibbonGroup9.Items.Add(RibbonButton1)
        RibbonGroup9.Name = "RibbonGroup9"
        RibbonGroup9.Tag = "InserisciImmagine"
        RibbonGroup9.Text = "Immagine"
        ' 
        ' RibbonButton1
        ' 
        RibbonButton1.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonButton1.IconSet"), Image)))
        RibbonButton1.Name = "RibbonButton1"
        RibbonButton1.Tag = "InserisciImmagine"
        RibbonButton1.Text = "Immagine"
        ' 
        ' RibbonTab1
        ' 
        RibbonTab1.Groups.Add(RibbonGroup12)
        RibbonTab1.Groups.Add(RibbonGroup13)
        RibbonTab1.Name = "RibbonTab1"
        RibbonTab1.Tag = "AGGIUNGI a COMANDO"
        RibbonTab1.Text = "Layout"
        ' 
        ' RibbonGroup12
        ' 
        RibbonGroup12.Items.Add(RibbonMargini)
        RibbonGroup12.Items.Add(RibbonSeparator1)
        RibbonGroup12.Items.Add(RibbonMarginSup)
        RibbonGroup12.Items.Add(RibbonMarginInf)
        RibbonGroup12.Items.Add(RibbonSeparator8)
        RibbonGroup12.Items.Add(RibbonMarginSin)
        RibbonGroup12.Items.Add(RibbonMarginDx)
        RibbonGroup12.Name = "RibbonGroup12"
        RibbonGroup12.Tag = "Rendere"
        RibbonGroup12.Text = "Margini e Orientamento"
        ' 
        ' RibbonMargini
        ' 
        RibbonMargini.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonMargini.IconSet"), Image)))
        RibbonMargini.Name = "RibbonMargini"
        RibbonMargini.Tag = "InserisciFoto"
        RibbonMargini.Text = "Margini"
        ' 
        ' RibbonSeparator1
        ' 
        RibbonSeparator1.Name = "RibbonSeparator1"
        ' 
        ' RibbonMarginSup
        ' 
        RibbonMarginSup.DecimalPlaces = 1
        RibbonMarginSup.Format = "0.0"
        RibbonMarginSup.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        RibbonMarginSup.Label = "Superiore"
        RibbonMarginSup.LabelWidth = 50
        RibbonMarginSup.Name = "RibbonMarginSup"
        RibbonMarginSup.Tag = "MarginSuperiore"
        RibbonMarginSup.Value = New Decimal(New Integer() {2, 0, 0, 0})
        ' 
        ' RibbonMarginInf
        ' 
        RibbonMarginInf.DecimalPlaces = 1
        RibbonMarginInf.Format = "0.0"
        RibbonMarginInf.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        RibbonMarginInf.Label = "Inferiore"
        RibbonMarginInf.LabelWidth = 50
        RibbonMarginInf.Name = "RibbonMarginInf"
        RibbonMarginInf.Tag = "MarginInferiore"
        RibbonMarginInf.Value = New Decimal(New Integer() {2, 0, 0, 0})
        ' 
        ' RibbonSeparator8
        ' 
        RibbonSeparator8.Name = "RibbonSeparator8"
        ' 
        ' RibbonMarginSin
        ' 
        RibbonMarginSin.DecimalPlaces = 1
        RibbonMarginSin.Format = "0.0"
        RibbonMarginSin.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        RibbonMarginSin.Label = "Sinistro"
        RibbonMarginSin.LabelWidth = 50
        RibbonMarginSin.Name = "RibbonMarginSin"
        RibbonMarginSin.Tag = "MIentroSinistro"
        RibbonMarginSin.Value = New Decimal(New Integer() {2, 0, 0, 0})
        ' 
        ' RibbonMarginDx
        ' 
        RibbonMarginDx.DecimalPlaces = 1
        RibbonMarginDx.Format = "0.0"
        RibbonMarginDx.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        RibbonMarginDx.Label = "Destro"
        RibbonMarginDx.LabelWidth = 50
        RibbonMarginDx.Name = "RibbonMarginDx"
        RibbonMarginDx.Tag = "MIentroDestra"
        RibbonMarginDx.Value = New Decimal(New Integer() {2, 0, 0, 0})
        ' 
        ' RibbonGroup13
        ' 
        RibbonGroup13.Items.Add(RibbonLabel3)
        RibbonGroup13.Items.Add(RibbonRientroSin)
        RibbonGroup13.Items.Add(RibbonRientroDx)
        RibbonGroup13.Items.Add(RibbonSeparator12)
        RibbonGroup13.Items.Add(RibbonLabel4)
        RibbonGroup13.Items.Add(RibbonspaziaturaSup)
        RibbonGroup13.Items.Add(RibbonspaziaturaInf)
        RibbonGroup13.Name = "RibbonGroup13"
        RibbonGroup13.Tag = "Paragrafo"
        RibbonGroup13.Text = "Paragrafo"
        ' 
        ' RibbonLabel3
        ' 
        RibbonLabel3.Name = "RibbonLabel3"
        RibbonLabel3.Tag = "RientroRighello"
        RibbonLabel3.Text = "Rientro"
        ' 
        ' RibbonRientroSin
        ' 
        RibbonRientroSin.Format = "0.00"
        RibbonRientroSin.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonRientroSin.IconSet"), Image)))
        RibbonRientroSin.Label = "Sinistro"
        RibbonRientroSin.LabelWidth = 50
        RibbonRientroSin.Name = "RibbonRientroSin"
        RibbonRientroSin.Tag = "MIentroSinistro"
        RibbonRientroSin.Value = New Decimal(New Integer() {0, 0, 0, 0})
        ' 
        ' RibbonRientroDx
        ' 
        RibbonRientroDx.Format = "0.00"
        RibbonRientroDx.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonRientroDx.IconSet"), Image)))
        RibbonRientroDx.Label = "Destro"
        RibbonRientroDx.LabelWidth = 50
        RibbonRientroDx.Name = "RibbonRientroDx"
        RibbonRientroDx.Tag = "MIentroDestra"
        RibbonRientroDx.Value = New Decimal(New Integer() {0, 0, 0, 0})
        ' 
        ' RibbonSeparator12
        ' 
        RibbonSeparator12.Name = "RibbonSeparator12"
        ' 
        ' RibbonLabel4
        ' 
        RibbonLabel4.Name = "RibbonLabel4"
        RibbonLabel4.Tag = "IntervalloRighello"
        RibbonLabel4.Text = "Spaziatura"
        ' 
        ' RibbonspaziaturaSup
        ' 
        RibbonspaziaturaSup.Format = "0.00"
        RibbonspaziaturaSup.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonspaziaturaSup.IconSet"), Image)))
        RibbonspaziaturaSup.Label = "Prima"
        RibbonspaziaturaSup.LabelWidth = 50
        RibbonspaziaturaSup.Name = "RibbonspaziaturaSup"
        RibbonspaziaturaSup.Tag = "Spaziaturaprecedente"
        RibbonspaziaturaSup.Value = New Decimal(New Integer() {0, 0, 0, 0})
        ' 
        ' RibbonspaziaturaInf
        ' 
        RibbonspaziaturaInf.Format = "0.00"
        RibbonspaziaturaInf.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonspaziaturaInf.IconSet"), Image)))
        RibbonspaziaturaInf.Label = "Dopo"
        RibbonspaziaturaInf.LabelWidth = 50
        RibbonspaziaturaInf.Name = "RibbonspaziaturaInf"
        RibbonspaziaturaInf.Tag = "Spaziaturasuccessiva"
        RibbonspaziaturaInf.Value = New Decimal(New Integer() {0, 0, 0, 0})
        ' 
        ' RibbonTab2
        ' 
        RibbonTab2.Groups.Add(RibbonGroup10)
        RibbonTab2.Groups.Add(RibbonGroup11)
        RibbonTab2.Groups.Add(RibbonGroup1)
        RibbonTab2.Name = "RibbonTab2"
        RibbonTab2.Tag = "MaskVisualizza"
        RibbonTab2.Text = "Visualizza"
        ' 
        ' RibbonGroup10
        ' 
        RibbonGroup10.Items.Add(ButtonPaginaIntera)
        RibbonGroup10.Items.Add(ButtonLayStampa)
        RibbonGroup10.Items.Add(ButtonIntestazionePiepagina)
        RibbonGroup10.Items.Add(ButtonFooter)
        RibbonGroup10.Name = "RibbonGroup10"
        RibbonGroup10.Tag = "Visualizzazioni documento"
        RibbonGroup10.Text = "Visualizzazioni documento"
        ' 
        ' ButtonPaginaIntera
        ' 
        ButtonPaginaIntera.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonPaginaIntera.IconSet"), Image)))
        ButtonPaginaIntera.Name = "ButtonPaginaIntera"
        ButtonPaginaIntera.Tag = "METODO"
        ButtonPaginaIntera.Text = "Pagina intera"
        ' 
        ' ButtonLayStampa
        ' 
        ButtonLayStampa.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("ButtonLayStampa.IconSet"), Image)))
        ButtonLayStampa.Name = "ButtonLayStampa"
        ButtonLayStampa.Tag = "AGGIUNGI a COMANDO"
        ButtonLayStampa.Text = "Layout di stampa"
        ' 
        ' ButtonIntestazionePiepagina
        ' 
        ButtonIntestazionePiepagina.Name = "ButtonIntestazionePiepagina"
        ButtonIntestazionePiepagina.Tag = "METODO"
        ButtonIntestazionePiepagina.Text = "Intestazione e piè di pagina"
        ' 
        ' ButtonFooter
        ' 
        ButtonFooter.Name = "ButtonFooter"
        ButtonFooter.Tag = "Statistiche"
        ButtonFooter.Text = "Footer"
        ' 
        ' RibbonGroup11
        ' 
        RibbonGroup11.Items.Add(RibbonBarraDiStato)
        RibbonGroup11.Items.Add(RibbonRighello)
        RibbonGroup11.Name = "RibbonGroup11"
        RibbonGroup11.Tag = "CESpessore"
        RibbonGroup11.Text = "Mostra"
        ' 
        ' RibbonBarraDiStato
        ' 
        RibbonBarraDiStato.Name = "RibbonBarraDiStato"
        RibbonBarraDiStato.Tag = "ShowHideStatus"
        RibbonBarraDiStato.Text = "Barra di stato"
        ' 
        ' RibbonRighello
        ' 
        RibbonRighello.Checked = True
        RibbonRighello.Name = "RibbonRighello"
        RibbonRighello.Tag = "ShowHideRuler"
        RibbonRighello.Text = "Righello"
        ' 
        ' RibbonGroup1
        ' 
        RibbonGroup1.Items.Add(RibbonZoom100)
        RibbonGroup1.Items.Add(RibbonSeparator4)
        RibbonGroup1.Items.Add(RibbonZoom)
        RibbonGroup1.Items.Add(RibbonSeparator5)
        RibbonGroup1.Items.Add(RibbonToolBar3)
        RibbonGroup1.Items.Add(ZoomTracker)
        RibbonGroup1.Name = "RibbonGroup1"
        RibbonGroup1.Tag = "MaskVisualizza"
        RibbonGroup1.Text = "Visualizza"
        ' 
        ' RibbonZoom100
        ' 
        RibbonZoom100.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonZoom100.IconSet"), Image)))
        RibbonZoom100.Name = "RibbonZoom100"
        RibbonZoom100.Tag = "Zoom100"
        RibbonZoom100.Text = "100%"
        ' 
        ' RibbonSeparator4
        ' 
        RibbonSeparator4.Name = "RibbonSeparator4"
        ' 
        ' RibbonZoom
        ' 
        RibbonZoom.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(32, 32), Color.Transparent, CType(resources.GetObject("RibbonZoom.IconSet"), Image)))
        RibbonZoom.Name = "RibbonZoom"
        RibbonZoom.Tag = "Zoom"
        RibbonZoom.Text = "100%"
        ' 
        ' RibbonSeparator5
        ' 
        RibbonSeparator5.Name = "RibbonSeparator5"
        ' 
        ' RibbonToolBar3
        ' 
        RibbonToolBar3.Name = "RibbonToolBar3"
        ' 
        ' ZoomTracker
        ' 
        ZoomTracker.Maximum = 400
        ZoomTracker.Minimum = 10
        ZoomTracker.Name = "ZoomTracker"
        ZoomTracker.Value = 100
        ' 
        ' TabTabella_
        ' 
        TabTabella_.Groups.Add(RibbonGroup2)
        TabTabella_.Groups.Add(RibbonGroup3)
        TabTabella_.Groups.Add(RibbonGroup4)
        TabTabella_.Groups.Add(RibbonGroup5)
        TabTabella_.Groups.Add(RibbonGroup6)
        TabTabella_.Name = "TabTabella_"
        TabTabella_.Tag = "TABELLA"
        TabTabella_.Text = "Tabella"
        TabTabella_.Visible = False
        ' 
        ' RibbonGroup2
        ' 
        RibbonGroup2.Items.Add(ButtonSelTabella)
        RibbonGroup2.Items.Add(ButtonSelRiga)
        RibbonGroup2.Items.Add(ButtonSelCella)
        RibbonGroup2.Name = "RibbonGroup2"
        RibbonGroup2.Tag = "SELEZIONE"
        RibbonGroup2.Text = "Seleziona"
        ' 
        ' ButtonSelTabella
        ' 
        ButtonSelTabella.Name = "ButtonSelTabella"
        ButtonSelTabella.Tag = "SelezionaTabella"
        ButtonSelTabella.Text = "Tabella"
        ' 
        ' ButtonSelRiga
        ' 
        ButtonSelRiga.Name = "ButtonSelRiga"
        ButtonSelRiga.Text = "Riga"
        ' 
        ' ButtonSelCella
        ' 
        ButtonSelCella.Name = "ButtonSelCella"
        ButtonSelCella.Tag = "SelezionaCella"
        ButtonSelCella.Text = "Cella"
        ' 
        ' RibbonGroup3
        ' 
        RibbonGroup3.Items.Add(ButtonEliminaTabella)
        RibbonGroup3.Items.Add(ButtonEliminaRiga)
        RibbonGroup3.Items.Add(ButtonEliminaColonna)
        RibbonGroup3.Name = "RibbonGroup3"
        RibbonGroup3.Tag = "Elimina"
        RibbonGroup3.Text = "Elimina"
        ' 
        ' ButtonEliminaTabella
        ' 
        ButtonEliminaTabella.Name = "ButtonEliminaTabella"
        ButtonEliminaTabella.Tag = "EliminaTabella"
        ButtonEliminaTabella.Text = "Tabella"
        ' 
        ' ButtonEliminaRiga
        ' 
        ButtonEliminaRiga.Name = "ButtonEliminaRiga"
        ButtonEliminaRiga.Tag = "cancelRow"
        ButtonEliminaRiga.Text = "Riga"
        ' 
        ' ButtonEliminaColonna
        ' 
        ButtonEliminaColonna.Name = "ButtonEliminaColonna"
        ButtonEliminaColonna.Tag = "EliminaColonna"
        ButtonEliminaColonna.Text = "Colonna"
        ' 
        ' RibbonGroup4
        ' 
        RibbonGroup4.Items.Add(ButtonInsColonnaSx)
        RibbonGroup4.Items.Add(ButtonInsColonnaDx)
        RibbonGroup4.Items.Add(RibbonLabel1)
        RibbonGroup4.Items.Add(ButtonInsRigaUP)
        RibbonGroup4.Items.Add(ButtonInsertRigaDown)
        RibbonGroup4.Items.Add(RibbonLabel2)
        RibbonGroup4.Name = "RibbonGroup4"
        RibbonGroup4.Tag = "INSERISCI"
        RibbonGroup4.Text = "Inserisci"
        ' 
        ' ButtonInsColonnaSx
        ' 
        ButtonInsColonnaSx.Name = "ButtonInsColonnaSx"
        ButtonInsColonnaSx.Tag = "btnInsColonnaSx"
        ButtonInsColonnaSx.Text = "Inserisci a sinistra"
        ' 
        ' ButtonInsColonnaDx
        ' 
        ButtonInsColonnaDx.Name = "ButtonInsColonnaDx"
        ButtonInsColonnaDx.Tag = "btnInsColonnaDx"
        ButtonInsColonnaDx.Text = "Inserisci a dertra"
        ' 
        ' RibbonLabel1
        ' 
        RibbonLabel1.Name = "RibbonLabel1"
        ' 
        ' ButtonInsRigaUP
        ' 
        ButtonInsRigaUP.Name = "ButtonInsRigaUP"
        ButtonInsRigaUP.Tag = "btnInsRigaUP"
        ButtonInsRigaUP.Text = "Inserisci sopra"
        ' 
        ' ButtonInsertRigaDown
        ' 
        ButtonInsertRigaDown.Name = "ButtonInsertRigaDown"
        ButtonInsertRigaDown.Tag = "GridTable"
        ButtonInsertRigaDown.Text = "Inserisci sotto"
        ' 
        ' RibbonLabel2
        ' 
        RibbonLabel2.Name = "RibbonLabel2"
        ' 
        ' RibbonGroup5
        ' 
        RibbonGroup5.Items.Add(ToggleGriglia)
        RibbonGroup5.Name = "RibbonGroup5"
        RibbonGroup5.Tag = "VISUALIZZA"
        RibbonGroup5.Text = "Mostra"
        ' 
        ' ToggleGriglia
        ' 
        ToggleGriglia.Name = "ToggleGriglia"
        ToggleGriglia.Tag = "GridTable"
        ToggleGriglia.Text = "Griglia"
        ' 
        ' RibbonGroup6
        ' 
        RibbonGroup6.Items.Add(RibbonButton3)
        RibbonGroup6.Name = "RibbonGroup6"
        RibbonGroup6.Tag = "PROPRIETA"
        RibbonGroup6.Text = "Proprietà tabella"
        ' 
        ' RibbonButton3
        ' 
        RibbonButton3.Name = "RibbonButton3"
        RibbonButton3.Tag = "XXXXXXXX"
        RibbonButton3.Text = "Proprieta"
        ' 
        ' RibbonTopToolBar1
        ' 
        RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        ' 
        ' C1ThemeController1
        ' 
        ' 
        ' C1StatusBar1
        ' 
        C1StatusBar1.LeftPaneItems.Add(RibbonLabelPage)
        C1StatusBar1.Location = New Point(0, 774)
        C1StatusBar1.Margin = New Padding(4, 3, 4, 3)
        C1StatusBar1.Name = "C1StatusBar1"
        C1StatusBar1.RightPaneItems.Add(RibbonLayout)
        C1StatusBar1.RightPaneItems.Add(RibbonBozza)
        C1StatusBar1.RightPaneItems.Add(RibbonWeb)
        C1StatusBar1.RightPaneItems.Add(RibbonLabelZoom)
        C1StatusBar1.RightPaneItems.Add(RibbonZoomTracker)
        C1StatusBar1.RightPaneItems.Add(RibbonSeparator13)
        C1StatusBar1.RightPaneItems.Add(RibbonButton4)
        C1StatusBar1.RightPaneItems.Add(RibbonSeparator3)
        C1StatusBar1.Size = New Size(1465, 22)
        C1ThemeController1.SetTheme(C1StatusBar1, "(none)")
        C1ThemeController2.SetTheme(C1StatusBar1, "ShinyCT")
        ' 
        ' RibbonLabelPage
        ' 
        RibbonLabelPage.MaxTextWidth = 15
        RibbonLabelPage.MinTextWidth = 15
        RibbonLabelPage.Name = "RibbonLabelPage"
        RibbonLabelPage.Text = "Page: 1/1"
        ' 
        ' RibbonLayout
        ' 
        RibbonLayout.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonLayout.IconSet"), Image)))
        RibbonLayout.Name = "RibbonLayout"
        RibbonLayout.Text = "Layout"
        ' 
        ' RibbonBozza
        ' 
        RibbonBozza.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonBozza.IconSet"), Image)))
        RibbonBozza.Name = "RibbonBozza"
        RibbonBozza.Text = "Layout"
        ' 
        ' RibbonWeb
        ' 
        RibbonWeb.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New Size(16, 16), Color.Transparent, CType(resources.GetObject("RibbonWeb.IconSet"), Image)))
        RibbonWeb.Name = "RibbonWeb"
        RibbonWeb.Text = "Layout"
        ' 
        ' RibbonLabelZoom
        ' 
        RibbonLabelZoom.Name = "RibbonLabelZoom"
        RibbonLabelZoom.Text = "100%"
        ' 
        ' RibbonZoomTracker
        ' 
        RibbonZoomTracker.Maximum = 400
        RibbonZoomTracker.Minimum = 10
        RibbonZoomTracker.Name = "RibbonZoomTracker"
        RibbonZoomTracker.Value = 10
        ' 
        ' RibbonSeparator13
        ' 
        RibbonSeparator13.Name = "RibbonSeparator13"
        ' 
        ' RibbonButton4
        ' 
        RibbonButton4.Name = "RibbonButton4"
        RibbonButton4.Text = "100%"
        ' 
        ' RibbonSeparator3
        ' 
        RibbonSeparator3.Name = "RibbonSeparator3"
        ' 
        ' Timer1
        ' 
        Timer1.Enabled = True
        ' 
        ' NotifyIcon1
        ' 
        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
        NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), Icon)
        NotifyIcon1.Visible = True
        ' 
        ' FormOutput
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1465, 796)
        Controls.Add(SplitContainer1)
        Controls.Add(RulerBar1)
        Controls.Add(StatusBar1)
        Controls.Add(RulerBar2)
        Controls.Add(Ribbon)
        Controls.Add(C1StatusBar1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4, 3, 4, 3)
        Name = "FormOutput"
        C1ThemeController1.SetTheme(Me, "(none)")
        C1ThemeController2.SetTheme(Me, "ShinyCT")
        TopMost = True
        ContextMenuStrip1.ResumeLayout(False)
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        C1ToolBar1.ResumeLayout(False)
        CType(C1CommandHolder1, ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStrip2.ResumeLayout(False)
        CType(Ribbon, ComponentModel.ISupportInitialize).EndInit()
        CType(C1ThemeController1, ComponentModel.ISupportInitialize).EndInit()
        CType(C1StatusBar1, ComponentModel.ISupportInitialize).EndInit()
        CType(C1ThemeController2, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
