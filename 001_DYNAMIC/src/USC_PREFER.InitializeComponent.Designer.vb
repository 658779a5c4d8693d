Partial Class USC_PREFER
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.framesocieta = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdImage = New System.Windows.Forms.Button()
        Me.cPathlogo = New System.Windows.Forms.Button()
        Me.TextLogoA = New System.Windows.Forms.TextBox()
        Me.TextDs_4 = New System.Windows.Forms.TextBox()
        Me.TextFirma2 = New System.Windows.Forms.TextBox()
        Me.TextFirma1 = New System.Windows.Forms.TextBox()
        Me.TextAutorizzazione = New System.Windows.Forms.TextBox()
        Me.TextDs_1 = New System.Windows.Forms.TextBox()
        Me.TextDs_2 = New System.Windows.Forms.TextBox()
        Me.TextDs_3 = New System.Windows.Forms.TextBox()
        Me._TextDs_5 = New System.Windows.Forms.TextBox()
        Me._TextDs_6 = New System.Windows.Forms.TextBox()
        Me._TextDs_7 = New System.Windows.Forms.TextBox()
        Me._TextDs_8 = New System.Windows.Forms.TextBox()
        Me.TextLogo = New System.Windows.Forms.TextBox()
        Me.PushButton1 = New System.Windows.Forms.Button()
        Me._Label9_1 = New System.Windows.Forms.Label()
        Me._Label3_6 = New System.Windows.Forms.Label()
        Me._Label8_1 = New System.Windows.Forms.Label()
        Me._Label7_1 = New System.Windows.Forms.Label()
        Me._Label6_1 = New System.Windows.Forms.Label()
        Me._Label5_1 = New System.Windows.Forms.Label()
        Me._Label4_1 = New System.Windows.Forms.Label()
        Me._Label1_17 = New System.Windows.Forms.Label()
        Me.LabelFirma1 = New System.Windows.Forms.Label()
        Me.LabelFirma2 = New System.Windows.Forms.Label()
        Me.LabelAutorizzazione = New System.Windows.Forms.Label()
        Me._Label4_2 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.fretini = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Text1_Hatch = New System.Windows.Forms.TextBox()
        Me.Labelhatch = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.LblDownload = New System.Windows.Forms.Label()
        Me.LinkDownloadTextures = New System.Windows.Forms.LinkLabel()
        Me.cPath_0 = New System.Windows.Forms.Button()
        Me.cPath_1 = New System.Windows.Forms.Button()
        Me.cPath_2 = New System.Windows.Forms.Button()
        Me.cPath_3 = New System.Windows.Forms.Button()
        Me.Text1_0 = New System.Windows.Forms.TextBox()
        Me.Text1_1 = New System.Windows.Forms.TextBox()
        Me.Text1_2 = New System.Windows.Forms.TextBox()
        Me.Text1_3 = New System.Windows.Forms.TextBox()
        Me._Label3_0 = New System.Windows.Forms.Label()
        Me._Label3_2 = New System.Windows.Forms.Label()
        Me._Label3_3 = New System.Windows.Forms.Label()
        Me._Label3_4 = New System.Windows.Forms.Label()
        Me.cPath_22 = New System.Windows.Forms.Button()
        Me.Text1_22 = New System.Windows.Forms.TextBox()
        Me._Label3_7 = New System.Windows.Forms.Label()
        Me.frelazione = New System.Windows.Forms.GroupBox()
        Me.CMBCaratteristicheStrumentali = New System.Windows.Forms.ComboBox()
        Me.CMBTipo_stampa = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.Command3 = New System.Windows.Forms.Button()
        Me.Text1_8 = New System.Windows.Forms.TextBox()
        Me._Frame1_0 = New System.Windows.Forms.GroupBox()
        Me.Text1_7 = New System.Windows.Forms.TextBox()
        Me.Text1_6 = New System.Windows.Forms.TextBox()
        Me.Text1_5 = New System.Windows.Forms.TextBox()
        Me.Text1_4 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me._Label1_4 = New System.Windows.Forms.Label()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me.fraSample1 = New System.Windows.Forms.GroupBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.PictTableB = New System.Windows.Forms.PictureBox()
        Me.PictTableI = New System.Windows.Forms.PictureBox()
        Me._Label4_0 = New System.Windows.Forms.Label()
        Me._Label3_5 = New System.Windows.Forms.Label()
        Me._Label5_0 = New System.Windows.Forms.Label()
        Me.fmisura = New System.Windows.Forms.GroupBox()
        Me.RDMKS = New System.Windows.Forms.RadioButton()
        Me.RDSI = New System.Windows.Forms.RadioButton()
        Me._lblTEXTURE_2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RdGuidaLocale = New System.Windows.Forms.RadioButton()
        Me.RdGuidaWeb = New System.Windows.Forms.RadioButton()
        Me.lblguida = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.labelgrafica = New System.Windows.Forms.Label()
        Me.CB_MostraDiagrammi = New System.Windows.Forms.CheckBox()
        Me.TB_DimensioneTesti = New System.Windows.Forms.TextBox()
        Me.CB_MostraData = New System.Windows.Forms.CheckBox()
        Me.CB_MostraNote = New System.Windows.Forms.CheckBox()
        Me.TBCursoreAxeSize = New System.Windows.Forms.TextBox()
        Me.lblgraficadimensionecursore = New System.Windows.Forms.Label()
        Me.LblDatiSocieta = New System.Windows.Forms.Label()
        Me._lblREPORT_1 = New System.Windows.Forms.Label()
        Me._lblREPORT_0 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkConnessioniWeb = New System.Windows.Forms.CheckBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.framesocieta.SuspendLayout()
        Me.fretini.SuspendLayout()
        Me.frelazione.SuspendLayout()
        Me._Frame1_0.SuspendLayout()
        Me.fraSample1.SuspendLayout()
        CType(Me.PictTableB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictTableI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmisura.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'framesocieta
        '
        Me.framesocieta.BackColor = System.Drawing.SystemColors.Control
        Me.framesocieta.Controls.Add(Me.Label2)
        Me.framesocieta.Controls.Add(Me.cmdImage)
        Me.framesocieta.Controls.Add(Me.cPathlogo)
        Me.framesocieta.Controls.Add(Me.TextLogoA)
        Me.framesocieta.Controls.Add(Me.LblDatiSocieta)
        Me.framesocieta.Controls.Add(Me.TextDs_4)
        Me.framesocieta.Controls.Add(Me.TextFirma2)
        Me.framesocieta.Controls.Add(Me.TextFirma1)
        Me.framesocieta.Controls.Add(Me.TextAutorizzazione)
        Me.framesocieta.Controls.Add(Me.TextDs_1)
        Me.framesocieta.Controls.Add(Me.TextDs_2)
        Me.framesocieta.Controls.Add(Me.TextDs_3)
        Me.framesocieta.Controls.Add(Me._TextDs_5)
        Me.framesocieta.Controls.Add(Me._TextDs_6)
        Me.framesocieta.Controls.Add(Me._TextDs_7)
        Me.framesocieta.Controls.Add(Me._TextDs_8)
        Me.framesocieta.Controls.Add(Me.TextLogo)
        Me.framesocieta.Controls.Add(Me.PushButton1)
        Me.framesocieta.Controls.Add(Me._Label9_1)
        Me.framesocieta.Controls.Add(Me._Label3_6)
        Me.framesocieta.Controls.Add(Me._Label8_1)
        Me.framesocieta.Controls.Add(Me._Label7_1)
        Me.framesocieta.Controls.Add(Me._Label6_1)
        Me.framesocieta.Controls.Add(Me._Label5_1)
        Me.framesocieta.Controls.Add(Me._Label4_1)
        Me.framesocieta.Controls.Add(Me._Label1_17)
        Me.framesocieta.Controls.Add(Me.LabelFirma1)
        Me.framesocieta.Controls.Add(Me.LabelFirma2)
        Me.framesocieta.Controls.Add(Me.LabelAutorizzazione)
        Me.framesocieta.Controls.Add(Me._Label4_2)
        Me.framesocieta.Controls.Add(Me.Label19)
        Me.framesocieta.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framesocieta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.framesocieta.Location = New System.Drawing.Point(949, 267)
        Me.framesocieta.Name = "framesocieta"
        Me.framesocieta.Padding = New System.Windows.Forms.Padding(5)
        Me.framesocieta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.framesocieta.Size = New System.Drawing.Size(419, 296)
        Me.framesocieta.TabIndex = 86
        Me.framesocieta.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 89
        Me.Label2.Tag = ""
        Me.Label2.Text = "Ds_:"
        '
        'cmdImage
        '
        Me.cmdImage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImage.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImage.Location = New System.Drawing.Point(382, 134)
        Me.cmdImage.Name = "cmdImage"
        Me.cmdImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImage.Size = New System.Drawing.Size(29, 21)
        Me.cmdImage.TabIndex = 88
        Me.cmdImage.Text = "..."
        Me.cmdImage.UseVisualStyleBackColor = False
        '
        'cPathlogo
        '
        Me.cPathlogo.BackColor = System.Drawing.SystemColors.Control
        Me.cPathlogo.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cPathlogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cPathlogo.Location = New System.Drawing.Point(364, 440)
        Me.cPathlogo.Name = "cPathlogo"
        Me.cPathlogo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cPathlogo.Size = New System.Drawing.Size(29, 21)
        Me.cPathlogo.TabIndex = 6
        Me.cPathlogo.Text = "..."
        Me.cPathlogo.UseVisualStyleBackColor = False
        Me.cPathlogo.Visible = False
        '
        'TextLogoA
        '
        Me.TextLogoA.AcceptsReturn = True
        Me.TextLogoA.BackColor = System.Drawing.SystemColors.Window
        Me.TextLogoA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextLogoA.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextLogoA.ForeColor = System.Drawing.Color.Black
        Me.TextLogoA.Location = New System.Drawing.Point(117, 204)
        Me.TextLogoA.MaxLength = 0
        Me.TextLogoA.Name = "TextLogoA"
        Me.TextLogoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextLogoA.Size = New System.Drawing.Size(259, 22)
        Me.TextLogoA.TabIndex = 1
        '
        'TextDs_4
        '
        Me.TextDs_4.AcceptsReturn = True
        Me.TextDs_4.BackColor = System.Drawing.SystemColors.Window
        Me.TextDs_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextDs_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextDs_4.ForeColor = System.Drawing.Color.Black
        Me.TextDs_4.Location = New System.Drawing.Point(117, 105)
        Me.TextDs_4.MaxLength = 0
        Me.TextDs_4.Name = "TextDs_4"
        Me.TextDs_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextDs_4.Size = New System.Drawing.Size(294, 22)
        Me.TextDs_4.TabIndex = 2
        '
        'TextFirma2
        '
        Me.TextFirma2.AcceptsReturn = True
        Me.TextFirma2.BackColor = System.Drawing.SystemColors.Window
        Me.TextFirma2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextFirma2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextFirma2.ForeColor = System.Drawing.Color.Black
        Me.TextFirma2.Location = New System.Drawing.Point(117, 263)
        Me.TextFirma2.MaxLength = 0
        Me.TextFirma2.Name = "TextFirma2"
        Me.TextFirma2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextFirma2.Size = New System.Drawing.Size(294, 22)
        Me.TextFirma2.TabIndex = 3
        '
        'TextFirma1
        '
        Me.TextFirma1.AcceptsReturn = True
        Me.TextFirma1.BackColor = System.Drawing.SystemColors.Window
        Me.TextFirma1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextFirma1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextFirma1.ForeColor = System.Drawing.Color.Black
        Me.TextFirma1.Location = New System.Drawing.Point(117, 235)
        Me.TextFirma1.MaxLength = 0
        Me.TextFirma1.Name = "TextFirma1"
        Me.TextFirma1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextFirma1.Size = New System.Drawing.Size(294, 22)
        Me.TextFirma1.TabIndex = 4
        '
        'TextAutorizzazione
        '
        Me.TextAutorizzazione.AcceptsReturn = True
        Me.TextAutorizzazione.BackColor = System.Drawing.SystemColors.Window
        Me.TextAutorizzazione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextAutorizzazione.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextAutorizzazione.ForeColor = System.Drawing.Color.Black
        Me.TextAutorizzazione.Location = New System.Drawing.Point(117, 161)
        Me.TextAutorizzazione.MaxLength = 0
        Me.TextAutorizzazione.Multiline = True
        Me.TextAutorizzazione.Name = "TextAutorizzazione"
        Me.TextAutorizzazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextAutorizzazione.Size = New System.Drawing.Size(259, 37)
        Me.TextAutorizzazione.TabIndex = 5
        '
        'TextDs_1
        '
        Me.TextDs_1.AcceptsReturn = True
        Me.TextDs_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextDs_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextDs_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextDs_1.ForeColor = System.Drawing.Color.Black
        Me.TextDs_1.Location = New System.Drawing.Point(117, 22)
        Me.TextDs_1.MaxLength = 0
        Me.TextDs_1.Name = "TextDs_1"
        Me.TextDs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextDs_1.Size = New System.Drawing.Size(294, 22)
        Me.TextDs_1.TabIndex = 7
        '
        'TextDs_2
        '
        Me.TextDs_2.AcceptsReturn = True
        Me.TextDs_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextDs_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextDs_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextDs_2.ForeColor = System.Drawing.Color.Black
        Me.TextDs_2.Location = New System.Drawing.Point(117, 50)
        Me.TextDs_2.MaxLength = 0
        Me.TextDs_2.Name = "TextDs_2"
        Me.TextDs_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextDs_2.Size = New System.Drawing.Size(294, 22)
        Me.TextDs_2.TabIndex = 8
        '
        'TextDs_3
        '
        Me.TextDs_3.AcceptsReturn = True
        Me.TextDs_3.BackColor = System.Drawing.SystemColors.Window
        Me.TextDs_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextDs_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextDs_3.ForeColor = System.Drawing.Color.Black
        Me.TextDs_3.Location = New System.Drawing.Point(117, 78)
        Me.TextDs_3.MaxLength = 0
        Me.TextDs_3.Name = "TextDs_3"
        Me.TextDs_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextDs_3.Size = New System.Drawing.Size(294, 22)
        Me.TextDs_3.TabIndex = 9
        '
        '_TextDs_5
        '
        Me._TextDs_5.AcceptsReturn = True
        Me._TextDs_5.BackColor = System.Drawing.SystemColors.Window
        Me._TextDs_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TextDs_5.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TextDs_5.ForeColor = System.Drawing.Color.Black
        Me._TextDs_5.Location = New System.Drawing.Point(88, 368)
        Me._TextDs_5.MaxLength = 0
        Me._TextDs_5.Name = "_TextDs_5"
        Me._TextDs_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TextDs_5.Size = New System.Drawing.Size(106, 21)
        Me._TextDs_5.TabIndex = 11
        Me._TextDs_5.Visible = False
        '
        '_TextDs_6
        '
        Me._TextDs_6.AcceptsReturn = True
        Me._TextDs_6.BackColor = System.Drawing.SystemColors.Window
        Me._TextDs_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TextDs_6.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TextDs_6.ForeColor = System.Drawing.Color.Black
        Me._TextDs_6.Location = New System.Drawing.Point(88, 396)
        Me._TextDs_6.MaxLength = 0
        Me._TextDs_6.Name = "_TextDs_6"
        Me._TextDs_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TextDs_6.Size = New System.Drawing.Size(206, 21)
        Me._TextDs_6.TabIndex = 12
        Me._TextDs_6.Visible = False
        '
        '_TextDs_7
        '
        Me._TextDs_7.AcceptsReturn = True
        Me._TextDs_7.BackColor = System.Drawing.SystemColors.Window
        Me._TextDs_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TextDs_7.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TextDs_7.ForeColor = System.Drawing.Color.Black
        Me._TextDs_7.Location = New System.Drawing.Point(88, 424)
        Me._TextDs_7.MaxLength = 0
        Me._TextDs_7.Name = "_TextDs_7"
        Me._TextDs_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TextDs_7.Size = New System.Drawing.Size(206, 21)
        Me._TextDs_7.TabIndex = 13
        Me._TextDs_7.Visible = False
        '
        '_TextDs_8
        '
        Me._TextDs_8.AcceptsReturn = True
        Me._TextDs_8.BackColor = System.Drawing.SystemColors.Window
        Me._TextDs_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TextDs_8.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TextDs_8.ForeColor = System.Drawing.Color.Black
        Me._TextDs_8.Location = New System.Drawing.Point(88, 452)
        Me._TextDs_8.MaxLength = 0
        Me._TextDs_8.Name = "_TextDs_8"
        Me._TextDs_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TextDs_8.Size = New System.Drawing.Size(210, 21)
        Me._TextDs_8.TabIndex = 14
        Me._TextDs_8.Visible = False
        '
        'TextLogo
        '
        Me.TextLogo.AcceptsReturn = True
        Me.TextLogo.BackColor = System.Drawing.SystemColors.Window
        Me.TextLogo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextLogo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextLogo.ForeColor = System.Drawing.Color.Black
        Me.TextLogo.Location = New System.Drawing.Point(117, 133)
        Me.TextLogo.MaxLength = 0
        Me.TextLogo.Name = "TextLogo"
        Me.TextLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextLogo.Size = New System.Drawing.Size(259, 22)
        Me.TextLogo.TabIndex = 15
        '
        'PushButton1
        '
        Me.PushButton1.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.PushButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton1.Location = New System.Drawing.Point(382, 205)
        Me.PushButton1.Name = "PushButton1"
        Me.PushButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton1.Size = New System.Drawing.Size(29, 21)
        Me.PushButton1.TabIndex = 16
        Me.PushButton1.Text = "..."
        Me.PushButton1.UseVisualStyleBackColor = False
        '
        '_Label9_1
        '
        Me._Label9_1.AutoSize = True
        Me._Label9_1.BackColor = System.Drawing.Color.Transparent
        Me._Label9_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label9_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label9_1.Location = New System.Drawing.Point(8, 136)
        Me._Label9_1.Name = "_Label9_1"
        Me._Label9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_1.Size = New System.Drawing.Size(33, 13)
        Me._Label9_1.TabIndex = 30
        Me._Label9_1.Text = "Logo:"
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.Color.Transparent
        Me._Label3_6.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_6.Location = New System.Drawing.Point(32, 456)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(81, 17)
        Me._Label3_6.TabIndex = 29
        Me._Label3_6.Text = "Ds_8"
        Me._Label3_6.Visible = False
        '
        '_Label8_1
        '
        Me._Label8_1.BackColor = System.Drawing.Color.Transparent
        Me._Label8_1.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label8_1.Location = New System.Drawing.Point(32, 428)
        Me._Label8_1.Name = "_Label8_1"
        Me._Label8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_1.Size = New System.Drawing.Size(81, 17)
        Me._Label8_1.TabIndex = 28
        Me._Label8_1.Text = "Ds_7"
        Me._Label8_1.Visible = False
        '
        '_Label7_1
        '
        Me._Label7_1.BackColor = System.Drawing.Color.Transparent
        Me._Label7_1.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label7_1.Location = New System.Drawing.Point(32, 400)
        Me._Label7_1.Name = "_Label7_1"
        Me._Label7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_1.Size = New System.Drawing.Size(81, 17)
        Me._Label7_1.TabIndex = 27
        Me._Label7_1.Text = "Ds_6"
        Me._Label7_1.Visible = False
        '
        '_Label6_1
        '
        Me._Label6_1.BackColor = System.Drawing.Color.Transparent
        Me._Label6_1.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label6_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label6_1.Location = New System.Drawing.Point(32, 372)
        Me._Label6_1.Name = "_Label6_1"
        Me._Label6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label6_1.Size = New System.Drawing.Size(81, 17)
        Me._Label6_1.TabIndex = 26
        Me._Label6_1.Text = "Ds_5"
        Me._Label6_1.Visible = False
        '
        '_Label5_1
        '
        Me._Label5_1.BackColor = System.Drawing.Color.Transparent
        Me._Label5_1.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label5_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label5_1.Location = New System.Drawing.Point(32, 344)
        Me._Label5_1.Name = "_Label5_1"
        Me._Label5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label5_1.Size = New System.Drawing.Size(81, 17)
        Me._Label5_1.TabIndex = 25
        Me._Label5_1.Text = "Modules"
        Me._Label5_1.Visible = False
        '
        '_Label4_1
        '
        Me._Label4_1.AutoSize = True
        Me._Label4_1.BackColor = System.Drawing.Color.Transparent
        Me._Label4_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label4_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label4_1.Location = New System.Drawing.Point(8, 82)
        Me._Label4_1.Name = "_Label4_1"
        Me._Label4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_1.Size = New System.Drawing.Size(39, 13)
        Me._Label4_1.TabIndex = 24
        Me._Label4_1.Text = "Ds_2:"
        '
        '_Label1_17
        '
        Me._Label1_17.AutoSize = True
        Me._Label1_17.BackColor = System.Drawing.Color.Transparent
        Me._Label1_17.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label1_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_17.Location = New System.Drawing.Point(8, 25)
        Me._Label1_17.Name = "_Label1_17"
        Me._Label1_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_17.Size = New System.Drawing.Size(39, 13)
        Me._Label1_17.TabIndex = 22
        Me._Label1_17.Text = "Ds_1:"
        '
        'LabelFirma1
        '
        Me.LabelFirma1.AutoSize = True
        Me.LabelFirma1.BackColor = System.Drawing.SystemColors.Control
        Me.LabelFirma1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LabelFirma1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelFirma1.Location = New System.Drawing.Point(8, 238)
        Me.LabelFirma1.Name = "LabelFirma1"
        Me.LabelFirma1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelFirma1.Size = New System.Drawing.Size(41, 13)
        Me.LabelFirma1.TabIndex = 21
        Me.LabelFirma1.Text = "Firma 1"
        '
        'LabelFirma2
        '
        Me.LabelFirma2.AutoSize = True
        Me.LabelFirma2.BackColor = System.Drawing.SystemColors.Control
        Me.LabelFirma2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LabelFirma2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelFirma2.Location = New System.Drawing.Point(8, 268)
        Me.LabelFirma2.Name = "LabelFirma2"
        Me.LabelFirma2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelFirma2.Size = New System.Drawing.Size(41, 13)
        Me.LabelFirma2.TabIndex = 20
        Me.LabelFirma2.Text = "Firma 2"
        '
        'LabelAutorizzazione
        '
        Me.LabelAutorizzazione.AutoSize = True
        Me.LabelAutorizzazione.BackColor = System.Drawing.SystemColors.Control
        Me.LabelAutorizzazione.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LabelAutorizzazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelAutorizzazione.Location = New System.Drawing.Point(8, 164)
        Me.LabelAutorizzazione.Name = "LabelAutorizzazione"
        Me.LabelAutorizzazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelAutorizzazione.Size = New System.Drawing.Size(78, 13)
        Me.LabelAutorizzazione.TabIndex = 19
        Me.LabelAutorizzazione.Text = "Autorizzazione:"
        '
        '_Label4_2
        '
        Me._Label4_2.AutoSize = True
        Me._Label4_2.BackColor = System.Drawing.Color.Transparent
        Me._Label4_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label4_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label4_2.Location = New System.Drawing.Point(8, 109)
        Me._Label4_2.Name = "_Label4_2"
        Me._Label4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_2.Size = New System.Drawing.Size(39, 13)
        Me._Label4_2.TabIndex = 18
        Me._Label4_2.Text = "Ds_3:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 206)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(33, 13)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "Logo:"
        '
        'fretini
        '
        Me.fretini.BackColor = System.Drawing.SystemColors.Control
        Me.fretini.Controls.Add(Me.LinkLabel1)
        Me.fretini.Controls.Add(Me.Button1)
        Me.fretini.Controls.Add(Me._lblREPORT_0)
        Me.fretini.Controls.Add(Me.Text1_Hatch)
        Me.fretini.Controls.Add(Me.Labelhatch)
        Me.fretini.Controls.Add(Me.Button2)
        Me.fretini.Controls.Add(Me.TextBox1)
        Me.fretini.Controls.Add(Me.LblDownload)
        Me.fretini.Controls.Add(Me.LinkDownloadTextures)
        Me.fretini.Controls.Add(Me.cPath_0)
        Me.fretini.Controls.Add(Me.cPath_1)
        Me.fretini.Controls.Add(Me.cPath_2)
        Me.fretini.Controls.Add(Me.cPath_3)
        Me.fretini.Controls.Add(Me.Text1_0)
        Me.fretini.Controls.Add(Me.Text1_1)
        Me.fretini.Controls.Add(Me.Text1_2)
        Me.fretini.Controls.Add(Me.Text1_3)
        Me.fretini.Controls.Add(Me._Label3_0)
        Me.fretini.Controls.Add(Me._Label3_2)
        Me.fretini.Controls.Add(Me._Label3_3)
        Me.fretini.Controls.Add(Me._Label3_4)
        Me.fretini.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fretini.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fretini.Location = New System.Drawing.Point(433, 8)
        Me.fretini.Name = "fretini"
        Me.fretini.Padding = New System.Windows.Forms.Padding(5)
        Me.fretini.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fretini.Size = New System.Drawing.Size(394, 241)
        Me.fretini.TabIndex = 87
        Me.fretini.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 181)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(77, 13)
        Me.LinkLabel1.TabIndex = 93
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "3D Sottosuolo"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(350, 146)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(32, 23)
        Me.Button1.TabIndex = 90
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Text1_Hatch
        '
        Me.Text1_Hatch.AcceptsReturn = True
        Me.Text1_Hatch.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_Hatch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_Hatch.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_Hatch.ForeColor = System.Drawing.Color.Black
        Me.Text1_Hatch.Location = New System.Drawing.Point(142, 148)
        Me.Text1_Hatch.MaxLength = 0
        Me.Text1_Hatch.Name = "Text1_Hatch"
        Me.Text1_Hatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_Hatch.Size = New System.Drawing.Size(202, 22)
        Me.Text1_Hatch.TabIndex = 91
        '
        'Labelhatch
        '
        Me.Labelhatch.AutoSize = True
        Me.Labelhatch.BackColor = System.Drawing.SystemColors.Control
        Me.Labelhatch.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Labelhatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Labelhatch.Location = New System.Drawing.Point(8, 151)
        Me.Labelhatch.Name = "Labelhatch"
        Me.Labelhatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Labelhatch.Size = New System.Drawing.Size(82, 13)
        Me.Labelhatch.TabIndex = 92
        Me.Labelhatch.Text = "Cartella Hatch:"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(350, 176)
        Me.Button2.Name = "Button2"
        Me.Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2.Size = New System.Drawing.Size(32, 23)
        Me.Button2.TabIndex = 88
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(142, 176)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(202, 22)
        Me.TextBox1.TabIndex = 89
        '
        'LblDownload
        '
        Me.LblDownload.AutoSize = True
        Me.LblDownload.BackColor = System.Drawing.SystemColors.Control
        Me.LblDownload.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LblDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblDownload.Location = New System.Drawing.Point(8, 208)
        Me.LblDownload.Name = "LblDownload"
        Me.LblDownload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblDownload.Size = New System.Drawing.Size(61, 13)
        Me.LblDownload.TabIndex = 84
        Me.LblDownload.Text = "Download:"
        '
        'LinkDownloadTextures
        '
        Me.LinkDownloadTextures.AutoSize = True
        Me.LinkDownloadTextures.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LinkDownloadTextures.Location = New System.Drawing.Point(142, 208)
        Me.LinkDownloadTextures.Name = "LinkDownloadTextures"
        Me.LinkDownloadTextures.Size = New System.Drawing.Size(119, 13)
        Me.LinkDownloadTextures.TabIndex = 83
        Me.LinkDownloadTextures.TabStop = True
        Me.LinkDownloadTextures.Text = "Download Massivi 3D"
        '
        'cPath_0
        '
        Me.cPath_0.BackColor = System.Drawing.SystemColors.Control
        Me.cPath_0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cPath_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cPath_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cPath_0.Location = New System.Drawing.Point(350, 36)
        Me.cPath_0.Name = "cPath_0"
        Me.cPath_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cPath_0.Size = New System.Drawing.Size(32, 23)
        Me.cPath_0.TabIndex = 72
        Me.cPath_0.Text = "..."
        Me.cPath_0.UseVisualStyleBackColor = False
        '
        'cPath_1
        '
        Me.cPath_1.BackColor = System.Drawing.SystemColors.Control
        Me.cPath_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cPath_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cPath_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cPath_1.Location = New System.Drawing.Point(350, 65)
        Me.cPath_1.Name = "cPath_1"
        Me.cPath_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cPath_1.Size = New System.Drawing.Size(32, 23)
        Me.cPath_1.TabIndex = 71
        Me.cPath_1.Text = "..."
        Me.cPath_1.UseVisualStyleBackColor = False
        '
        'cPath_2
        '
        Me.cPath_2.BackColor = System.Drawing.SystemColors.Control
        Me.cPath_2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cPath_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cPath_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cPath_2.Location = New System.Drawing.Point(350, 92)
        Me.cPath_2.Name = "cPath_2"
        Me.cPath_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cPath_2.Size = New System.Drawing.Size(32, 23)
        Me.cPath_2.TabIndex = 70
        Me.cPath_2.Text = "..."
        Me.cPath_2.UseVisualStyleBackColor = False
        '
        'cPath_3
        '
        Me.cPath_3.BackColor = System.Drawing.SystemColors.Control
        Me.cPath_3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cPath_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cPath_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cPath_3.Location = New System.Drawing.Point(350, 120)
        Me.cPath_3.Name = "cPath_3"
        Me.cPath_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cPath_3.Size = New System.Drawing.Size(32, 23)
        Me.cPath_3.TabIndex = 69
        Me.cPath_3.Text = "..."
        Me.cPath_3.UseVisualStyleBackColor = False
        '
        'Text1_0
        '
        Me.Text1_0.AcceptsReturn = True
        Me.Text1_0.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_0.ForeColor = System.Drawing.Color.Black
        Me.Text1_0.Location = New System.Drawing.Point(142, 36)
        Me.Text1_0.MaxLength = 0
        Me.Text1_0.Name = "Text1_0"
        Me.Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_0.Size = New System.Drawing.Size(202, 22)
        Me.Text1_0.TabIndex = 75
        '
        'Text1_1
        '
        Me.Text1_1.AcceptsReturn = True
        Me.Text1_1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_1.ForeColor = System.Drawing.Color.Black
        Me.Text1_1.Location = New System.Drawing.Point(142, 64)
        Me.Text1_1.MaxLength = 0
        Me.Text1_1.Name = "Text1_1"
        Me.Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_1.Size = New System.Drawing.Size(202, 22)
        Me.Text1_1.TabIndex = 76
        '
        'Text1_2
        '
        Me.Text1_2.AcceptsReturn = True
        Me.Text1_2.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_2.ForeColor = System.Drawing.Color.Black
        Me.Text1_2.Location = New System.Drawing.Point(142, 92)
        Me.Text1_2.MaxLength = 0
        Me.Text1_2.Name = "Text1_2"
        Me.Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_2.Size = New System.Drawing.Size(202, 22)
        Me.Text1_2.TabIndex = 77
        '
        'Text1_3
        '
        Me.Text1_3.AcceptsReturn = True
        Me.Text1_3.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_3.ForeColor = System.Drawing.Color.Black
        Me.Text1_3.Location = New System.Drawing.Point(142, 120)
        Me.Text1_3.MaxLength = 0
        Me.Text1_3.Name = "Text1_3"
        Me.Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_3.Size = New System.Drawing.Size(202, 22)
        Me.Text1_3.TabIndex = 78
        '
        '_Label3_0
        '
        Me._Label3_0.AutoSize = True
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_0.Location = New System.Drawing.Point(8, 39)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(96, 13)
        Me._Label3_0.TabIndex = 82
        Me._Label3_0.Text = "Cartella 3D Sotto:"
        '
        '_Label3_2
        '
        Me._Label3_2.AutoSize = True
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_2.Location = New System.Drawing.Point(8, 67)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(88, 13)
        Me._Label3_2.TabIndex = 81
        Me._Label3_2.Text = "Cartella Massivi:"
        '
        '_Label3_3
        '
        Me._Label3_3.AutoSize = True
        Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_3.Location = New System.Drawing.Point(8, 123)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(61, 13)
        Me._Label3_3.TabIndex = 80
        Me._Label3_3.Text = "Cartella Dxf:"
        '
        '_Label3_4
        '
        Me._Label3_4.AutoSize = True
        Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_4.Location = New System.Drawing.Point(8, 95)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(37, 13)
        Me._Label3_4.TabIndex = 79
        Me._Label3_4.Text = "Utils:"
        '
        'cPath_22
        '
        Me.cPath_22.BackColor = System.Drawing.SystemColors.Control
        Me.cPath_22.Font = New System.Drawing.Font("Arial Black", 8.25!)
        Me.cPath_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cPath_22.Location = New System.Drawing.Point(1327, 24)
        Me.cPath_22.Name = "cPath_22"
        Me.cPath_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cPath_22.Size = New System.Drawing.Size(29, 21)
        Me.cPath_22.TabIndex = 73
        Me.cPath_22.Text = "..."
        Me.cPath_22.UseVisualStyleBackColor = False
        Me.cPath_22.Visible = False
        '
        'Text1_22
        '
        Me.Text1_22.AcceptsReturn = True
        Me.Text1_22.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_22.Font = New System.Drawing.Font("Arial Black", 8.25!)
        Me.Text1_22.ForeColor = System.Drawing.Color.Black
        Me.Text1_22.Location = New System.Drawing.Point(1117, 25)
        Me.Text1_22.MaxLength = 0
        Me.Text1_22.Name = "Text1_22"
        Me.Text1_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_22.Size = New System.Drawing.Size(202, 21)
        Me.Text1_22.TabIndex = 74
        Me.Text1_22.Visible = False
        '
        '_Label3_7
        '
        Me._Label3_7.AutoSize = True
        Me._Label3_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_7.Font = New System.Drawing.Font("Arial Black", 8.25!)
        Me._Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_7.Location = New System.Drawing.Point(1005, 37)
        Me._Label3_7.Name = "_Label3_7"
        Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_7.Size = New System.Drawing.Size(74, 13)
        Me._Label3_7.TabIndex = 83
        Me._Label3_7.Text = "3D Sottosuolo"
        Me._Label3_7.Visible = False
        '
        'frelazione
        '
        Me.frelazione.BackColor = System.Drawing.SystemColors.Control
        Me.frelazione.Controls.Add(Me.CMBCaratteristicheStrumentali)
        Me.frelazione.Controls.Add(Me.CMBTipo_stampa)
        Me.frelazione.Controls.Add(Me.Label4)
        Me.frelazione.Controls.Add(Me._lblREPORT_1)
        Me.frelazione.Controls.Add(Me.Label5)
        Me.frelazione.Controls.Add(Me.Check2)
        Me.frelazione.Controls.Add(Me.Command3)
        Me.frelazione.Controls.Add(Me.Text1_8)
        Me.frelazione.Controls.Add(Me._Frame1_0)
        Me.frelazione.Controls.Add(Me.fraSample1)
        Me.frelazione.Controls.Add(Me._Label5_0)
        Me.frelazione.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frelazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frelazione.Location = New System.Drawing.Point(8, 8)
        Me.frelazione.Name = "frelazione"
        Me.frelazione.Padding = New System.Windows.Forms.Padding(5)
        Me.frelazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frelazione.Size = New System.Drawing.Size(419, 306)
        Me.frelazione.TabIndex = 88
        Me.frelazione.TabStop = False
        '
        'CMBCaratteristicheStrumentali
        '
        Me.CMBCaratteristicheStrumentali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBCaratteristicheStrumentali.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CMBCaratteristicheStrumentali.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CMBCaratteristicheStrumentali.FormattingEnabled = True
        Me.CMBCaratteristicheStrumentali.Items.AddRange(New Object() {"No", "Si"})
        Me.CMBCaratteristicheStrumentali.Location = New System.Drawing.Point(264, 269)
        Me.CMBCaratteristicheStrumentali.Name = "CMBCaratteristicheStrumentali"
        Me.CMBCaratteristicheStrumentali.Size = New System.Drawing.Size(147, 23)
        Me.CMBCaratteristicheStrumentali.TabIndex = 59
        '
        'CMBTipo_stampa
        '
        Me.CMBTipo_stampa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBTipo_stampa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CMBTipo_stampa.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CMBTipo_stampa.FormattingEnabled = True
        Me.CMBTipo_stampa.Items.AddRange(New Object() {"No", "Si"})
        Me.CMBTipo_stampa.Location = New System.Drawing.Point(264, 240)
        Me.CMBTipo_stampa.Name = "CMBTipo_stampa"
        Me.CMBTipo_stampa.Size = New System.Drawing.Size(147, 23)
        Me.CMBTipo_stampa.TabIndex = 58
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 243)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(86, 15)
        Me.Label4.TabIndex = 56
        Me.Label4.Tag = "-Stamp condensed report"
        Me.Label4.Text = "Impaginazione:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 272)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(146, 15)
        Me.Label5.TabIndex = 57
        Me.Label5.Tag = "-Stamp instrument characteristics"
        Me.Label5.Text = "Caratteristiche Strumentali"
        '
        'Check2
        '
        Me.Check2.AutoSize = True
        Me.Check2.BackColor = System.Drawing.SystemColors.Control
        Me.Check2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Check2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check2.Location = New System.Drawing.Point(8, 189)
        Me.Check2.Name = "Check2"
        Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2.Size = New System.Drawing.Size(193, 17)
        Me.Check2.TabIndex = 35
        Me.Check2.Text = "Stampa Indirizzo Intervento 1"
        Me.Check2.UseVisualStyleBackColor = False
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command3.Location = New System.Drawing.Point(261, 185)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(150, 23)
        Me.Command3.TabIndex = 33
        Me.Command3.Text = "Campi Indirizzi Intervento"
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Text1_8
        '
        Me.Text1_8.AcceptsReturn = True
        Me.Text1_8.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_8.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_8.ForeColor = System.Drawing.Color.Black
        Me.Text1_8.Location = New System.Drawing.Point(170, 212)
        Me.Text1_8.MaxLength = 0
        Me.Text1_8.Name = "Text1_8"
        Me.Text1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_8.Size = New System.Drawing.Size(241, 22)
        Me.Text1_8.TabIndex = 34
        '
        '_Frame1_0
        '
        Me._Frame1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_0.Controls.Add(Me.Text1_7)
        Me._Frame1_0.Controls.Add(Me.Text1_6)
        Me._Frame1_0.Controls.Add(Me.Text1_5)
        Me._Frame1_0.Controls.Add(Me.Text1_4)
        Me._Frame1_0.Controls.Add(Me.Label18)
        Me._Frame1_0.Controls.Add(Me.Label17)
        Me._Frame1_0.Controls.Add(Me.Label16)
        Me._Frame1_0.Controls.Add(Me.Label15)
        Me._Frame1_0.Controls.Add(Me._Label1_3)
        Me._Frame1_0.Controls.Add(Me._Label1_4)
        Me._Frame1_0.Controls.Add(Me._Label1_2)
        Me._Frame1_0.Controls.Add(Me._Label1_1)
        Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame1_0.Location = New System.Drawing.Point(8, 36)
        Me._Frame1_0.Name = "_Frame1_0"
        Me._Frame1_0.Padding = New System.Windows.Forms.Padding(5)
        Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_0.Size = New System.Drawing.Size(194, 143)
        Me._Frame1_0.TabIndex = 36
        Me._Frame1_0.TabStop = False
        Me._Frame1_0.Text = "Orientamento"
        '
        'Text1_7
        '
        Me.Text1_7.AcceptsReturn = True
        Me.Text1_7.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_7.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_7.ForeColor = System.Drawing.Color.Black
        Me.Text1_7.Location = New System.Drawing.Point(98, 107)
        Me.Text1_7.MaxLength = 0
        Me.Text1_7.Name = "Text1_7"
        Me.Text1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_7.Size = New System.Drawing.Size(54, 22)
        Me.Text1_7.TabIndex = 37
        Me.Text1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text1_6
        '
        Me.Text1_6.AcceptsReturn = True
        Me.Text1_6.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_6.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_6.ForeColor = System.Drawing.Color.Black
        Me.Text1_6.Location = New System.Drawing.Point(98, 79)
        Me.Text1_6.MaxLength = 0
        Me.Text1_6.Name = "Text1_6"
        Me.Text1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_6.Size = New System.Drawing.Size(54, 22)
        Me.Text1_6.TabIndex = 38
        Me.Text1_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text1_5
        '
        Me.Text1_5.AcceptsReturn = True
        Me.Text1_5.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_5.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_5.ForeColor = System.Drawing.Color.Black
        Me.Text1_5.Location = New System.Drawing.Point(98, 51)
        Me.Text1_5.MaxLength = 0
        Me.Text1_5.Name = "Text1_5"
        Me.Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_5.Size = New System.Drawing.Size(54, 22)
        Me.Text1_5.TabIndex = 39
        Me.Text1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text1_4
        '
        Me.Text1_4.AcceptsReturn = True
        Me.Text1_4.BackColor = System.Drawing.SystemColors.Window
        Me.Text1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Text1_4.ForeColor = System.Drawing.Color.Black
        Me.Text1_4.Location = New System.Drawing.Point(98, 23)
        Me.Text1_4.MaxLength = 0
        Me.Text1_4.Name = "Text1_4"
        Me.Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1_4.Size = New System.Drawing.Size(54, 22)
        Me.Text1_4.TabIndex = 40
        Me.Text1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(158, 110)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = " m"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(158, 82)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(21, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = " m"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(158, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(21, 13)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = " m"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(158, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(21, 13)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = " m"
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.Location = New System.Drawing.Point(8, 82)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(46, 13)
        Me._Label1_3.TabIndex = 44
        Me._Label1_3.Text = "Quota 3"
        '
        '_Label1_4
        '
        Me._Label1_4.AutoSize = True
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_4.Location = New System.Drawing.Point(8, 110)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(41, 13)
        Me._Label1_4.TabIndex = 43
        Me._Label1_4.Text = "Quota 4"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Location = New System.Drawing.Point(8, 54)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(51, 13)
        Me._Label1_2.TabIndex = 42
        Me._Label1_2.Text = "Quota 2:"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(8, 26)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(60, 13)
        Me._Label1_1.TabIndex = 41
        Me._Label1_1.Text = "Larghezza:"
        '
        'fraSample1
        '
        Me.fraSample1.BackColor = System.Drawing.SystemColors.Control
        Me.fraSample1.Controls.Add(Me.Check1)
        Me.fraSample1.Controls.Add(Me.PictTableB)
        Me.fraSample1.Controls.Add(Me.PictTableI)
        Me.fraSample1.Controls.Add(Me._Label4_0)
        Me.fraSample1.Controls.Add(Me._Label3_5)
        Me.fraSample1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.fraSample1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSample1.Location = New System.Drawing.Point(208, 39)
        Me.fraSample1.Name = "fraSample1"
        Me.fraSample1.Padding = New System.Windows.Forms.Padding(5)
        Me.fraSample1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSample1.Size = New System.Drawing.Size(203, 105)
        Me.fraSample1.TabIndex = 49
        Me.fraSample1.TabStop = False
        Me.fraSample1.Text = "Esempio"
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(8, 23)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(114, 18)
        Me.Check1.TabIndex = 52
        Me.Check1.Text = "Stampa Tabella"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'PictTableB
        '
        Me.PictTableB.BackColor = System.Drawing.SystemColors.Window
        Me.PictTableB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictTableB.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictTableB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictTableB.Location = New System.Drawing.Point(170, 75)
        Me.PictTableB.Name = "PictTableB"
        Me.PictTableB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictTableB.Size = New System.Drawing.Size(25, 19)
        Me.PictTableB.TabIndex = 51
        Me.PictTableB.TabStop = False
        '
        'PictTableI
        '
        Me.PictTableI.BackColor = System.Drawing.SystemColors.Window
        Me.PictTableI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictTableI.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictTableI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictTableI.Location = New System.Drawing.Point(170, 50)
        Me.PictTableI.Name = "PictTableI"
        Me.PictTableI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictTableI.Size = New System.Drawing.Size(25, 19)
        Me.PictTableI.TabIndex = 50
        Me.PictTableI.TabStop = False
        '
        '_Label4_0
        '
        Me._Label4_0.AutoSize = True
        Me._Label4_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label4_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label4_0.Location = New System.Drawing.Point(8, 77)
        Me._Label4_0.Name = "_Label4_0"
        Me._Label4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_0.Size = New System.Drawing.Size(81, 13)
        Me._Label4_0.TabIndex = 54
        Me._Label4_0.Text = "Tabella Stile I:"
        '
        '_Label3_5
        '
        Me._Label3_5.AutoSize = True
        Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_5.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_5.Location = New System.Drawing.Point(8, 52)
        Me._Label3_5.Name = "_Label3_5"
        Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_5.Size = New System.Drawing.Size(107, 13)
        Me._Label3_5.TabIndex = 53
        Me._Label3_5.Text = "Tabella Stile Italiano:"
        '
        '_Label5_0
        '
        Me._Label5_0.AutoSize = True
        Me._Label5_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label5_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Label5_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label5_0.Location = New System.Drawing.Point(8, 215)
        Me._Label5_0.Name = "_Label5_0"
        Me._Label5_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label5_0.Size = New System.Drawing.Size(120, 13)
        Me._Label5_0.TabIndex = 55
        Me._Label5_0.Text = "Descrizione Intervento:"
        '
        'fmisura
        '
        Me.fmisura.BackColor = System.Drawing.SystemColors.Control
        Me.fmisura.Controls.Add(Me.RDMKS)
        Me.fmisura.Controls.Add(Me.RDSI)
        Me.fmisura.Controls.Add(Me._lblTEXTURE_2)
        Me.fmisura.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmisura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmisura.Location = New System.Drawing.Point(433, 255)
        Me.fmisura.Name = "fmisura"
        Me.fmisura.Padding = New System.Windows.Forms.Padding(5)
        Me.fmisura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmisura.Size = New System.Drawing.Size(394, 62)
        Me.fmisura.TabIndex = 89
        Me.fmisura.TabStop = False
        Me.fmisura.Tag = "-Unit of measure"
        '
        'RDMKS
        '
        Me.RDMKS.AutoSize = True
        Me.RDMKS.BackColor = System.Drawing.SystemColors.Control
        Me.RDMKS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RDMKS.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.RDMKS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RDMKS.Location = New System.Drawing.Point(8, 32)
        Me.RDMKS.Name = "RDMKS"
        Me.RDMKS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RDMKS.Size = New System.Drawing.Size(53, 18)
        Me.RDMKS.TabIndex = 68
        Me.RDMKS.TabStop = True
        Me.RDMKS.Text = "MKS"
        Me.RDMKS.UseVisualStyleBackColor = False
        '
        'RDSI
        '
        Me.RDSI.AutoSize = True
        Me.RDSI.BackColor = System.Drawing.SystemColors.Control
        Me.RDSI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RDSI.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.RDSI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RDSI.Location = New System.Drawing.Point(67, 32)
        Me.RDSI.Name = "RDSI"
        Me.RDSI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RDSI.Size = New System.Drawing.Size(40, 18)
        Me.RDSI.TabIndex = 69
        Me.RDSI.TabStop = True
        Me.RDSI.Text = "SI"
        Me.RDSI.UseVisualStyleBackColor = False
        '
        '_lblTEXTURE_2
        '
        Me._lblTEXTURE_2.BackColor = System.Drawing.Color.Gainsboro
        Me._lblTEXTURE_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lblTEXTURE_2.ForeColor = System.Drawing.Color.Black
        Me._lblTEXTURE_2.Location = New System.Drawing.Point(0, 8)
        Me._lblTEXTURE_2.Name = "_lblTEXTURE_2"
        Me._lblTEXTURE_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTEXTURE_2.Size = New System.Drawing.Size(394, 21)
        Me._lblTEXTURE_2.TabIndex = 95
        Me._lblTEXTURE_2.Text = "Unità di Misura"
        Me._lblTEXTURE_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.RdGuidaLocale)
        Me.GroupBox1.Controls.Add(Me.RdGuidaWeb)
        Me.GroupBox1.Controls.Add(Me.lblguida)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(989, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(394, 56)
        Me.GroupBox1.TabIndex = 96
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "-Unit of measure"
        '
        'RdGuidaLocale
        '
        Me.RdGuidaLocale.AutoSize = True
        Me.RdGuidaLocale.BackColor = System.Drawing.SystemColors.Control
        Me.RdGuidaLocale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RdGuidaLocale.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.RdGuidaLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RdGuidaLocale.Location = New System.Drawing.Point(8, 23)
        Me.RdGuidaLocale.Name = "RdGuidaLocale"
        Me.RdGuidaLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RdGuidaLocale.Size = New System.Drawing.Size(63, 18)
        Me.RdGuidaLocale.TabIndex = 66
        Me.RdGuidaLocale.TabStop = True
        Me.RdGuidaLocale.Text = "Locale"
        Me.RdGuidaLocale.UseVisualStyleBackColor = False
        '
        'RdGuidaWeb
        '
        Me.RdGuidaWeb.AutoSize = True
        Me.RdGuidaWeb.BackColor = System.Drawing.SystemColors.Control
        Me.RdGuidaWeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RdGuidaWeb.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.RdGuidaWeb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RdGuidaWeb.Location = New System.Drawing.Point(84, 23)
        Me.RdGuidaWeb.Name = "RdGuidaWeb"
        Me.RdGuidaWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RdGuidaWeb.Size = New System.Drawing.Size(55, 18)
        Me.RdGuidaWeb.TabIndex = 67
        Me.RdGuidaWeb.TabStop = True
        Me.RdGuidaWeb.Text = "Web"
        Me.RdGuidaWeb.UseVisualStyleBackColor = False
        '
        'lblguida
        '
        Me.lblguida.BackColor = System.Drawing.Color.Gainsboro
        Me.lblguida.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblguida.ForeColor = System.Drawing.Color.Black
        Me.lblguida.Location = New System.Drawing.Point(158, 23)
        Me.lblguida.Name = "lblguida"
        Me.lblguida.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblguida.Size = New System.Drawing.Size(394, 21)
        Me.lblguida.TabIndex = 97
        Me.lblguida.Text = "Impostazioni della guida in linea"
        Me.lblguida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.labelgrafica)
        Me.GroupBox2.Controls.Add(Me.CB_MostraDiagrammi)
        Me.GroupBox2.Controls.Add(Me.TB_DimensioneTesti)
        Me.GroupBox2.Controls.Add(Me.CB_MostraData)
        Me.GroupBox2.Controls.Add(Me.CB_MostraNote)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 320)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(419, 145)
        Me.GroupBox2.TabIndex = 98
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "-Unit of measure"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(9, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.TabIndex = 100
        Me.Label3.Tag = "-Atom name"
        Me.Label3.Text = "Dim. caratteri:"
        '
        'labelgrafica
        '
        Me.labelgrafica.BackColor = System.Drawing.Color.Gainsboro
        Me.labelgrafica.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.labelgrafica.ForeColor = System.Drawing.Color.Black
        Me.labelgrafica.Location = New System.Drawing.Point(-1, 8)
        Me.labelgrafica.Name = "labelgrafica"
        Me.labelgrafica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelgrafica.Size = New System.Drawing.Size(420, 21)
        Me.labelgrafica.TabIndex = 99
        Me.labelgrafica.Tag = "-active vertical scale unit"
        Me.labelgrafica.Text = "Grafica "
        Me.labelgrafica.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CB_MostraDiagrammi
        '
        Me.CB_MostraDiagrammi.AutoSize = True
        Me.CB_MostraDiagrammi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CB_MostraDiagrammi.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CB_MostraDiagrammi.Location = New System.Drawing.Point(8, 114)
        Me.CB_MostraDiagrammi.Name = "CB_MostraDiagrammi"
        Me.CB_MostraDiagrammi.Size = New System.Drawing.Size(130, 20)
        Me.CB_MostraDiagrammi.TabIndex = 3
        Me.CB_MostraDiagrammi.Tag = "Commands.2D.Linestretch"
        Me.CB_MostraDiagrammi.Text = "Mostra Immagini"
        Me.CB_MostraDiagrammi.UseVisualStyleBackColor = True
        '
        'TB_DimensioneTesti
        '
        Me.TB_DimensioneTesti.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TB_DimensioneTesti.Location = New System.Drawing.Point(142, 37)
        Me.TB_DimensioneTesti.Name = "TB_DimensioneTesti"
        Me.TB_DimensioneTesti.Size = New System.Drawing.Size(100, 23)
        Me.TB_DimensioneTesti.TabIndex = 0
        '
        'CB_MostraData
        '
        Me.CB_MostraData.AutoSize = True
        Me.CB_MostraData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CB_MostraData.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CB_MostraData.Location = New System.Drawing.Point(8, 62)
        Me.CB_MostraData.Name = "CB_MostraData"
        Me.CB_MostraData.Size = New System.Drawing.Size(95, 20)
        Me.CB_MostraData.TabIndex = 1
        Me.CB_MostraData.Tag = "-2D command: plot scale"
        Me.CB_MostraData.Text = "Mostra data"
        Me.CB_MostraData.UseVisualStyleBackColor = True
        '
        'CB_MostraNote
        '
        Me.CB_MostraNote.AutoSize = True
        Me.CB_MostraNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CB_MostraNote.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CB_MostraNote.Location = New System.Drawing.Point(8, 88)
        Me.CB_MostraNote.Name = "CB_MostraNote"
        Me.CB_MostraNote.Size = New System.Drawing.Size(96, 20)
        Me.CB_MostraNote.TabIndex = 2
        Me.CB_MostraNote.Tag = "-Analytical model:"
        Me.CB_MostraNote.Text = "Mostra note"
        Me.CB_MostraNote.UseVisualStyleBackColor = True
        '
        'TBCursoreAxeSize
        '
        Me.TBCursoreAxeSize.AcceptsReturn = True
        Me.TBCursoreAxeSize.BackColor = System.Drawing.SystemColors.Window
        Me.TBCursoreAxeSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBCursoreAxeSize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBCursoreAxeSize.ForeColor = System.Drawing.Color.Black
        Me.TBCursoreAxeSize.Location = New System.Drawing.Point(1172, 125)
        Me.TBCursoreAxeSize.MaxLength = 0
        Me.TBCursoreAxeSize.Name = "TBCursoreAxeSize"
        Me.TBCursoreAxeSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBCursoreAxeSize.Size = New System.Drawing.Size(54, 22)
        Me.TBCursoreAxeSize.TabIndex = 86
        Me.TBCursoreAxeSize.Text = "0"
        Me.TBCursoreAxeSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblgraficadimensionecursore
        '
        Me.lblgraficadimensionecursore.AutoSize = True
        Me.lblgraficadimensionecursore.BackColor = System.Drawing.Color.Transparent
        Me.lblgraficadimensionecursore.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblgraficadimensionecursore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblgraficadimensionecursore.Location = New System.Drawing.Point(989, 128)
        Me.lblgraficadimensionecursore.Name = "lblgraficadimensionecursore"
        Me.lblgraficadimensionecursore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblgraficadimensionecursore.Size = New System.Drawing.Size(131, 13)
        Me.lblgraficadimensionecursore.TabIndex = 87
        Me.lblgraficadimensionecursore.Text = "Dimensione cursore:"
        '
        'LblDatiSocieta
        '
        Me.LblDatiSocieta.BackColor = System.Drawing.Color.Gainsboro
        Me.LblDatiSocieta.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LblDatiSocieta.ForeColor = System.Drawing.Color.Black
        Me.LblDatiSocieta.Location = New System.Drawing.Point(8, -16)
        Me.LblDatiSocieta.Name = "LblDatiSocieta"
        Me.LblDatiSocieta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblDatiSocieta.Size = New System.Drawing.Size(419, 21)
        Me.LblDatiSocieta.TabIndex = 94
        Me.LblDatiSocieta.Text = "Dati Societa"
        Me.LblDatiSocieta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_lblREPORT_1
        '
        Me._lblREPORT_1.BackColor = System.Drawing.Color.Gainsboro
        Me._lblREPORT_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lblREPORT_1.ForeColor = System.Drawing.Color.Black
        Me._lblREPORT_1.Location = New System.Drawing.Point(0, 8)
        Me._lblREPORT_1.Name = "_lblREPORT_1"
        Me._lblREPORT_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblREPORT_1.Size = New System.Drawing.Size(419, 21)
        Me._lblREPORT_1.TabIndex = 93
        Me._lblREPORT_1.Text = "Impostazioni Relazione di calcolo - Tipo di Intervento"
        Me._lblREPORT_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_lblREPORT_0
        '
        Me._lblREPORT_0.BackColor = System.Drawing.Color.Gainsboro
        Me._lblREPORT_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lblREPORT_0.ForeColor = System.Drawing.Color.Black
        Me._lblREPORT_0.Location = New System.Drawing.Point(0, 7)
        Me._lblREPORT_0.Name = "_lblREPORT_0"
        Me._lblREPORT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblREPORT_0.Size = New System.Drawing.Size(394, 21)
        Me._lblREPORT_0.TabIndex = 92
        Me._lblREPORT_0.Text = "Percorsi"
        Me._lblREPORT_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1001, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(394, 21)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Connessione a Internet "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkConnessioniWeb
        '
        Me.ChkConnessioniWeb.AutoSize = True
        Me.ChkConnessioniWeb.BackColor = System.Drawing.SystemColors.Control
        Me.ChkConnessioniWeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChkConnessioniWeb.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ChkConnessioniWeb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkConnessioniWeb.Location = New System.Drawing.Point(1001, 195)
        Me.ChkConnessioniWeb.Name = "ChkConnessioniWeb"
        Me.ChkConnessioniWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkConnessioniWeb.Size = New System.Drawing.Size(177, 18)
        Me.ChkConnessioniWeb.TabIndex = 101
        Me.ChkConnessioniWeb.Text = "Abilita connessioni Internet"
        Me.ChkConnessioniWeb.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(433, 443)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(394, 21)
        Me.ProgressBar1.TabIndex = 102
        Me.ProgressBar1.Visible = False
        '
        'USC_PREFER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TBCursoreAxeSize)
        Me.Controls.Add(Me.lblgraficadimensionecursore)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cPath_22)
        Me.Controls.Add(Me.ChkConnessioniWeb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.framesocieta)
        Me.Controls.Add(Me.fretini)
        Me.Controls.Add(Me.Text1_22)
        Me.Controls.Add(Me.frelazione)
        Me.Controls.Add(Me.fmisura)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me._Label3_7)
        Me.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "USC_PREFER"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(834, 474)
        Me.framesocieta.ResumeLayout(False)
        Me.framesocieta.PerformLayout()
        Me.fretini.ResumeLayout(False)
        Me.fretini.PerformLayout()
        Me.frelazione.ResumeLayout(False)
        Me.frelazione.PerformLayout()
        Me._Frame1_0.ResumeLayout(False)
        Me._Frame1_0.PerformLayout()
        Me.fraSample1.ResumeLayout(False)
        Me.fraSample1.PerformLayout()
        CType(Me.PictTableB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictTableI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmisura.ResumeLayout(False)
        Me.fmisura.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
