Partial Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents VD As Dormeto.xDirectCad.Canvas
    Public WithEvents VectorDrawBaseControl1 As Dormeto.xDirectCad.Canvas
    Friend WithEvents TutorialArea1 As TutorialArea
    Friend WithEvents ucInfoProva As UC_InfoProva

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_DISEGNO))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuprova = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnugenerali = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuimmissionedati = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuelimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnppp = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuelabora = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnurielabora = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuelaborazionepasso = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuelaboratutti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu44 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnusintetica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudastampare = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnupressione = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu55 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClassificazionisuoli = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucategoriasupasso = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucategoriasustratigrafia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnurigeneracategoria = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnume = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_edome_din_4094 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnume1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuportanza = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuportanza2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuff = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuesporta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnum1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuparametricaratteristici = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnugestione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnunuova = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuforo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusezione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucreasezione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueliminasezione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuopz1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuopzelaborato = New System.Windows.Forms.ToolStripMenuItem()
        Me._Cursori_0 = New System.Windows.Forms.PictureBox()
        Me._Cursori_1 = New System.Windows.Forms.PictureBox()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me._Imgcursor_15 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_14 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_7 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_1 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_3 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_4 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_5 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_6 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_9 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_12 = New System.Windows.Forms.PictureBox()
        Me._Imgcursor_13 = New System.Windows.Forms.PictureBox()
        Me.VD = New Dormeto.xDirectCad.Canvas()
        Me.VectorDrawBaseControl1 = New Dormeto.xDirectCad.Canvas()
        Me.TutorialArea1 = New TutorialArea()
        Me.ucInfoProva = New UC_InfoProva()
        Me.MainMenu1.SuspendLayout()
        CType(Me._Cursori_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Cursori_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Imgcursor_13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Dock = System.Windows.Forms.DockStyle.None
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuprova, Me.mnugestione, Me.mnusezione, Me.mnuopz1})
        Me.MainMenu1.Location = New System.Drawing.Point(85, 76)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(572, 24)
        Me.MainMenu1.TabIndex = 17
        Me.MainMenu1.Tag = ""
        '
        'mnuprova
        '
        Me.mnuprova.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnugenerali, Me.mnuimmissionedati, Me.mnuelimina, Me.mnppp, Me.mnuelabora, Me.mnurielabora, Me.mnu22, Me.mnuelaborazionepasso, Me.ToolStripSeparator1, Me.mnuelaboratutti, Me.mnu44, Me.mnusintetica, Me.mnudastampare, Me.mnu2, Me.mnupressione, Me.NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem, Me.mnu55, Me.mnuClassificazionisuoli, Me.mnume, Me.mnu_edome_din_4094, Me.mnume1, Me.mnuportanza, Me.mnuportanza2, Me.mnuff, Me.mnuesporta, Me.mnum1, Me.mnuparametricaratteristici})
        Me.mnuprova.Name = "mnuprova"
        Me.mnuprova.Size = New System.Drawing.Size(104, 20)
        Me.mnuprova.Text = ""
        '
        'mnugenerali
        '
        Me.mnugenerali.Name = "mnugenerali"
        Me.mnugenerali.Size = New System.Drawing.Size(330, 22)
        Me.mnugenerali.Text = ""
        '
        'mnuimmissionedati
        '
        Me.mnuimmissionedati.Name = "mnuimmissionedati"
        Me.mnuimmissionedati.Size = New System.Drawing.Size(330, 22)
        Me.mnuimmissionedati.Text = ""
        '
        'mnuelimina
        '
        Me.mnuelimina.Name = "mnuelimina"
        Me.mnuelimina.Size = New System.Drawing.Size(330, 22)
        Me.mnuelimina.Text = ""
        '
        'mnppp
        '
        Me.mnppp.Name = "mnppp"
        Me.mnppp.Size = New System.Drawing.Size(327, 6)
        '
        'mnuelabora
        '
        Me.mnuelabora.Name = "mnuelabora"
        Me.mnuelabora.Size = New System.Drawing.Size(330, 22)
        Me.mnuelabora.Text = ""
        '
        'mnurielabora
        '
        Me.mnurielabora.Name = "mnurielabora"
        Me.mnurielabora.Size = New System.Drawing.Size(330, 22)
        Me.mnurielabora.Text = ""
        '
        'mnu22
        '
        Me.mnu22.Name = "mnu22"
        Me.mnu22.Size = New System.Drawing.Size(327, 6)
        '
        'mnuelaborazionepasso
        '
        Me.mnuelaborazionepasso.Name = "mnuelaborazionepasso"
        Me.mnuelaborazionepasso.Size = New System.Drawing.Size(330, 22)
        Me.mnuelaborazionepasso.Text = ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(327, 6)
        '
        'mnuelaboratutti
        '
        Me.mnuelaboratutti.Name = "mnuelaboratutti"
        Me.mnuelaboratutti.Size = New System.Drawing.Size(330, 22)
        Me.mnuelaboratutti.Text = ""
        '
        'mnu44
        '
        Me.mnu44.Name = "mnu44"
        Me.mnu44.Size = New System.Drawing.Size(327, 6)
        '
        'mnusintetica
        '
        Me.mnusintetica.Name = "mnusintetica"
        Me.mnusintetica.Size = New System.Drawing.Size(330, 22)
        Me.mnusintetica.Text = ""
        '
        'mnudastampare
        '
        Me.mnudastampare.Name = "mnudastampare"
        Me.mnudastampare.Size = New System.Drawing.Size(330, 22)
        Me.mnudastampare.Text = ""
        '
        'mnu2
        '
        Me.mnu2.Name = "mnu2"
        Me.mnu2.Size = New System.Drawing.Size(327, 6)
        '
        'mnupressione
        '
        Me.mnupressione.Name = "mnupressione"
        Me.mnupressione.Size = New System.Drawing.Size(330, 22)
        Me.mnupressione.Text = ""
        '
        'NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem
        '
        Me.NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem.Name = "NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem"
        Me.NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem.Text = ""
        Me.NuoveFormuleEmpiricheSuoliCoesiviToolStripMenuItem.Visible = False
        '
        'mnu55
        '
        Me.mnu55.Name = "mnu55"
        Me.mnu55.Size = New System.Drawing.Size(327, 6)
        '
        'mnuClassificazionisuoli
        '
        Me.mnuClassificazionisuoli.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucategoriasupasso, Me.mnucategoriasustratigrafia, Me.mnurigeneracategoria})
        Me.mnuClassificazionisuoli.Name = "mnuClassificazionisuoli"
        Me.mnuClassificazionisuoli.Size = New System.Drawing.Size(330, 22)
        Me.mnuClassificazionisuoli.Text = ""
        '
        'mnucategoriasupasso
        '
        Me.mnucategoriasupasso.Name = "mnucategoriasupasso"
        Me.mnucategoriasupasso.Size = New System.Drawing.Size(303, 22)
        Me.mnucategoriasupasso.Text = ""
        '
        'mnucategoriasustratigrafia
        '
        Me.mnucategoriasustratigrafia.Name = "mnucategoriasustratigrafia"
        Me.mnucategoriasustratigrafia.Size = New System.Drawing.Size(303, 22)
        Me.mnucategoriasustratigrafia.Text = ""
        '
        'mnurigeneracategoria
        '
        Me.mnurigeneracategoria.Name = "mnurigeneracategoria"
        Me.mnurigeneracategoria.Size = New System.Drawing.Size(303, 22)
        Me.mnurigeneracategoria.Text = ""
        '
        'mnume
        '
        Me.mnume.Name = "mnume"
        Me.mnume.Size = New System.Drawing.Size(327, 6)
        '
        'mnu_edome_din_4094
        '
        Me.mnu_edome_din_4094.Name = "mnu_edome_din_4094"
        Me.mnu_edome_din_4094.Size = New System.Drawing.Size(330, 22)
        Me.mnu_edome_din_4094.Text = ""
        '
        'mnume1
        '
        Me.mnume1.Name = "mnume1"
        Me.mnume1.Size = New System.Drawing.Size(327, 6)
        '
        'mnuportanza
        '
        Me.mnuportanza.Name = "mnuportanza"
        Me.mnuportanza.Size = New System.Drawing.Size(330, 22)
        Me.mnuportanza.Text = ""
        '
        'mnuportanza2
        '
        Me.mnuportanza2.Name = "mnuportanza2"
        Me.mnuportanza2.Size = New System.Drawing.Size(330, 22)
        Me.mnuportanza2.Text = ""
        '
        'mnuff
        '
        Me.mnuff.Name = "mnuff"
        Me.mnuff.Size = New System.Drawing.Size(327, 6)
        '
        'mnuesporta
        '
        Me.mnuesporta.Name = "mnuesporta"
        Me.mnuesporta.Size = New System.Drawing.Size(330, 22)
        Me.mnuesporta.Text = ""
        '
        'mnum1
        '
        Me.mnum1.Name = "mnum1"
        Me.mnum1.Size = New System.Drawing.Size(327, 6)
        '
        'mnuparametricaratteristici
        '
        Me.mnuparametricaratteristici.Name = "mnuparametricaratteristici"
        Me.mnuparametricaratteristici.Size = New System.Drawing.Size(330, 22)
        Me.mnuparametricaratteristici.Text = ""
        Me.mnuparametricaratteristici.Visible = False
        '
        'mnugestione
        '
        Me.mnugestione.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnunuova, Me.mnuforo})
        Me.mnugestione.Name = "mnugestione"
        Me.mnugestione.Size = New System.Drawing.Size(86, 20)
        Me.mnugestione.Text = ""
        '
        'mnunuova
        '
        Me.mnunuova.Name = "mnunuova"
        Me.mnunuova.Size = New System.Drawing.Size(232, 22)
        Me.mnunuova.Text = ""
        '
        'mnuforo
        '
        Me.mnuforo.Name = "mnuforo"
        Me.mnuforo.Size = New System.Drawing.Size(232, 22)
        Me.mnuforo.Text = ""
        '
        'mnusezione
        '
        Me.mnusezione.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucreasezione, Me.mnueliminasezione})
        Me.mnusezione.Name = "mnusezione"
        Me.mnusezione.Size = New System.Drawing.Size(80, 20)
        Me.mnusezione.Text = ""
        '
        'mnucreasezione
        '
        Me.mnucreasezione.Name = "mnucreasezione"
        Me.mnucreasezione.Size = New System.Drawing.Size(176, 22)
        Me.mnucreasezione.Text = ""
        '
        'mnueliminasezione
        '
        Me.mnueliminasezione.Name = "mnueliminasezione"
        Me.mnueliminasezione.Size = New System.Drawing.Size(176, 22)
        Me.mnueliminasezione.Text = ""
        '
        'mnuopz1
        '
        Me.mnuopz1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuopzelaborato})
        Me.mnuopz1.Name = "mnuopz1"
        Me.mnuopz1.Size = New System.Drawing.Size(174, 20)
        Me.mnuopz1.Text = ""
        '
        'mnuopzelaborato
        '
        Me.mnuopzelaborato.Name = "mnuopzelaborato"
        Me.mnuopzelaborato.Size = New System.Drawing.Size(229, 22)
        Me.mnuopzelaborato.Text = ""
        '
        '_Cursori_0
        '
        Me._Cursori_0.Image = CType(resources.GetObject("_Cursori_0.Image"), System.Drawing.Image)
        Me._Cursori_0.Location = New System.Drawing.Point(648, 103)
        Me._Cursori_0.Name = "_Cursori_0"
        Me._Cursori_0.Size = New System.Drawing.Size(31, 32)
        Me._Cursori_0.TabIndex = 4
        Me._Cursori_0.TabStop = False
        Me._Cursori_0.Visible = False
        '
        '_Cursori_1
        '
        Me._Cursori_1.Image = CType(resources.GetObject("_Cursori_1.Image"), System.Drawing.Image)
        Me._Cursori_1.Location = New System.Drawing.Point(648, 65)
        Me._Cursori_1.Name = "_Cursori_1"
        Me._Cursori_1.Size = New System.Drawing.Size(31, 32)
        Me._Cursori_1.TabIndex = 5
        Me._Cursori_1.TabStop = False
        Me._Cursori_1.Visible = False
        '
        '_Imgcursor_15
        '
        Me._Imgcursor_15.Image = CType(resources.GetObject("_Imgcursor_15.Image"), System.Drawing.Image)
        Me._Imgcursor_15.Location = New System.Drawing.Point(648, 27)
        Me._Imgcursor_15.Name = "_Imgcursor_15"
        Me._Imgcursor_15.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_15.TabIndex = 6
        Me._Imgcursor_15.TabStop = False
        Me._Imgcursor_15.Visible = False
        '
        '_Imgcursor_14
        '
        Me._Imgcursor_14.Image = CType(resources.GetObject("_Imgcursor_14.Image"), System.Drawing.Image)
        Me._Imgcursor_14.Location = New System.Drawing.Point(648, 477)
        Me._Imgcursor_14.Name = "_Imgcursor_14"
        Me._Imgcursor_14.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_14.TabIndex = 7
        Me._Imgcursor_14.TabStop = False
        Me._Imgcursor_14.Visible = False
        '
        '_Imgcursor_7
        '
        Me._Imgcursor_7.Image = CType(resources.GetObject("_Imgcursor_7.Image"), System.Drawing.Image)
        Me._Imgcursor_7.Location = New System.Drawing.Point(648, 323)
        Me._Imgcursor_7.Name = "_Imgcursor_7"
        Me._Imgcursor_7.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_7.TabIndex = 8
        Me._Imgcursor_7.TabStop = False
        '
        '_Imgcursor_1
        '
        Me._Imgcursor_1.Image = CType(resources.GetObject("_Imgcursor_1.Image"), System.Drawing.Image)
        Me._Imgcursor_1.Location = New System.Drawing.Point(648, 141)
        Me._Imgcursor_1.Name = "_Imgcursor_1"
        Me._Imgcursor_1.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_1.TabIndex = 9
        Me._Imgcursor_1.TabStop = False
        '
        '_Imgcursor_3
        '
        Me._Imgcursor_3.Image = CType(resources.GetObject("_Imgcursor_3.Image"), System.Drawing.Image)
        Me._Imgcursor_3.Location = New System.Drawing.Point(648, 185)
        Me._Imgcursor_3.Name = "_Imgcursor_3"
        Me._Imgcursor_3.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_3.TabIndex = 10
        Me._Imgcursor_3.TabStop = False
        '
        '_Imgcursor_4
        '
        Me._Imgcursor_4.Image = CType(resources.GetObject("_Imgcursor_4.Image"), System.Drawing.Image)
        Me._Imgcursor_4.Location = New System.Drawing.Point(648, 215)
        Me._Imgcursor_4.Name = "_Imgcursor_4"
        Me._Imgcursor_4.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_4.TabIndex = 11
        Me._Imgcursor_4.TabStop = False
        '
        '_Imgcursor_5
        '
        Me._Imgcursor_5.Image = CType(resources.GetObject("_Imgcursor_5.Image"), System.Drawing.Image)
        Me._Imgcursor_5.Location = New System.Drawing.Point(648, 253)
        Me._Imgcursor_5.Name = "_Imgcursor_5"
        Me._Imgcursor_5.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_5.TabIndex = 12
        Me._Imgcursor_5.TabStop = False
        Me._Imgcursor_5.Visible = False
        '
        '_Imgcursor_6
        '
        Me._Imgcursor_6.Image = CType(resources.GetObject("_Imgcursor_6.Image"), System.Drawing.Image)
        Me._Imgcursor_6.Location = New System.Drawing.Point(648, 291)
        Me._Imgcursor_6.Name = "_Imgcursor_6"
        Me._Imgcursor_6.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_6.TabIndex = 13
        Me._Imgcursor_6.TabStop = False
        Me._Imgcursor_6.Visible = False
        '
        '_Imgcursor_9
        '
        Me._Imgcursor_9.Image = CType(resources.GetObject("_Imgcursor_9.Image"), System.Drawing.Image)
        Me._Imgcursor_9.Location = New System.Drawing.Point(648, 361)
        Me._Imgcursor_9.Name = "_Imgcursor_9"
        Me._Imgcursor_9.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_9.TabIndex = 14
        Me._Imgcursor_9.TabStop = False
        '
        '_Imgcursor_12
        '
        Me._Imgcursor_12.Image = CType(resources.GetObject("_Imgcursor_12.Image"), System.Drawing.Image)
        Me._Imgcursor_12.Location = New System.Drawing.Point(648, 401)
        Me._Imgcursor_12.Name = "_Imgcursor_12"
        Me._Imgcursor_12.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_12.TabIndex = 15
        Me._Imgcursor_12.TabStop = False
        '
        '_Imgcursor_13
        '
        Me._Imgcursor_13.Image = CType(resources.GetObject("_Imgcursor_13.Image"), System.Drawing.Image)
        Me._Imgcursor_13.Location = New System.Drawing.Point(648, 439)
        Me._Imgcursor_13.Name = "_Imgcursor_13"
        Me._Imgcursor_13.Size = New System.Drawing.Size(31, 32)
        Me._Imgcursor_13.TabIndex = 16
        Me._Imgcursor_13.TabStop = False
        '
        'VD
        '
        Me.VD.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.VD.AllowDrop = True
        Me.VD.AllowMouseFunct = True
        Me.VD.BackColor = System.Drawing.Color.White
        Me.VD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VD.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.VD.ForeColor = System.Drawing.Color.Black
        Me.VD.GuideLines = False
        Me.VD.License = ""
        Me.VD.Location = New System.Drawing.Point(85, 141)
        Me.VD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VD.Name = "VD"
        Me.VD.Size = New System.Drawing.Size(163, 161)
        Me.VD.TabIndex = 18
        Me.VD.Trial = False
        Me.VD.ZoomRWindow = False
        '
        'VectorDrawBaseControl1
        '
        Me.VectorDrawBaseControl1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.VectorDrawBaseControl1.AllowDrop = True
        Me.VectorDrawBaseControl1.AllowMouseFunct = True
        Me.VectorDrawBaseControl1.BackColor = System.Drawing.Color.White
        Me.VectorDrawBaseControl1.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.VectorDrawBaseControl1.ForeColor = System.Drawing.Color.Black
        Me.VectorDrawBaseControl1.GuideLines = False
        Me.VectorDrawBaseControl1.License = ""
        Me.VectorDrawBaseControl1.Location = New System.Drawing.Point(564, 188)
        Me.VectorDrawBaseControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VectorDrawBaseControl1.Name = "VectorDrawBaseControl1"
        Me.VectorDrawBaseControl1.Size = New System.Drawing.Size(163, 161)
        Me.VectorDrawBaseControl1.TabIndex = 18
        Me.VectorDrawBaseControl1.Trial = False
        Me.VectorDrawBaseControl1.ZoomRWindow = False
        '
        'TutorialArea1
        '
        Me.TutorialArea1.Font = New System.Drawing.Font("", 8.25!)
        Me.TutorialArea1.Location = New System.Drawing.Point(30, 30)
        Me.TutorialArea1.Name = "TutorialArea1"
        Me.TutorialArea1.Size = New System.Drawing.Size(256, 28)
        Me.TutorialArea1.Stato = TutorialArea.Stati.INATTIVO
        Me.TutorialArea1.TabIndex = 20
        '
        'ucInfoProva
        '
        Me.ucInfoProva.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucInfoProva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucInfoProva.Location = New System.Drawing.Point(584, 30)
        Me.ucInfoProva.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ucInfoProva.Name = "ucInfoProva"
        Me.ucInfoProva.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ucInfoProva.Size = New System.Drawing.Size(254, 171)
        Me.ucInfoProva.TabIndex = 21
        Me.ucInfoProva.Visible = False
        '
        'FRM_DISEGNO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(865, 605)
        Me.ControlBox = False
        Me.Controls.Add(Me.ucInfoProva)
        Me.Controls.Add(Me.TutorialArea1)
        Me.Controls.Add(Me.VD)
        Me.Controls.Add(Me._Cursori_1)
        Me.Controls.Add(Me._Cursori_0)
        Me.Controls.Add(Me._Imgcursor_15)
        Me.Controls.Add(Me._Imgcursor_14)
        Me.Controls.Add(Me._Imgcursor_7)
        Me.Controls.Add(Me._Imgcursor_1)
        Me.Controls.Add(Me._Imgcursor_3)
        Me.Controls.Add(Me._Imgcursor_4)
        Me.Controls.Add(Me._Imgcursor_5)
        Me.Controls.Add(Me._Imgcursor_6)
        Me.Controls.Add(Me._Imgcursor_9)
        Me.Controls.Add(Me._Imgcursor_12)
        Me.Controls.Add(Me._Imgcursor_13)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(98, 89)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_DISEGNO"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "3120"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me._Cursori_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Cursori_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Imgcursor_13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
