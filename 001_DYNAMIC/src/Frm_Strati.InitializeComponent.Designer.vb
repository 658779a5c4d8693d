Partial Class Frm_Strati
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Strati))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnutexture = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucolore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuesporta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuselezionatutto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucopia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuincolla = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutaglia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnum2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnugridp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnugridm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuopzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuopzionigrafico1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnugestionetesti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudeseleziona = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuinsertlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FullPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusposta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuesportaexcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusolograficidxf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucopiabmb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomLarghezzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutabellastrati = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_calcologamma = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnulitologia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnulitologiaAutomatic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuesclusione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuesclusioneV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuesclusi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustratigrafiapasso = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnurigenerastratigrafiapasso = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LblElaborazioneNumeroColpi = New System.Windows.Forms.Label()
        Me.CheckCalcoloN160 = New System.Windows.Forms.CheckBox()
        Me.Image_Help_Strumenti = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me._Option1_1 = New System.Windows.Forms.RadioButton()
        Me._Option1_2 = New System.Windows.Forms.RadioButton()
        Me._Option1_0 = New System.Windows.Forms.RadioButton()
        Me.LV = New System.Windows.Forms.ListView()
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.cmdannulla = New System.Windows.Forms.Button()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.SSFg2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Fg2 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Fg2R = New C1.Win.FlexGrid.C1FlexGrid()
        Me.TabControlFG = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.FG3 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.FGPasso = New C1.Win.FlexGrid.C1FlexGrid()
        Me.TBS = New System.Windows.Forms.TabControl()
        Me.Incoerenti = New System.Windows.Forms.TabPage()
        Me.Coesivi = New System.Windows.Forms.TabPage()
        Me.Rocce = New System.Windows.Forms.TabPage()
        Me.Altri = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.VD = New Dormeto.xDirectCad.Canvas()
        Me.VectorDrawBaseControl1 = New Dormeto.xDirectCad.Canvas()
        Me._Cursori_1 = New System.Windows.Forms.PictureBox()
        Me._Cursori_0 = New System.Windows.Forms.PictureBox()
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        Me.MainMenu1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_Help_Strumenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SSFg2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Fg2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Fg2R, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlFG.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.FG3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.FGPasso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TBS.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me._Cursori_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Cursori_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Dock = System.Windows.Forms.DockStyle.None
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnutexture, Me.mnuesporta, Me.mnuchart, Me.mnutabellastrati, Me.mnulitologia, Me.mnuesclusione, Me.mnustratigrafiapasso})
        Me.MainMenu1.Location = New System.Drawing.Point(497, 6)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(640, 24)
        Me.MainMenu1.TabIndex = 29
        '
        'mnutexture
        '
        Me.mnutexture.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucolore})
        Me.mnutexture.Name = "mnutexture"
        Me.mnutexture.Size = New System.Drawing.Size(78, 20)
        Me.mnutexture.Text = "Graphic set"
        '
        'mnucolore
        '
        Me.mnucolore.Name = "mnucolore"
        Me.mnucolore.Size = New System.Drawing.Size(130, 22)
        Me.mnucolore.Text = "Colors and texture"
        '
        'mnuesporta
        '
        Me.mnuesporta.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuselezionatutto, Me.mnucopia, Me.mnuincolla, Me.mnutaglia, Me.mnum2, Me.mnugridp, Me.mnugridm})
        Me.mnuesporta.Name = "mnuesporta"
        Me.mnuesporta.Size = New System.Drawing.Size(79, 20)
        Me.mnuesporta.Text = "Data Sheet"
        '
        'mnuselezionatutto
        '
        Me.mnuselezionatutto.Name = "mnuselezionatutto"
        Me.mnuselezionatutto.Size = New System.Drawing.Size(173, 22)
        Me.mnuselezionatutto.Text = "Select all"
        '
        'mnucopia
        '
        Me.mnucopia.Name = "mnucopia"
        Me.mnucopia.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnucopia.Size = New System.Drawing.Size(173, 22)
        Me.mnucopia.Text = "Copy"
        '
        'mnuincolla
        '
        Me.mnuincolla.Name = "mnuincolla"
        Me.mnuincolla.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuincolla.Size = New System.Drawing.Size(173, 22)
        Me.mnuincolla.Text = "Paste"
        '
        'mnutaglia
        '
        Me.mnutaglia.Name = "mnutaglia"
        Me.mnutaglia.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnutaglia.Size = New System.Drawing.Size(173, 22)
        Me.mnutaglia.Text = "Cut"
        '
        'mnum2
        '
        Me.mnum2.Name = "mnum2"
        Me.mnum2.Size = New System.Drawing.Size(170, 6)
        '
        'mnugridp
        '
        Me.mnugridp.Name = "mnugridp"
        Me.mnugridp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnugridp.Size = New System.Drawing.Size(173, 22)
        Me.mnugridp.Text = "Greater precision"
        '
        'mnugridm
        '
        Me.mnugridm.Name = "mnugridm"
        Me.mnugridm.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnugridm.Size = New System.Drawing.Size(173, 22)
        Me.mnugridm.Text = "Reduced precision"
        '
        'mnuchart
        '
        Me.mnuchart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuopzioni, Me.mnudeseleziona, Me.ToolStripSeparator1, Me.mnuinsertlayer, Me.ToolStripSeparator2, Me.FullPage, Me.mnusposta, Me.mnuesportaexcel, Me.mnusolograficidxf, Me.mnucopiabmb, Me.mnubmp, Me.mnustampa, Me.ToolStripSeparator3, Me.ZoomTuttoToolStripMenuItem, Me.ZoomLarghezzaToolStripMenuItem})
        Me.mnuchart.Name = "mnuchart"
        Me.mnuchart.Size = New System.Drawing.Size(79, 20)
        Me.mnuchart.Text = "Data Sheet"
        '
        'mnuopzioni
        '
        Me.mnuopzioni.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuopzionigrafico1, Me.mnugestionetesti})
        Me.mnuopzioni.Name = "mnuopzioni"
        Me.mnuopzioni.Size = New System.Drawing.Size(211, 22)
        Me.mnuopzioni.Text = "Setup"
        '
        'mnuopzionigrafico1
        '
        Me.mnuopzionigrafico1.Name = "mnuopzionigrafico1"
        Me.mnuopzionigrafico1.Size = New System.Drawing.Size(176, 22)
        Me.mnuopzionigrafico1.Text = "Setup"
        '
        'mnugestionetesti
        '
        Me.mnugestionetesti.Name = "mnugestionetesti"
        Me.mnugestionetesti.Size = New System.Drawing.Size(176, 22)
        Me.mnugestionetesti.Text = "Text Management"
        '
        'mnudeseleziona
        '
        Me.mnudeseleziona.Name = "mnudeseleziona"
        Me.mnudeseleziona.Size = New System.Drawing.Size(211, 22)
        Me.mnudeseleziona.Text = "Unselect"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuinsertlayer
        '
        Me.mnuinsertlayer.Name = "mnuinsertlayer"
        Me.mnuinsertlayer.Size = New System.Drawing.Size(211, 22)
        Me.mnuinsertlayer.Text = "Insert Lithological Layers"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(208, 6)
        '
        'FullPage
        '
        Me.FullPage.Name = "FullPage"
        Me.FullPage.Size = New System.Drawing.Size(211, 22)
        Me.FullPage.Text = "Entire page"
        '
        'mnusposta
        '
        Me.mnusposta.Name = "mnusposta"
        Me.mnusposta.Size = New System.Drawing.Size(211, 22)
        Me.mnusposta.Text = "Resize"
        Me.mnusposta.Visible = False
        '
        'mnuesportaexcel
        '
        Me.mnuesportaexcel.Name = "mnuesportaexcel"
        Me.mnuesportaexcel.Size = New System.Drawing.Size(211, 22)
        Me.mnuesportaexcel.Text = "Export to Excel"
        '
        'mnusolograficidxf
        '
        Me.mnusolograficidxf.Name = "mnusolograficidxf"
        Me.mnusolograficidxf.Size = New System.Drawing.Size(211, 22)
        Me.mnusolograficidxf.Text = "Graphics export to DXF"
        '
        'mnucopiabmb
        '
        Me.mnucopiabmb.Name = "mnucopiabmb"
        Me.mnucopiabmb.Size = New System.Drawing.Size(211, 22)
        Me.mnucopiabmb.Text = "Copy Image in memory"
        '
        'mnubmp
        '
        Me.mnubmp.Name = "mnubmp"
        Me.mnubmp.Size = New System.Drawing.Size(211, 22)
        Me.mnubmp.Text = "Export SVG"
        '
        'mnustampa
        '
        Me.mnustampa.Name = "mnustampa"
        Me.mnustampa.Size = New System.Drawing.Size(211, 22)
        Me.mnustampa.Text = "Print"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(208, 6)
        '
        'ZoomTuttoToolStripMenuItem
        '
        Me.ZoomTuttoToolStripMenuItem.Name = "ZoomTuttoToolStripMenuItem"
        Me.ZoomTuttoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ZoomTuttoToolStripMenuItem.Text = "Zoom whole"
        '
        'ZoomLarghezzaToolStripMenuItem
        '
        Me.ZoomLarghezzaToolStripMenuItem.Name = "ZoomLarghezzaToolStripMenuItem"
        Me.ZoomLarghezzaToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ZoomLarghezzaToolStripMenuItem.Text = "Zoom width"
        '
        'mnutabellastrati
        '
        Me.mnutabellastrati.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_calcologamma})
        Me.mnutabellastrati.Name = "mnutabellastrati"
        Me.mnutabellastrati.Size = New System.Drawing.Size(103, 20)
        Me.mnutabellastrati.Text = "Data calculation"
        '
        'mnu_calcologamma
        '
        Me.mnu_calcologamma.Name = "mnu_calcologamma"
        Me.mnu_calcologamma.Size = New System.Drawing.Size(257, 22)
        Me.mnu_calcologamma.Text = "Calculate type of soil (AGI-Soil Gamma)"
        '
        'mnulitologia
        '
        Me.mnulitologia.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnulitologiaAutomatic})
        Me.mnulitologia.Name = "mnulitologia"
        Me.mnulitologia.Size = New System.Drawing.Size(86, 20)
        Me.mnulitologia.Text = "Lithology AGI"
        '
        'mnulitologiaAutomatic
        '
        Me.mnulitologiaAutomatic.Name = "mnulitologiaAutomatic"
        Me.mnulitologiaAutomatic.Size = New System.Drawing.Size(276, 22)
        Me.mnulitologiaAutomatic.Text = "Calculation strata type (AGI-Cohesion)"
        '
        'mnuesclusione
        '
        Me.mnuesclusione.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuesclusioneV, Me.mnuesclusi})
        Me.mnuesclusione.Name = "mnuesclusione"
        Me.mnuesclusione.Size = New System.Drawing.Size(95, 20)
        Me.mnuesclusione.Text = "Strata Filters"
        '
        'mnuesclusioneV
        '
        Me.mnuesclusioneV.Name = "mnuesclusioneV"
        Me.mnuesclusioneV.Size = New System.Drawing.Size(232, 22)
        Me.mnuesclusioneV.Text = "Exclude regolar strati"
        '
        'mnuesclusi
        '
        Me.mnuesclusi.Name = "mnuesclusi"
        Me.mnuesclusi.Size = New System.Drawing.Size(232, 22)
        Me.mnuesclusi.Text = "Exclude"
        '
        'mnustratigrafiapasso
        '
        Me.mnustratigrafiapasso.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnurigenerastratigrafiapasso})
        Me.mnustratigrafiapasso.Name = "mnustratigrafiapasso"
        Me.mnustratigrafiapasso.Size = New System.Drawing.Size(112, 20)
        Me.mnustratigrafiapasso.Text = "Drilling by step"
        '
        'mnurigenerastratigrafiapasso
        '
        Me.mnurigenerastratigrafiapasso.Name = "mnurigenerastratigrafiapasso"
        Me.mnurigenerastratigrafiapasso.Size = New System.Drawing.Size(212, 22)
        Me.mnurigenerastratigrafiapasso.Text = "Generate new drill table"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.LblElaborazioneNumeroColpi)
        Me.GroupBox2.Controls.Add(Me.CheckCalcoloN160)
        Me.GroupBox2.Controls.Add(Me.Image_Help_Strumenti)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(355, 392)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(519, 50)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(485, 18)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'LblElaborazioneNumeroColpi
        '
        Me.LblElaborazioneNumeroColpi.AutoSize = True
        Me.LblElaborazioneNumeroColpi.BackColor = System.Drawing.SystemColors.Control
        Me.LblElaborazioneNumeroColpi.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LblElaborazioneNumeroColpi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblElaborazioneNumeroColpi.Location = New System.Drawing.Point(228, 25)
        Me.LblElaborazioneNumeroColpi.Name = "LblElaborazioneNumeroColpi"
        Me.LblElaborazioneNumeroColpi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblElaborazioneNumeroColpi.Size = New System.Drawing.Size(158, 13)
        Me.LblElaborazioneNumeroColpi.TabIndex = 14
        Me.LblElaborazioneNumeroColpi.Text = "ETHERNET processing hypothesis"
        '
        'CheckCalcoloN160
        '
        Me.CheckCalcoloN160.AutoSize = True
        Me.CheckCalcoloN160.BackColor = System.Drawing.SystemColors.Control
        Me.CheckCalcoloN160.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckCalcoloN160.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.CheckCalcoloN160.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckCalcoloN160.Location = New System.Drawing.Point(10, 23)
        Me.CheckCalcoloN160.Name = "CheckCalcoloN160"
        Me.CheckCalcoloN160.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckCalcoloN160.Size = New System.Drawing.Size(108, 18)
        Me.CheckCalcoloN160.TabIndex = 20
        Me.CheckCalcoloN160.Text = "Calculate N(160)"
        Me.CheckCalcoloN160.UseVisualStyleBackColor = False
        '
        'Image_Help_Strumenti
        '
        Me.Image_Help_Strumenti.Image = CType(resources.GetObject("Image_Help_Strumenti.Image"), System.Drawing.Image)
        Me.Image_Help_Strumenti.Location = New System.Drawing.Point(206, 23)
        Me.Image_Help_Strumenti.Name = "Image_Help_Strumenti"
        Me.Image_Help_Strumenti.Size = New System.Drawing.Size(16, 16)
        Me.Image_Help_Strumenti.TabIndex = 21
        Me.Image_Help_Strumenti.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me._Option1_1)
        Me.GroupBox1.Controls.Add(Me._Option1_2)
        Me.GroupBox1.Controls.Add(Me._Option1_0)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(3, 392)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(346, 50)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "Seleziona le unità di misura da utilizzare nelle maschere."
        Me.GroupBox1.Text = "Unità di misura della penetrazioneStandard di default metrico, utilizzato in Euro" &
    "pa"
        '
        '_Option1_1
        '
        Me._Option1_1.AutoSize = True
        Me._Option1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Option1_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Option1_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Option1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Option1_1.Location = New System.Drawing.Point(116, 23)
        Me._Option1_1.Name = "_Option1_1"
        Me._Option1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Option1_1.Size = New System.Drawing.Size(67, 18)
        Me._Option1_1.TabIndex = 18
        Me._Option1_1.Tag = "Seleziona le unità di misura da utilizzare nelle maschere."
        Me._Option1_1.Text = "English"
        Me._Option1_1.UseVisualStyleBackColor = False
        '
        '_Option1_2
        '
        Me._Option1_2.AutoSize = True
        Me._Option1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Option1_2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Option1_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Option1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Option1_2.Location = New System.Drawing.Point(220, 23)
        Me._Option1_2.Name = "_Option1_2"
        Me._Option1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Option1_2.Size = New System.Drawing.Size(70, 18)
        Me._Option1_2.TabIndex = 17
        Me._Option1_2.Tag = "Seleziona le unità di misura da utilizzare nelle maschere."
        Me._Option1_2.Text = "American"
        Me._Option1_2.UseVisualStyleBackColor = False
        '
        '_Option1_0
        '
        Me._Option1_0.AutoSize = True
        Me._Option1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Option1_0.Checked = True
        Me._Option1_0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Option1_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Option1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Option1_0.Location = New System.Drawing.Point(8, 23)
        Me._Option1_0.Name = "_Option1_0"
        Me._Option1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Option1_0.Size = New System.Drawing.Size(76, 18)
        Me._Option1_0.TabIndex = 16
        Me._Option1_0.TabStop = True
        Me._Option1_0.Tag = "Seleziona le unità di misura da utilizzare nelle maschere."
        Me._Option1_0.Text = "Metric"
        Me._Option1_0.UseVisualStyleBackColor = False
        '
        'LV
        '
        Me.LV.AllowDrop = True
        Me.LV.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.LV.BackColor = System.Drawing.SystemColors.Window
        Me.LV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LV.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LV.Location = New System.Drawing.Point(3, 36)
        Me.LV.Name = "LV"
        Me.TableLayoutPanel2.SetRowSpan(Me.LV, 2)
        Me.LV.Size = New System.Drawing.Size(124, 344)
        Me.LV.TabIndex = 6
        Me.LV.UseCompatibleStateImageBehavior = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmdannulla)
        Me.Frame1.Controls.Add(Me.cmdok)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(880, 392)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0, 0, 20, 0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(130, 39)
        Me.Frame1.TabIndex = 8
        Me.Frame1.TabStop = True
        '
        'cmdannulla
        '
        Me.cmdannulla.BackColor = System.Drawing.SystemColors.Control
        Me.cmdannulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdannulla.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdannulla.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdannulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdannulla.Location = New System.Drawing.Point(59, 8)
        Me.cmdannulla.Name = "cmdannulla"
        Me.cmdannulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdannulla.Size = New System.Drawing.Size(59, 23)
        Me.cmdannulla.TabIndex = 11
        Me.cmdannulla.Tag = "Chiude la finestra senza salvare i dati."
        Me.cmdannulla.Text = "Cancel"
        Me.cmdannulla.UseVisualStyleBackColor = False
        '
        'cmdok
        '
        Me.cmdok.BackColor = System.Drawing.SystemColors.Control
        Me.cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdok.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdok.Location = New System.Drawing.Point(8, 8)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdok.Size = New System.Drawing.Size(49, 23)
        Me.cmdok.TabIndex = 10
        Me.cmdok.Tag = "Salva i valori,aggiorna i dati nelle finestre principali e chiude questa maschera"
        Me.cmdok.Text = "OK"
        Me.cmdok.UseVisualStyleBackColor = False
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.Color.Black
        Me.Text1.Location = New System.Drawing.Point(1011, 66)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(57, 20)
        Me.Text1.TabIndex = 12
        Me.Text1.Text = "Text1"
        Me.Text1.Visible = False
        '
        'SSFg2
        '
        Me.SSFg2.Controls.Add(Me.TabPage1)
        Me.SSFg2.Controls.Add(Me.TabPage2)
        Me.SSFg2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.SSFg2.Location = New System.Drawing.Point(3, 3)
        Me.SSFg2.Name = "SSFg2"
        Me.TableLayoutPanel1.SetRowSpan(Me.SSFg2, 2)
        Me.SSFg2.SelectedIndex = 0
        Me.SSFg2.Size = New System.Drawing.Size(336, 250)
        Me.SSFg2.TabIndex = 30
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Fg2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(328, 224)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "Dati relativi al poligono di pressione negativa."
        Me.TabPage1.Text = "Pressure stratification"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Fg2
        '
        Me.Fg2.BackColor = System.Drawing.Color.White
        Me.Fg2.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Fg2.ColumnInfo = "10,0,0,0,0,0,Columns:"
        Me.Fg2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.Fg2.Location = New System.Drawing.Point(6, 6)
        Me.Fg2.Name = "Fg2"
        Me.Fg2.Rows.DefaultSize = 19
        Me.Fg2.Size = New System.Drawing.Size(316, 188)
        Me.Fg2.StyleInfo = resources.GetString("Fg2.StyleInfo")
        Me.Fg2.TabIndex = 31
        Me.C1ThemeController1.SetTheme(Me.Fg2, "(default)")
        Me.Fg2.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Fg2R)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(328, 224)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Riassunto"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Fg2R
        '
        Me.Fg2R.BackColor = System.Drawing.Color.White
        Me.Fg2R.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Fg2R.ColumnInfo = "0,0,0,0,0,90,Columns:1{Width:59;}2{Width:70;}3{Width:50;}4{Width:59;}5{Width:46;}"
        Me.Fg2R.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.Fg2R.Location = New System.Drawing.Point(6, 6)
        Me.Fg2R.Name = "Fg2R"
        Me.Fg2R.Rows.DefaultSize = 19
        Me.Fg2R.Size = New System.Drawing.Size(240, 150)
        Me.Fg2R.StyleInfo = resources.GetString("Fg2R.StyleInfo")
        Me.Fg2R.TabIndex = 31
        Me.C1ThemeController1.SetTheme(Me.Fg2R, "(default)")
        Me.Fg2R.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TabControlFG
        '
        Me.TabControlFG.AllowDrop = True
        Me.TabControlFG.Controls.Add(Me.TabPage3)
        Me.TabControlFG.Controls.Add(Me.TabPage4)
        Me.TabControlFG.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TabControlFG.Location = New System.Drawing.Point(355, 257)
        Me.TabControlFG.Name = "TabControlFG"
        Me.TabControlFG.SelectedIndex = 0
        Me.TabControlFG.Size = New System.Drawing.Size(356, 108)
        Me.TabControlFG.TabIndex = 31
        '
        'TabPage3
        '
        Me.TabPage3.AllowDrop = True
        Me.TabPage3.Controls.Add(Me.FG3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(348, 82)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Tag = "Immetti qui eventuali notazioni od annotazioni sulla stratigrafia descritta"
        Me.TabPage3.Text = "Additional informations"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'FG3
        '
        Me.FG3.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.Both
        Me.FG3.AllowResizing = C1.Win.FlexGrid.AllowResizingEnum.ColumnsUniform
        Me.FG3.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.FG3.BackColor = System.Drawing.Color.White
        Me.FG3.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FG3.ColumnInfo = resources.GetString("FG3.ColumnInfo")
        Me.FG3.DropMode = C1.Win.FlexGrid.DropModeEnum.Manual
        Me.FG3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG3.Location = New System.Drawing.Point(6, 6)
        Me.FG3.Name = "FG3"
        Me.FG3.Rows.Count = 200
        Me.FG3.Rows.DefaultSize = 19
        Me.FG3.Size = New System.Drawing.Size(253, 70)
        Me.FG3.StyleInfo = resources.GetString("FG3.StyleInfo")
        Me.FG3.TabIndex = 32
        Me.C1ThemeController1.SetTheme(Me.FG3, "(default)")
        Me.FG3.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.FGPasso)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(348, 82)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Tag = "MLX_41"
        Me.TabPage4.Text = "Drilling by step"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'FGPasso
        '
        Me.FGPasso.BackColor = System.Drawing.Color.White
        Me.FGPasso.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FGPasso.ColumnInfo = resources.GetString("FGPasso.ColumnInfo")
        Me.FGPasso.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FGPasso.Location = New System.Drawing.Point(6, 6)
        Me.FGPasso.Name = "FGPasso"
        Me.FGPasso.Rows.Count = 200
        Me.FGPasso.Rows.DefaultSize = 19
        Me.FGPasso.Size = New System.Drawing.Size(272, 70)
        Me.FGPasso.StyleInfo = resources.GetString("FGPasso.StyleInfo")
        Me.FGPasso.TabIndex = 33
        Me.C1ThemeController1.SetTheme(Me.FGPasso, "(default)")
        Me.FGPasso.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TBS
        '
        Me.TBS.Controls.Add(Me.Incoerenti)
        Me.TBS.Controls.Add(Me.Coesivi)
        Me.TBS.Controls.Add(Me.Rocce)
        Me.TBS.Controls.Add(Me.Altri)
        Me.TBS.Controls.Add(Me.TabPage5)
        Me.TBS.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBS.HotTrack = True
        Me.TBS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TBS.Location = New System.Drawing.Point(3, 3)
        Me.TBS.Name = "TBS"
        Me.TBS.SelectedIndex = 0
        Me.TBS.Size = New System.Drawing.Size(115, 27)
        Me.TBS.TabIndex = 70
        '
        'Incoerenti
        '
        Me.Incoerenti.Location = New System.Drawing.Point(4, 22)
        Me.Incoerenti.Name = "Incoerenti"
        Me.Incoerenti.Padding = New System.Windows.Forms.Padding(3)
        Me.Incoerenti.Size = New System.Drawing.Size(107, 1)
        Me.Incoerenti.TabIndex = 0
        Me.Incoerenti.Tag = "MLX_23"
        Me.Incoerenti.Text = "Incoerenti"
        Me.Incoerenti.UseVisualStyleBackColor = True
        '
        'Coesivi
        '
        Me.Coesivi.Location = New System.Drawing.Point(4, 22)
        Me.Coesivi.Name = "Coesivi"
        Me.Coesivi.Padding = New System.Windows.Forms.Padding(3)
        Me.Coesivi.Size = New System.Drawing.Size(107, 1)
        Me.Coesivi.TabIndex = 1
        Me.Coesivi.Tag = "MLX_24"
        Me.Coesivi.Text = "Coesivi"
        Me.Coesivi.UseVisualStyleBackColor = True
        '
        'Rocce
        '
        Me.Rocce.Location = New System.Drawing.Point(4, 22)
        Me.Rocce.Name = "Rocce"
        Me.Rocce.Padding = New System.Windows.Forms.Padding(3)
        Me.Rocce.Size = New System.Drawing.Size(107, 1)
        Me.Rocce.TabIndex = 2
        Me.Rocce.Tag = "MLX_113"
        Me.Rocce.Text = "Rocce"
        Me.Rocce.UseVisualStyleBackColor = True
        '
        'Altri
        '
        Me.Altri.Location = New System.Drawing.Point(4, 22)
        Me.Altri.Name = "Altri"
        Me.Altri.Padding = New System.Windows.Forms.Padding(3)
        Me.Altri.Size = New System.Drawing.Size(107, 1)
        Me.Altri.TabIndex = 3
        Me.Altri.Tag = "MLX_121"
        Me.Altri.Text = "Altri"
        Me.Altri.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(107, 1)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Litologia AGI"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 352.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 136.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.SSFg2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlFG, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Frame1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.VD, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 27)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65.29563!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.70437!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1013, 457)
        Me.TableLayoutPanel1.TabIndex = 71
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TBS, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LV, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(880, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(130, 383)
        Me.TableLayoutPanel2.TabIndex = 72
        '
        'VD
        '
        Me.VD.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.VD.AllowDrop = True
        Me.VD.AllowMouseFunct = True
        Me.VD.AngleDistance = "10"
        Me.VD.BackColor = System.Drawing.Color.White
        Me.VD.DrawColor = System.Drawing.Color.Black
        Me.VD.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.VD.DrawStyle = Dormeto.xDirectCad.DormeToCad.Objects.ClassEnum.EnumLineStyle.LineStyleSolid
        Me.VD.ForeColor = System.Drawing.Color.Black
        Me.VD.GuideLines = False
        Me.VD.License = "LICENSE_KEY_PLACEHOLDER"
        Me.VD.Location = New System.Drawing.Point(356, 3)
        Me.VD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VD.Name = "VD"
        Me.VD.Size = New System.Drawing.Size(184, 216)
        Me.VD.TabIndex = 73
        Me.VD.Trial = False
        Me.VD.ZoomRWindow = False
        '
        'VectorDrawBaseControl1
        '
        Me.VectorDrawBaseControl1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.VectorDrawBaseControl1.AllowDrop = True
        Me.VectorDrawBaseControl1.AllowMouseFunct = True
        Me.VectorDrawBaseControl1.AngleDistance = "10"
        Me.VectorDrawBaseControl1.BackColor = System.Drawing.Color.White
        Me.VectorDrawBaseControl1.DrawColor = System.Drawing.Color.Black
        Me.VectorDrawBaseControl1.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.VectorDrawBaseControl1.DrawStyle = Dormeto.xDirectCad.DormeToCad.Objects.ClassEnum.EnumLineStyle.LineStyleSolid
        Me.VectorDrawBaseControl1.ForeColor = System.Drawing.Color.Black
        Me.VectorDrawBaseControl1.GuideLines = False
        Me.VectorDrawBaseControl1.License = "LICENSE_KEY_PLACEHOLDER"
        Me.VectorDrawBaseControl1.Location = New System.Drawing.Point(365, 3)
        Me.VectorDrawBaseControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VectorDrawBaseControl1.Name = "VectorDrawBaseControl1"
        Me.VectorDrawBaseControl1.Size = New System.Drawing.Size(163, 161)
        Me.VectorDrawBaseControl1.TabIndex = 73
        Me.VectorDrawBaseControl1.Trial = False
        Me.VectorDrawBaseControl1.ZoomRWindow = False
        '
        '_Cursori_1
        '
        Me._Cursori_1.Image = CType(resources.GetObject("_Cursori_1.Image"), System.Drawing.Image)
        Me._Cursori_1.Location = New System.Drawing.Point(1011, 92)
        Me._Cursori_1.Name = "_Cursori_1"
        Me._Cursori_1.Size = New System.Drawing.Size(32, 32)
        Me._Cursori_1.TabIndex = 14
        Me._Cursori_1.TabStop = False
        Me._Cursori_1.Visible = False
        '
        '_Cursori_0
        '
        Me._Cursori_0.Image = CType(resources.GetObject("_Cursori_0.Image"), System.Drawing.Image)
        Me._Cursori_0.Location = New System.Drawing.Point(1011, 131)
        Me._Cursori_0.Name = "_Cursori_0"
        Me._Cursori_0.Size = New System.Drawing.Size(32, 32)
        Me._Cursori_0.TabIndex = 15
        Me._Cursori_0.TabStop = False
        Me._Cursori_0.Visible = False
        '
        'Frm_Strati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdannulla
        Me.ClientSize = New System.Drawing.Size(1206, 691)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me._Cursori_1)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me._Cursori_0)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(69, 155)
        Me.Name = "Frm_Strati"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "MLX_234"
        Me.Text = "Data Sheet(AGI SoilData 2009)"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_Help_Strumenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.SSFg2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Fg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Fg2R, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlFG.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.FG3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.FGPasso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TBS.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me._Cursori_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Cursori_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
