' The ribbon, status bar and tab area of the main window (the designer part MDIFORM1.NewAndDispose.vb's New calls).
Partial Class MDIFORM1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RibbonSeparator25 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RbTVista3D = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator33 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RBModello3D = New C1.Win.Ribbon.RibbonButton()
        Me.RBVisualizzaCoordinate = New C1.Win.Ribbon.RibbonButton()
        Me.RbAssiRiferimento = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator34 = New C1.Win.Ribbon.RibbonSeparator()
        Me.PaneStrumenti = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator35 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator36 = New C1.Win.Ribbon.RibbonSeparator()
        Me.Panegrid = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator171 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator37 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonButton16 = New C1.Win.Ribbon.RibbonButton()
        Me.RbApriCartellaPrinxcipale = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonProgressBar1 = New C1.Win.Ribbon.RibbonProgressBar()
        Me.RibbonButton8 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator38 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonButton9 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator39 = New C1.Win.Ribbon.RibbonSeparator()
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RibbonSeparator40 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator30 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonGroup3 = New C1.Win.Ribbon.RibbonGroup()
        Me.RB_AutoLearning = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonToggleButton1 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonGroup13 = New C1.Win.Ribbon.RibbonGroup()
        Me.RTB_ElaborazioneRIdotta = New C1.Win.Ribbon.RibbonToggleButton()
        Me.C1StatusBar1 = New C1.Win.Ribbon.C1StatusBar()
        Me.RibbonLabelCounter = New C1.Win.Ribbon.RibbonLabel()
        Me.TXTCOORD = New C1.Win.Ribbon.RibbonTextBox()
        Me.TXTINFO = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator9 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator12 = New C1.Win.Ribbon.RibbonSeparator()
        Me.PaneInfoPrinter = New C1.Win.Ribbon.RibbonButton()
        Me.Panelanguage = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator15 = New C1.Win.Ribbon.RibbonSeparator()
        Me.PaneHelp = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator16 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator18 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator17 = New C1.Win.Ribbon.RibbonSeparator()
        Me.TabForms = New ClosableTabControl()
        Me.PaneInformazioniVersione = New C1.Win.Ribbon.RibbonButton()
        Me.PaneInformazioniVersioneWarning = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTab7 = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup9 = New C1.Win.Ribbon.RibbonGroup()
        Me.cc = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup11 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonButton46 = New C1.Win.Ribbon.RibbonButton()
        Me.CercaAggiornamenti = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup12 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonButton48 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButtonElreVan = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton49 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTabPreferenze = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup8 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonButton42 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup10 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonButton43 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton44 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTab5 = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup7 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonButton35 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton36 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton37 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton39 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton38 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton40 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton41 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTabDraw = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup6 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonSplitButton3 = New C1.Win.Ribbon.RibbonSplitButton()
        Me.RibbonButtonImportaRaster = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTab3 = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup5 = New C1.Win.Ribbon.RibbonGroup()
        Me.Rbgriglia = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButton15 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton17 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton18 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton19 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton20 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButtonZoomD = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton22 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton23 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTab2 = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup4 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonButton11 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton12 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton13 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton14 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTab1 = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup1 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonButton1 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton2 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSplitButton1 = New C1.Win.Ribbon.RibbonButton()
        Me.Salva = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton4 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonButton3 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup2 = New C1.Win.Ribbon.RibbonGroup()
        Me.RB_Strumenti = New C1.Win.Ribbon.RibbonButton()
        Me.RB_CorrelazioniDaUsare = New C1.Win.Ribbon.RibbonButton()
        Me.RTB_Litologia = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RB_CorrispLitolColpi = New C1.Win.Ribbon.RibbonButton()
        Me.RBLocalizzaMappa = New C1.Win.Ribbon.RibbonButton()
        Me.RG_ElaborazioneStatistica = New C1.Win.Ribbon.RibbonGroup()
        Me.ComboNspt = New C1.Win.Ribbon.RibbonComboBox()
        Me.RG_GestioneProve = New C1.Win.Ribbon.RibbonGroup()
        Me.RTBGestioneProve = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonColorPicker2 = New C1.Win.Ribbon.RibbonColorPicker()
        Me.RibbonToolBar4 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator3 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator31 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator32 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonButtonSelect = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonDist = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonLinea = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonCerchio = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonInserisciTesto = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonQuotaOrto = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonQuotaInlcinata = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonPolilinea = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonTaglia = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonCalibraRaster = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonButtonCancellaRaster = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator4 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator51 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator52 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator5 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RbTracciaSezione = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator11 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator10 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator8 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator6 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator7 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator13 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator19 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator21 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator20 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator14 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RLeftNuovo = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftApri = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftSalva = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftSalva_nome = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftImporta_file = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftEsporta_ags = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftImporta_ags = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftAnteprima_stampa = New C1.Win.Ribbon.RibbonButton()
        Me.RLeftEsci = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator22 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator23 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator24 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator28 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator29 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator27 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator26 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSeparator251 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonSplitButton11 = New C1.Win.Ribbon.RibbonButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabForms.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1184, 154)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab1)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab2)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab3)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTabDraw)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab5)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTabPreferenze)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab7)
        Me.C1Ribbon1.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftNuovo)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftApri)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator22)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftSalva)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftSalva_nome)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator23)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftImporta_file)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftImporta_ags)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftEsporta_ags)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator24)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftAnteprima_stampa)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator28)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RLeftEsci)
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RLeftNuovo.Name = "RLeftNuovo"
        Me.RLeftNuovo.Tag = "211"
        Me.RLeftApri.Name = "RLeftApri"
        Me.RLeftApri.Tag = "212"
        Me.RibbonSeparator22.Name = "RibbonSeparator22"
        Me.RLeftSalva.Name = "RLeftSalva"
        Me.RLeftSalva.Tag = "213"
        Me.RLeftSalva_nome.Name = "RLeftSalva_nome"
        Me.RLeftSalva_nome.Tag = "214"
        Me.RibbonSeparator23.Name = "RibbonSeparator23"
        Me.RLeftImporta_file.Name = "RLeftImporta_file"
        Me.RLeftImporta_file.Tag = "3098"
        Me.RLeftImporta_ags.Name = "RLeftImporta_ags"
        Me.RLeftImporta_ags.Tag = "3118"
        Me.RLeftEsporta_ags.Name = "RLeftEsporta_ags"
        Me.RLeftEsporta_ags.Tag = "3116"
        Me.RibbonSeparator24.Name = "RibbonSeparator24"
        Me.RLeftAnteprima_stampa.Name = "RLeftAnteprima_stampa"
        Me.RLeftAnteprima_stampa.Tag = "217"
        Me.RibbonSeparator28.Name = "RibbonSeparator28"
        Me.RLeftEsci.Name = "RLeftEsci"
        Me.RLeftEsci.Tag = "221"
        Me.RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        Me.RibbonQat1.Name = "RibbonQat1"
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup1)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup2)
        Me.RibbonTab1.Groups.Add(Me.RG_ElaborazioneStatistica)
        Me.RibbonTab1.Groups.Add(Me.RG_GestioneProve)
        Me.RibbonTab1.Name = "RibbonTab1"
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Items.Add(Me.RibbonButton1)
        Me.RibbonGroup1.Items.Add(Me.RibbonSplitButton1)
        Me.RibbonGroup1.Items.Add(Me.RbApriCartellaPrinxcipale)
        Me.RibbonGroup1.Items.Add(Me.RibbonSeparator2)
        Me.RibbonGroup1.Items.Add(Me.Salva)
        Me.RibbonGroup1.Items.Add(Me.RibbonButton2)
        Me.RibbonGroup1.Items.Add(Me.RibbonSeparator4)
        Me.RibbonGroup1.Items.Add(Me.RibbonButton4)
        Me.RibbonGroup1.Items.Add(Me.RibbonButton3)
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonButton1.Name = "RibbonButton1"
        Me.RibbonButton1.Tag = "211"
        Me.RibbonSplitButton1.Name = "RibbonSplitButton1"
        Me.RibbonSplitButton1.Tag = "212"
        Me.RbApriCartellaPrinxcipale.Name = "RbApriCartellaPrinxcipale"
        Me.RbApriCartellaPrinxcipale.Tag = "3131"
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        Me.Salva.Name = "Salva"
        Me.Salva.Tag = "213"
        Me.RibbonButton2.Name = "RibbonButton2"
        Me.RibbonButton2.Tag = "214"
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        Me.RibbonButton4.Name = "RibbonButton4"
        Me.RibbonButton4.Tag = "3098"
        Me.RibbonButton3.Name = "RibbonButton3"
        Me.RibbonButton3.Tag = "234"
        '
        'RibbonGroup2
        '
        Me.RibbonGroup2.Items.Add(Me.RB_Strumenti)
        Me.RibbonGroup2.Items.Add(Me.RB_CorrelazioniDaUsare)
        Me.RibbonGroup2.Items.Add(Me.RibbonSplitButton11)
        Me.RibbonGroup2.Items.Add(Me.RibbonSeparator6)
        Me.RibbonGroup2.Items.Add(Me.RTB_Litologia)
        Me.RibbonGroup2.Items.Add(Me.RB_CorrispLitolColpi)
        Me.RibbonGroup2.Items.Add(Me.RibbonSeparator8)
        Me.RibbonGroup2.Items.Add(Me.RBLocalizzaMappa)
        Me.RibbonGroup2.Items.Add(Me.RBVisualizzaCoordinate)
        Me.RibbonGroup2.Items.Add(Me.RbTracciaSezione)
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.RB_Strumenti.Name = "RB_Strumenti"
        Me.RB_Strumenti.Tag = "332"
        Me.RB_CorrelazioniDaUsare.Name = "RB_CorrelazioniDaUsare"
        Me.RB_CorrelazioniDaUsare.Tag = "352"
        Me.RibbonSplitButton11.Name = "RibbonSplitButton11"
        Me.RibbonSplitButton11.Tag = "353"
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        Me.RTB_Litologia.Name = "RTB_Litologia"
        Me.RTB_Litologia.Tag = "351"
        Me.RB_CorrispLitolColpi.Name = "RB_CorrispLitolColpi"
        Me.RB_CorrispLitolColpi.Tag = "670"
        Me.RibbonSeparator8.Name = "RibbonSeparator8"
        Me.RBLocalizzaMappa.Name = "RBLocalizzaMappa"
        Me.RBLocalizzaMappa.Tag = "275"
        Me.RBVisualizzaCoordinate.Name = "RBVisualizzaCoordinate"
        Me.RBVisualizzaCoordinate.Tag = "3036"
        Me.RbTracciaSezione.Name = "RbTracciaSezione"
        Me.RbTracciaSezione.Tag = "880"
        '
        'RG_ElaborazioneStatistica
        '
        Me.RG_ElaborazioneStatistica.Items.Add(Me.ComboNspt)
        Me.RG_ElaborazioneStatistica.Name = "RG_ElaborazioneStatistica"
        Me.ComboNspt.Name = "ComboNspt"
        '
        'RG_GestioneProve
        '
        Me.RG_GestioneProve.Items.Add(Me.RTBGestioneProve)
        Me.RG_GestioneProve.Name = "RG_GestioneProve"
        Me.RTBGestioneProve.Name = "RTBGestioneProve"
        Me.RTBGestioneProve.Tag = "355"
        '
        'RibbonTab2
        '
        Me.RibbonTab2.Groups.Add(Me.RibbonGroup4)
        Me.RibbonTab2.Name = "RibbonTab2"
        '
        'RibbonGroup4
        '
        Me.RibbonGroup4.Items.Add(Me.RibbonButton11)
        Me.RibbonGroup4.Items.Add(Me.RibbonButton13)
        Me.RibbonGroup4.Items.Add(Me.RibbonSeparator10)
        Me.RibbonGroup4.Items.Add(Me.RibbonButton14)
        Me.RibbonGroup4.Items.Add(Me.RibbonButton12)
        Me.RibbonGroup4.Name = "RibbonGroup4"
        Me.RibbonButton11.Name = "RibbonButton11"
        Me.RibbonButton11.Tag = "223"
        Me.RibbonButton13.Name = "RibbonButton13"
        Me.RibbonButton13.Tag = "335"
        Me.RibbonSeparator10.Name = "RibbonSeparator10"
        Me.RibbonButton14.Name = "RibbonButton14"
        Me.RibbonButton14.Tag = "224"
        Me.RibbonButton12.Name = "RibbonButton12"
        Me.RibbonButton12.Tag = "222"
        '
        'RibbonTab3
        '
        Me.RibbonTab3.Groups.Add(Me.RibbonGroup5)
        Me.RibbonTab3.Name = "RibbonTab3"
        '
        'RibbonGroup5
        '
        Me.RibbonGroup5.Items.Add(Me.Rbgriglia)
        Me.RibbonGroup5.Items.Add(Me.RibbonSeparator11)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton15)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton17)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton18)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton19)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton20)
        Me.RibbonGroup5.Items.Add(Me.RibbonButtonZoomD)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton22)
        Me.RibbonGroup5.Items.Add(Me.RibbonSeparator5)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton23)
        Me.RibbonGroup5.Items.Add(Me.RibbonSeparator51)
        Me.RibbonGroup5.Items.Add(Me.RbAssiRiferimento)
        Me.RibbonGroup5.Items.Add(Me.RibbonSeparator7)
        Me.RibbonGroup5.Items.Add(Me.RbTVista3D)
        Me.RibbonGroup5.Items.Add(Me.RibbonSeparator25)
        Me.RibbonGroup5.Items.Add(Me.RBModello3D)
        Me.RibbonGroup5.Name = "RibbonGroup5"
        Me.Rbgriglia.Name = "Rbgriglia"
        Me.Rbgriglia.Tag = "871"
        Me.RibbonSeparator11.Name = "RibbonSeparator11"
        Me.RibbonButton15.Name = "RibbonButton15"
        Me.RibbonButton15.Tag = "230"
        Me.RibbonButton17.Name = "RibbonButton17"
        Me.RibbonButton17.Tag = "231"
        Me.RibbonButton18.Name = "RibbonButton18"
        Me.RibbonButton18.Tag = "270"
        Me.RibbonButton19.Name = "RibbonButton19"
        Me.RibbonButton19.Tag = "272"
        Me.RibbonButton20.Name = "RibbonButton20"
        Me.RibbonButton20.Tag = "273"
        Me.RibbonButtonZoomD.Name = "RibbonButtonZoomD"
        Me.RibbonButtonZoomD.Tag = "271"
        Me.RibbonButton22.Name = "RibbonButton22"
        Me.RibbonButton22.Tag = "330"
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        Me.RibbonButton23.Name = "RibbonButton23"
        Me.RibbonButton23.Tag = "331"
        Me.RibbonSeparator51.Name = "RibbonSeparator51"
        Me.RbAssiRiferimento.Name = "RbAssiRiferimento"
        Me.RibbonSeparator7.Name = "RibbonSeparator7"
        Me.RbTVista3D.Name = "RbTVista3D"
        Me.RibbonSeparator25.Name = "RibbonSeparator25"
        Me.RBModello3D.Name = "RBModello3D"
        Me.RBModello3D.Tag = "3105"
        '
        'RibbonTabDraw
        '
        Me.RibbonTabDraw.Groups.Add(Me.RibbonGroup6)
        Me.RibbonTabDraw.Name = "RibbonTabDraw"
        '
        'RibbonGroup6
        '
        Me.RibbonGroup6.Items.Add(Me.RibbonSplitButton3)
        Me.RibbonGroup6.Items.Add(Me.RibbonSeparator3)
        Me.RibbonGroup6.Items.Add(Me.RibbonToolBar4)
        Me.RibbonGroup6.Items.Add(Me.RibbonSeparator31)
        Me.RibbonGroup6.Items.Add(Me.RibbonButtonImportaRaster)
        Me.RibbonGroup6.Items.Add(Me.RibbonButtonCalibraRaster)
        Me.RibbonGroup6.Items.Add(Me.RibbonButtonCancellaRaster)
        Me.RibbonGroup6.Items.Add(Me.RibbonSeparator37)
        Me.RibbonGroup6.Items.Add(Me.RibbonButton16)
        Me.RibbonGroup6.Name = "RibbonGroup6"
        '
        'RibbonSplitButton3
        '
        Me.RibbonSplitButton3.Items.Add(Me.RibbonColorPicker2)
        Me.RibbonSplitButton3.Name = "RibbonSplitButton3"
        Me.RibbonColorPicker2.Name = "RibbonColorPicker2"
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'RibbonToolBar4
        '
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonSelect)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonDist)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonLinea)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonCerchio)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonPolilinea)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonInserisciTesto)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonQuotaOrto)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonQuotaInlcinata)
        Me.RibbonToolBar4.Items.Add(Me.RibbonButtonTaglia)
        Me.RibbonToolBar4.Name = "RibbonToolBar4"
        Me.RibbonButtonSelect.Name = "RibbonButtonSelect"
        Me.RibbonButtonSelect.Tag = "5013"
        Me.RibbonButtonDist.Name = "RibbonButtonDist"
        Me.RibbonButtonDist.Tag = "488"
        Me.RibbonButtonLinea.Name = "RibbonButtonLinea"
        Me.RibbonButtonLinea.Tag = "3061"
        Me.RibbonButtonCerchio.Name = "RibbonButtonCerchio"
        Me.RibbonButtonCerchio.Tag = "3060"
        Me.RibbonButtonPolilinea.Name = "RibbonButtonPolilinea"
        Me.RibbonButtonPolilinea.Tag = "360"
        Me.RibbonButtonInserisciTesto.Name = "RibbonButtonInserisciTesto"
        Me.RibbonButtonInserisciTesto.Tag = "297"
        Me.RibbonButtonQuotaOrto.Name = "RibbonButtonQuotaOrto"
        Me.RibbonButtonQuotaOrto.Tag = "358"
        Me.RibbonButtonQuotaInlcinata.Name = "RibbonButtonQuotaInlcinata"
        Me.RibbonButtonQuotaInlcinata.Tag = "359"
        Me.RibbonButtonTaglia.Name = "RibbonButtonTaglia"
        Me.RibbonSeparator31.Name = "RibbonSeparator31"
        Me.RibbonButtonImportaRaster.Name = "RibbonButtonImportaRaster"
        Me.RibbonButtonImportaRaster.Tag = "362"
        Me.RibbonButtonCalibraRaster.Name = "RibbonButtonCalibraRaster"
        Me.RibbonButtonCalibraRaster.Tag = "669"
        Me.RibbonButtonCancellaRaster.Name = "RibbonButtonCancellaRaster"
        Me.RibbonButtonCancellaRaster.Tag = "364"
        Me.RibbonSeparator37.Name = "RibbonSeparator37"
        Me.RibbonButton16.Name = "RibbonButton16"
        Me.RibbonButton16.Tag = "672"
        '
        'RibbonTab5
        '
        Me.RibbonTab5.Groups.Add(Me.RibbonGroup7)
        Me.RibbonTab5.Groups.Add(Me.RibbonGroup13)
        Me.RibbonTab5.Name = "RibbonTab5"
        '
        'RibbonGroup7
        '
        Me.RibbonGroup7.Items.Add(Me.RibbonButton35)
        Me.RibbonGroup7.Items.Add(Me.RibbonSeparator33)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton36)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton37)
        Me.RibbonGroup7.Items.Add(Me.RibbonSeparator13)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton38)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton39)
        Me.RibbonGroup7.Items.Add(Me.RibbonSeparator19)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton40)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton41)
        Me.RibbonGroup7.Items.Add(Me.RibbonSeparator39)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton9)
        Me.RibbonGroup7.Name = "RibbonGroup7"
        Me.RibbonButton35.Name = "RibbonButton35"
        Me.RibbonButton35.Tag = "947"
        Me.RibbonSeparator33.Name = "RibbonSeparator33"
        Me.RibbonButton36.Name = "RibbonButton36"
        Me.RibbonButton36.Tag = "3062"
        Me.RibbonButton37.Name = "RibbonButton37"
        Me.RibbonButton37.Tag = "3067"
        Me.RibbonSeparator13.Name = "RibbonSeparator13"
        Me.RibbonButton38.Name = "RibbonButton38"
        Me.RibbonButton38.Tag = "365"
        Me.RibbonButton39.Name = "RibbonButton39"
        Me.RibbonButton39.Tag = "219"
        Me.RibbonSeparator19.Name = "RibbonSeparator19"
        Me.RibbonButton40.Name = "RibbonButton40"
        Me.RibbonButton40.Tag = "3124"
        Me.RibbonButton41.Name = "RibbonButton41"
        Me.RibbonButton41.Tag = "3125"
        Me.RibbonSeparator39.Name = "RibbonSeparator39"
        Me.RibbonButton9.Name = "RibbonButton9"
        Me.RibbonButton9.Tag = "3136"
        '
        'RibbonGroup13
        '
        Me.RibbonGroup13.Items.Add(Me.RTB_ElaborazioneRIdotta)
        Me.RibbonGroup13.Name = "RibbonGroup13"
        Me.RTB_ElaborazioneRIdotta.Name = "RTB_ElaborazioneRIdotta"
        Me.RTB_ElaborazioneRIdotta.Tag = "907"
        '
        'RibbonTabPreferenze
        '
        Me.RibbonTabPreferenze.Groups.Add(Me.RibbonGroup8)
        Me.RibbonTabPreferenze.Groups.Add(Me.RibbonGroup10)
        Me.RibbonTabPreferenze.Name = "RibbonTabPreferenze"
        '
        'RibbonGroup8
        '
        Me.RibbonGroup8.Items.Add(Me.RibbonButton42)
        Me.RibbonGroup8.Name = "RibbonGroup8"
        Me.RibbonButton42.Name = "RibbonButton42"
        Me.RibbonButton42.Tag = "248"
        '
        'RibbonGroup10
        '
        Me.RibbonGroup10.Items.Add(Me.RibbonButton43)
        Me.RibbonGroup10.Items.Add(Me.RibbonButton44)
        Me.RibbonGroup10.Name = "RibbonGroup10"
        Me.RibbonButton43.Name = "RibbonButton43"
        Me.RibbonButton43.Tag = "366"
        Me.RibbonButton44.Name = "RibbonButton44"
        Me.RibbonButton44.Tag = "676"
        '
        'RibbonTab7
        '
        Me.RibbonTab7.Groups.Add(Me.RibbonGroup9)
        Me.RibbonTab7.Groups.Add(Me.RibbonGroup11)
        Me.RibbonTab7.Groups.Add(Me.RibbonGroup12)
        Me.RibbonTab7.Groups.Add(Me.RibbonGroup3)
        Me.RibbonTab7.Name = "RibbonTab7"
        '
        'RibbonGroup9
        '
        Me.RibbonGroup9.Items.Add(Me.cc)
        Me.RibbonGroup9.Name = "RibbonGroup9"
        Me.cc.Name = "cc"
        Me.cc.Tag = "258"
        '
        'RibbonGroup11
        '
        Me.RibbonGroup11.Items.Add(Me.RibbonButton46)
        Me.RibbonGroup11.Items.Add(Me.RibbonSeparator20)
        Me.RibbonGroup11.Items.Add(Me.CercaAggiornamenti)
        Me.RibbonGroup11.Name = "RibbonGroup11"
        Me.RibbonButton46.Name = "RibbonButton46"
        Me.RibbonButton46.Tag = "3035"
        Me.RibbonSeparator20.Name = "RibbonSeparator20"
        Me.CercaAggiornamenti.Name = "CercaAggiornamenti"
        Me.CercaAggiornamenti.Tag = "3064"
        '
        'RibbonGroup12
        '
        Me.RibbonGroup12.Items.Add(Me.RibbonButton48)
        Me.RibbonGroup12.Items.Add(Me.RibbonButton49)
        Me.RibbonGroup12.Items.Add(Me.RibbonSeparator38)
        Me.RibbonGroup12.Items.Add(Me.RibbonButtonElreVan)
        Me.RibbonGroup12.Items.Add(Me.RibbonButton8)
        Me.RibbonGroup12.Name = "RibbonGroup12"
        Me.RibbonButton48.Name = "RibbonButton48"
        Me.RibbonButton48.Tag = "961"
        Me.RibbonButton49.Name = "RibbonButton49"
        Me.RibbonButton49.Tag = "962"
        Me.RibbonSeparator38.Name = "RibbonSeparator38"
        Me.RibbonButtonElreVan.Name = "RibbonButtonElreVan"
        Me.RibbonButtonElreVan.Tag = "17050"
        Me.RibbonButton8.Name = "RibbonButton8"
        '
        'RibbonGroup3
        '
        Me.RibbonGroup3.Items.Add(Me.RB_AutoLearning)
        Me.RibbonGroup3.Items.Add(Me.RibbonSeparator1)
        Me.RibbonGroup3.Items.Add(Me.RibbonToggleButton1)
        Me.RibbonGroup3.Name = "RibbonGroup3"
        Me.RB_AutoLearning.Name = "RB_AutoLearning"
        Me.RB_AutoLearning.Tag = "5024"
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        Me.RibbonToggleButton1.Name = "RibbonToggleButton1"
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.LeftPaneItems.Add(Me.TXTINFO)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonSeparator9)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.TXTCOORD)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonSeparator12)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonLabelCounter)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonProgressBar1)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 739)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.PaneInfoPrinter)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator15)
        Me.C1StatusBar1.RightPaneItems.Add(Me.PaneStrumenti)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator34)
        Me.C1StatusBar1.RightPaneItems.Add(Me.Panegrid)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator35)
        Me.C1StatusBar1.RightPaneItems.Add(Me.Panelanguage)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator16)
        Me.C1StatusBar1.RightPaneItems.Add(Me.PaneHelp)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator17)
        Me.C1StatusBar1.RightPaneItems.Add(Me.PaneInformazioniVersione)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator18)
        Me.C1StatusBar1.RightPaneItems.Add(Me.PaneInformazioniVersioneWarning)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator36)
        Me.C1StatusBar1.Size = New System.Drawing.Size(1184, 22)
        Me.TXTINFO.Name = "TXTINFO"
        Me.TXTINFO.TextAreaWidth = 420
        Me.RibbonSeparator9.Name = "RibbonSeparator9"
        Me.TXTCOORD.Name = "TXTCOORD"
        Me.TXTCOORD.TextAreaWidth = 200
        Me.RibbonSeparator12.Name = "RibbonSeparator12"
        Me.RibbonLabelCounter.Name = "RibbonLabelCounter"
        Me.RibbonProgressBar1.Name = "RibbonProgressBar1"
        Me.PaneInfoPrinter.Name = "PaneInfoPrinter"
        Me.PaneInfoPrinter.Tag = "109"
        Me.RibbonSeparator15.Name = "RibbonSeparator15"
        Me.PaneStrumenti.Name = "PaneStrumenti"
        Me.PaneStrumenti.Tag = "332"
        Me.RibbonSeparator34.Name = "RibbonSeparator34"
        Me.Panegrid.Name = "Panegrid"
        Me.Panegrid.Tag = "871"
        Me.RibbonSeparator35.Name = "RibbonSeparator35"
        Me.Panelanguage.Name = "Panelanguage"
        Me.Panelanguage.Tag = "102"
        Me.RibbonSeparator16.Name = "RibbonSeparator16"
        Me.PaneHelp.Name = "PaneHelp"
        Me.PaneHelp.Tag = "258"
        Me.RibbonSeparator17.Name = "RibbonSeparator17"
        Me.PaneInformazioniVersione.Name = "PaneInformazioniVersione"
        Me.PaneInformazioniVersione.Tag = "4"
        Me.RibbonSeparator18.Name = "RibbonSeparator18"
        Me.PaneInformazioniVersioneWarning.Name = "PaneInformazioniVersioneWarning"
        Me.PaneInformazioniVersioneWarning.Tag = "98"
        Me.RibbonSeparator36.Name = "RibbonSeparator36"
        Me.RibbonSeparator171.Name = "RibbonSeparator171"
        Me.RibbonSeparator40.Name = "RibbonSeparator40"
        Me.RibbonSeparator30.Name = "RibbonSeparator30"
        Me.RibbonSeparator32.Name = "RibbonSeparator32"
        Me.RibbonSeparator52.Name = "RibbonSeparator52"
        Me.RibbonSeparator21.Name = "RibbonSeparator21"
        Me.RibbonSeparator14.Name = "RibbonSeparator14"
        Me.RibbonSeparator29.Name = "RibbonSeparator29"
        Me.RibbonSeparator27.Name = "RibbonSeparator27"
        Me.RibbonSeparator26.Name = "RibbonSeparator26"
        Me.RibbonSeparator251.Name = "RibbonSeparator251"
        '
        'TabForms
        '
        Me.TabForms.Controls.Add(Me.TabPage1)
        Me.TabForms.Controls.Add(Me.TabPage2)
        Me.TabForms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabForms.Location = New System.Drawing.Point(0, 154)
        Me.TabForms.Name = "TabForms"
        Me.TabForms.SelectedIndex = 0
        Me.TabForms.Size = New System.Drawing.Size(1184, 585)
        Me.TabForms.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1176, 559)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1176, 559)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'MDIFORM1
        '
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.TabForms)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Name = "MDIFORM1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabForms.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
