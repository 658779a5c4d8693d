Friend Partial Class FRM_OPZIONIGRAFICO
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_OPZIONIGRAFICO))
        Me.cmdImage = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TBLogoW = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text_Logo = New System.Windows.Forms.TextBox()
        Me.Text_Ditta2 = New System.Windows.Forms.TextBox()
        Me.Text_Ditta3 = New System.Windows.Forms.TextBox()
        Me.Text_Ditta1 = New System.Windows.Forms.TextBox()
        Me.Text_Ditta4 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PushButton1 = New System.Windows.Forms.Button()
        Me.PushButton3 = New System.Windows.Forms.Button()
        Me.Text_Autorizzazione4 = New System.Windows.Forms.TextBox()
        Me.Text_Autorizzazione3 = New System.Windows.Forms.TextBox()
        Me.Text_Autorizzazione2 = New System.Windows.Forms.TextBox()
        Me.Text_Autorizzazione1 = New System.Windows.Forms.TextBox()
        Me.Text_LogoA = New System.Windows.Forms.TextBox()
        Me.CheckAutorizzazioneVisibile = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Text_Firma2 = New System.Windows.Forms.TextBox()
        Me.Text_Firma1 = New System.Windows.Forms.TextBox()
        Me.PushButton2 = New System.Windows.Forms.Button()
        Me.TextNomeFileFirme = New System.Windows.Forms.TextBox()
        Me.SSCommand1 = New System.Windows.Forms.Button()
        Me.Txtcolor = New System.Windows.Forms.TextBox()
        Me.Picture3 = New System.Windows.Forms.Panel()
        Me._Opt1_0 = New System.Windows.Forms.RadioButton()
        Me._Opt1_1 = New System.Windows.Forms.RadioButton()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.ChkInfoStrumento = New System.Windows.Forms.CheckBox()
        Me.ChkStrati = New System.Windows.Forms.CheckBox()
        Me.ChkColpi = New System.Windows.Forms.CheckBox()
        Me.Chkscale = New System.Windows.Forms.CheckBox()
        Me.Chkspessore = New System.Windows.Forms.CheckBox()
        Me.ChkQuote = New System.Windows.Forms.CheckBox()
        Me.fg2 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12_panel = New System.Windows.Forms.Label()
        Me.CmdApplica = New System.Windows.Forms.Button()
        Me.Cmdok = New System.Windows.Forms.Button()
        Me.Frame7 = New System.Windows.Forms.GroupBox()
        Me.Txtinfo = New System.Windows.Forms.TextBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Chkresdimponi = New System.Windows.Forms.CheckBox()
        Me.textRdmax = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.Chkscalan = New System.Windows.Forms.CheckBox()
        Me.Cmbscalan = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.CmbVistaGraf = New System.Windows.Forms.ComboBox()
        Me.Cmblineesfondo = New System.Windows.Forms.ComboBox()
        Me._cColor_0 = New System.Windows.Forms.Button()
        Me._cColor_1 = New System.Windows.Forms.Button()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me._cColor_2 = New System.Windows.Forms.Button()
        Me.ComboStratigrafiaVisibile = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PushApplica = New System.Windows.Forms.Button()
        Me.Frame6 = New System.Windows.Forms.GroupBox()
        Me._Option1_0 = New System.Windows.Forms.RadioButton()
        Me._Option1_1 = New System.Windows.Forms.RadioButton()
        Me.PushButton4 = New System.Windows.Forms.Button()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.cmbscala = New System.Windows.Forms.ComboBox()
        Me.Chkscaleimposta = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._Pic1_1 = New System.Windows.Forms.PictureBox()
        Me._Pic1_2 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Picture4 = New System.Windows.Forms.Panel()
        Me.ImgData = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Image2 = New System.Windows.Forms.PictureBox()
        Me.Image4 = New System.Windows.Forms.PictureBox()
        Me.Image5 = New System.Windows.Forms.PictureBox()
        Me.Image6 = New System.Windows.Forms.PictureBox()
        Me.Image7 = New System.Windows.Forms.PictureBox()
        Me.Image8 = New System.Windows.Forms.PictureBox()
        Me.Image10 = New System.Windows.Forms.PictureBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Image9 = New System.Windows.Forms.PictureBox()
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Picture3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.fg2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fg2.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me._Pic1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Pic1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Picture4.SuspendLayout()
        CType(Me.ImgData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.Image9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdImage
        '
        Me.cmdImage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImage.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.cmdImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImage.Location = New System.Drawing.Point(327, 134)
        Me.cmdImage.Name = ax.ir(25321)
        Me.cmdImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImage.Size = New System.Drawing.Size(25, 21)
        Me.cmdImage.TabIndex = 77
        Me.cmdImage.Text = ax.ir(25329)
        Me.cmdImage.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TBLogoW)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmdImage)
        Me.GroupBox1.Controls.Add(Me.Text_Logo)
        Me.GroupBox1.Controls.Add(Me.Text_Ditta2)
        Me.GroupBox1.Controls.Add(Me.Text_Ditta3)
        Me.GroupBox1.Controls.Add(Me.Text_Ditta1)
        Me.GroupBox1.Controls.Add(Me.Text_Ditta4)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Font = New System.Drawing.Font(ax.ir(25357), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = ax.ir(25350)
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(473, 175)
        Me.GroupBox1.TabIndex = 71
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = ax.ir(25372)
        Me.GroupBox1.Text = ax.ir(26384)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label12.Location = New System.Drawing.Point(444, 138)
        Me.Label12.Name = ax.ir(26825)
        Me.Label12.Size = New System.Drawing.Size(21, 13)
        Me.Label12.TabIndex = 85
        Me.Label12.Text = ax.ir(28585)
        '
        'TBLogoW
        '
        Me.TBLogoW.AcceptsReturn = True
        Me.TBLogoW.BackColor = System.Drawing.SystemColors.Window
        Me.TBLogoW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBLogoW.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.TBLogoW.ForeColor = System.Drawing.Color.Black
        Me.TBLogoW.Location = New System.Drawing.Point(403, 134)
        Me.TBLogoW.MaxLength = 0
        Me.TBLogoW.Name = ax.ir(28621)
        Me.TBLogoW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBLogoW.Size = New System.Drawing.Size(35, 22)
        Me.TBLogoW.TabIndex = 84
        Me.TBLogoW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label2.Location = New System.Drawing.Point(379, 138)
        Me.Label2.Name = ax.ir(28642)
        Me.Label2.Size = New System.Drawing.Size(18, 13)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = ax.ir(28660)
        '
        'Text_Logo
        '
        Me.Text_Logo.AcceptsReturn = True
        Me.Text_Logo.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Logo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Logo.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Logo.ForeColor = System.Drawing.Color.Black
        Me.Text_Logo.Location = New System.Drawing.Point(81, 134)
        Me.Text_Logo.MaxLength = 0
        Me.Text_Logo.Name = ax.ir(4302)
        Me.Text_Logo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Logo.Size = New System.Drawing.Size(240, 22)
        Me.Text_Logo.TabIndex = 76
        '
        'Text_Ditta2
        '
        Me.Text_Ditta2.AcceptsReturn = True
        Me.Text_Ditta2.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Ditta2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Ditta2.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Ditta2.ForeColor = System.Drawing.Color.Black
        Me.Text_Ditta2.Location = New System.Drawing.Point(81, 50)
        Me.Text_Ditta2.MaxLength = 0
        Me.Text_Ditta2.Name = ax.ir(4498)
        Me.Text_Ditta2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Ditta2.Size = New System.Drawing.Size(357, 22)
        Me.Text_Ditta2.TabIndex = 75
        '
        'Text_Ditta3
        '
        Me.Text_Ditta3.AcceptsReturn = True
        Me.Text_Ditta3.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Ditta3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Ditta3.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Ditta3.ForeColor = System.Drawing.Color.Black
        Me.Text_Ditta3.Location = New System.Drawing.Point(81, 78)
        Me.Text_Ditta3.MaxLength = 0
        Me.Text_Ditta3.Name = ax.ir(4568)
        Me.Text_Ditta3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Ditta3.Size = New System.Drawing.Size(357, 22)
        Me.Text_Ditta3.TabIndex = 74
        '
        'Text_Ditta1
        '
        Me.Text_Ditta1.AcceptsReturn = True
        Me.Text_Ditta1.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Ditta1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Ditta1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Ditta1.ForeColor = System.Drawing.Color.Black
        Me.Text_Ditta1.Location = New System.Drawing.Point(81, 22)
        Me.Text_Ditta1.MaxLength = 0
        Me.Text_Ditta1.Name = ax.ir(5691)
        Me.Text_Ditta1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Ditta1.Size = New System.Drawing.Size(357, 22)
        Me.Text_Ditta1.TabIndex = 73
        '
        'Text_Ditta4
        '
        Me.Text_Ditta4.AcceptsReturn = True
        Me.Text_Ditta4.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Ditta4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Ditta4.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Ditta4.ForeColor = System.Drawing.Color.Black
        Me.Text_Ditta4.Location = New System.Drawing.Point(81, 106)
        Me.Text_Ditta4.MaxLength = 0
        Me.Text_Ditta4.Name = ax.ir(7233)
        Me.Text_Ditta4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Ditta4.Size = New System.Drawing.Size(357, 22)
        Me.Text_Ditta4.TabIndex = 72
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 81)
        Me.Label24.Name = ax.ir(7574)
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(39, 13)
        Me.Label24.TabIndex = 82
        Me.Label24.Tag = ax.ir(7604)
        Me.Label24.Text = ax.ir(7631)
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 53)
        Me.Label23.Name = ax.ir(7617)
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(39, 13)
        Me.Label23.TabIndex = 81
        Me.Label23.Tag = ax.ir(7636)
        Me.Label23.Text = ax.ir(523)
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 25)
        Me.Label22.Name = ax.ir(540)
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(39, 13)
        Me.Label22.TabIndex = 80
        Me.Label22.Tag = ax.ir(559)
        Me.Label22.Text = ax.ir(573)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 109)
        Me.Label13.Name = ax.ir(1612)
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(39, 13)
        Me.Label13.TabIndex = 79
        Me.Label13.Tag = ax.ir(1677)
        Me.Label13.Text = ax.ir(1666)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 138)
        Me.Label14.Name = ax.ir(1683)
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(33, 13)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = ax.ir(1701)
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.PushButton1)
        Me.GroupBox2.Controls.Add(Me.PushButton3)
        Me.GroupBox2.Controls.Add(Me.Text_Autorizzazione4)
        Me.GroupBox2.Controls.Add(Me.Text_Autorizzazione3)
        Me.GroupBox2.Controls.Add(Me.Text_Autorizzazione2)
        Me.GroupBox2.Controls.Add(Me.Text_Autorizzazione1)
        Me.GroupBox2.Controls.Add(Me.Text_LogoA)
        Me.GroupBox2.Controls.Add(Me.CheckAutorizzazioneVisibile)
        Me.GroupBox2.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 189)
        Me.GroupBox2.Name = ax.ir(1733)
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(473, 194)
        Me.GroupBox2.TabIndex = 62
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = ax.ir(1768)
        Me.GroupBox2.Text = ax.ir(1914)
        '
        'PushButton1
        '
        Me.PushButton1.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.PushButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton1.Location = New System.Drawing.Point(440, 24)
        Me.PushButton1.Name = ax.ir(1948)
        Me.PushButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton1.Size = New System.Drawing.Size(25, 21)
        Me.PushButton1.TabIndex = 70
        Me.PushButton1.Text = ax.ir(1963)
        Me.PushButton1.UseVisualStyleBackColor = False
        '
        'PushButton3
        '
        Me.PushButton3.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton3.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.PushButton3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton3.Location = New System.Drawing.Point(440, 137)
        Me.PushButton3.Name = ax.ir(1952)
        Me.PushButton3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton3.Size = New System.Drawing.Size(25, 21)
        Me.PushButton3.TabIndex = 69
        Me.PushButton3.Text = ax.ir(25329)
        Me.PushButton3.UseVisualStyleBackColor = False
        '
        'Text_Autorizzazione4
        '
        Me.Text_Autorizzazione4.AcceptsReturn = True
        Me.Text_Autorizzazione4.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Autorizzazione4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Autorizzazione4.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Autorizzazione4.ForeColor = System.Drawing.Color.Black
        Me.Text_Autorizzazione4.Location = New System.Drawing.Point(8, 107)
        Me.Text_Autorizzazione4.MaxLength = 0
        Me.Text_Autorizzazione4.Name = ax.ir(1997)
        Me.Text_Autorizzazione4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Autorizzazione4.Size = New System.Drawing.Size(457, 22)
        Me.Text_Autorizzazione4.TabIndex = 68
        Me.Text_Autorizzazione4.Text = ax.ir(2003)
        '
        'Text_Autorizzazione3
        '
        Me.Text_Autorizzazione3.AcceptsReturn = True
        Me.Text_Autorizzazione3.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Autorizzazione3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Autorizzazione3.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Autorizzazione3.ForeColor = System.Drawing.Color.Black
        Me.Text_Autorizzazione3.Location = New System.Drawing.Point(8, 79)
        Me.Text_Autorizzazione3.MaxLength = 0
        Me.Text_Autorizzazione3.Name = ax.ir(1105)
        Me.Text_Autorizzazione3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Autorizzazione3.Size = New System.Drawing.Size(457, 22)
        Me.Text_Autorizzazione3.TabIndex = 67
        Me.Text_Autorizzazione3.Text = ax.ir(1138)
        '
        'Text_Autorizzazione2
        '
        Me.Text_Autorizzazione2.AcceptsReturn = True
        Me.Text_Autorizzazione2.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Autorizzazione2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Autorizzazione2.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Autorizzazione2.ForeColor = System.Drawing.Color.Black
        Me.Text_Autorizzazione2.Location = New System.Drawing.Point(8, 51)
        Me.Text_Autorizzazione2.MaxLength = 0
        Me.Text_Autorizzazione2.Name = ax.ir(1268)
        Me.Text_Autorizzazione2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Autorizzazione2.Size = New System.Drawing.Size(457, 22)
        Me.Text_Autorizzazione2.TabIndex = 66
        Me.Text_Autorizzazione2.Text = ax.ir(1301)
        '
        'Text_Autorizzazione1
        '
        Me.Text_Autorizzazione1.AcceptsReturn = True
        Me.Text_Autorizzazione1.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Autorizzazione1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Autorizzazione1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Autorizzazione1.ForeColor = System.Drawing.Color.Black
        Me.Text_Autorizzazione1.Location = New System.Drawing.Point(8, 23)
        Me.Text_Autorizzazione1.MaxLength = 0
        Me.Text_Autorizzazione1.Name = ax.ir(1385)
        Me.Text_Autorizzazione1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Autorizzazione1.Size = New System.Drawing.Size(426, 22)
        Me.Text_Autorizzazione1.TabIndex = 65
        Me.Text_Autorizzazione1.Text = ax.ir(1413)
        '
        'Text_LogoA
        '
        Me.Text_LogoA.AcceptsReturn = True
        Me.Text_LogoA.BackColor = System.Drawing.SystemColors.Window
        Me.Text_LogoA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_LogoA.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_LogoA.ForeColor = System.Drawing.Color.Black
        Me.Text_LogoA.Location = New System.Drawing.Point(8, 135)
        Me.Text_LogoA.MaxLength = 0
        Me.Text_LogoA.Name = ax.ir(1515)
        Me.Text_LogoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_LogoA.Size = New System.Drawing.Size(426, 22)
        Me.Text_LogoA.TabIndex = 64
        '
        'CheckAutorizzazioneVisibile
        '
        Me.CheckAutorizzazioneVisibile.BackColor = System.Drawing.Color.Transparent
        Me.CheckAutorizzazioneVisibile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckAutorizzazioneVisibile.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.CheckAutorizzazioneVisibile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckAutorizzazioneVisibile.Location = New System.Drawing.Point(8, 163)
        Me.CheckAutorizzazioneVisibile.Name = ax.ir(2588)
        Me.CheckAutorizzazioneVisibile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAutorizzazioneVisibile.Size = New System.Drawing.Size(92, 16)
        Me.CheckAutorizzazioneVisibile.TabIndex = 63
        Me.CheckAutorizzazioneVisibile.Tag = ax.ir(2650)
        Me.CheckAutorizzazioneVisibile.Text = ax.ir(2640)
        Me.CheckAutorizzazioneVisibile.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Text_Firma2)
        Me.GroupBox3.Controls.Add(Me.Text_Firma1)
        Me.GroupBox3.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(8, 389)
        Me.GroupBox3.Name = ax.ir(3612)
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(473, 57)
        Me.GroupBox3.TabIndex = 57
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = ax.ir(3646)
        Me.GroupBox3.Text = ax.ir(13176)
        '
        'Text_Firma2
        '
        Me.Text_Firma2.AcceptsReturn = True
        Me.Text_Firma2.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Firma2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Firma2.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Firma2.ForeColor = System.Drawing.Color.Black
        Me.Text_Firma2.Location = New System.Drawing.Point(249, 23)
        Me.Text_Firma2.MaxLength = 0
        Me.Text_Firma2.Name = ax.ir(13283)
        Me.Text_Firma2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Firma2.Size = New System.Drawing.Size(216, 22)
        Me.Text_Firma2.TabIndex = 60
        Me.Text_Firma2.Text = ax.ir(13297)
        '
        'Text_Firma1
        '
        Me.Text_Firma1.AcceptsReturn = True
        Me.Text_Firma1.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Firma1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Firma1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Text_Firma1.ForeColor = System.Drawing.Color.Black
        Me.Text_Firma1.Location = New System.Drawing.Point(8, 23)
        Me.Text_Firma1.MaxLength = 0
        Me.Text_Firma1.Name = ax.ir(12311)
        Me.Text_Firma1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Firma1.Size = New System.Drawing.Size(235, 22)
        Me.Text_Firma1.TabIndex = 59
        Me.Text_Firma1.Text = ax.ir(12321)
        '
        'PushButton2
        '
        Me.PushButton2.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton2.Enabled = False
        Me.PushButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton2.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.PushButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton2.Location = New System.Drawing.Point(1283, 307)
        Me.PushButton2.Name = ax.ir(12373)
        Me.PushButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton2.Size = New System.Drawing.Size(25, 21)
        Me.PushButton2.TabIndex = 61
        Me.PushButton2.Text = ax.ir(25329)
        Me.PushButton2.UseVisualStyleBackColor = False
        '
        'TextNomeFileFirme
        '
        Me.TextNomeFileFirme.AcceptsReturn = True
        Me.TextNomeFileFirme.BackColor = System.Drawing.SystemColors.Window
        Me.TextNomeFileFirme.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextNomeFileFirme.Enabled = False
        Me.TextNomeFileFirme.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.TextNomeFileFirme.ForeColor = System.Drawing.Color.Black
        Me.TextNomeFileFirme.Location = New System.Drawing.Point(1069, 305)
        Me.TextNomeFileFirme.MaxLength = 0
        Me.TextNomeFileFirme.Name = ax.ir(13602)
        Me.TextNomeFileFirme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextNomeFileFirme.Size = New System.Drawing.Size(208, 22)
        Me.TextNomeFileFirme.TabIndex = 58
        '
        'SSCommand1
        '
        Me.SSCommand1.BackColor = System.Drawing.SystemColors.Control
        Me.SSCommand1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SSCommand1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.SSCommand1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SSCommand1.Location = New System.Drawing.Point(408, 457)
        Me.SSCommand1.Name = ax.ir(13636)
        Me.SSCommand1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SSCommand1.Size = New System.Drawing.Size(73, 23)
        Me.SSCommand1.TabIndex = 51
        Me.SSCommand1.Tag = ax.ir(13669)
        Me.SSCommand1.Text = ax.ir(13684)
        Me.SSCommand1.UseVisualStyleBackColor = False
        '
        'Txtcolor
        '
        Me.Txtcolor.AcceptsReturn = True
        Me.Txtcolor.BackColor = System.Drawing.SystemColors.Window
        Me.Txtcolor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txtcolor.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Txtcolor.ForeColor = System.Drawing.Color.Black
        Me.Txtcolor.Location = New System.Drawing.Point(361, 457)
        Me.Txtcolor.MaxLength = 0
        Me.Txtcolor.Multiline = True
        Me.Txtcolor.Name = ax.ir(13731)
        Me.Txtcolor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txtcolor.Size = New System.Drawing.Size(41, 22)
        Me.Txtcolor.TabIndex = 48
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.Color.Transparent
        Me.Picture3.Controls.Add(Me._Opt1_0)
        Me.Picture3.Controls.Add(Me._Opt1_1)
        Me.Picture3.Font = New System.Drawing.Font(ax.ir(13773), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture3.Location = New System.Drawing.Point(211, 8)
        Me.Picture3.Name = ax.ir(13777)
        Me.Picture3.Padding = New System.Windows.Forms.Padding(5)
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(270, 73)
        Me.Picture3.TabIndex = 42
        Me.Picture3.TabStop = True
        '
        '_Opt1_0
        '
        Me._Opt1_0.AutoSize = True
        Me._Opt1_0.BackColor = System.Drawing.Color.Transparent
        Me._Opt1_0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Opt1_0.Font = New System.Drawing.Font(ax.ir(25357), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Opt1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Opt1_0.Location = New System.Drawing.Point(8, 23)
        Me._Opt1_0.Name = ax.ir(13816)
        Me._Opt1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Opt1_0.Size = New System.Drawing.Size(148, 18)
        Me._Opt1_0.TabIndex = 44
        Me._Opt1_0.TabStop = True
        Me._Opt1_0.Tag = ax.ir(14876)
        Me._Opt1_0.Text = ax.ir(14985)
        Me._Opt1_0.UseVisualStyleBackColor = False
        '
        '_Opt1_1
        '
        Me._Opt1_1.AutoSize = True
        Me._Opt1_1.BackColor = System.Drawing.Color.Transparent
        Me._Opt1_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Opt1_1.Font = New System.Drawing.Font(ax.ir(25357), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Opt1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Opt1_1.Location = New System.Drawing.Point(8, 46)
        Me._Opt1_1.Name = ax.ir(14992)
        Me._Opt1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Opt1_1.Size = New System.Drawing.Size(95, 18)
        Me._Opt1_1.TabIndex = 43
        Me._Opt1_1.TabStop = True
        Me._Opt1_1.Tag = ax.ir(15016)
        Me._Opt1_1.Text = ax.ir(15012)
        Me._Opt1_1.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.ChkInfoStrumento)
        Me.Frame2.Controls.Add(Me.ChkStrati)
        Me.Frame2.Controls.Add(Me.ChkColpi)
        Me.Frame2.Controls.Add(Me.Chkscale)
        Me.Frame2.Controls.Add(Me.Chkspessore)
        Me.Frame2.Controls.Add(Me.ChkQuote)
        Me.Frame2.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 8)
        Me.Frame2.Name = ax.ir(15043)
        Me.Frame2.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(197, 178)
        Me.Frame2.TabIndex = 35
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = ax.ir(15226)
        Me.Frame2.Text = ax.ir(8967)
        '
        'ChkInfoStrumento
        '
        Me.ChkInfoStrumento.AutoSize = True
        Me.ChkInfoStrumento.BackColor = System.Drawing.Color.Transparent
        Me.ChkInfoStrumento.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChkInfoStrumento.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.ChkInfoStrumento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkInfoStrumento.Location = New System.Drawing.Point(8, 143)
        Me.ChkInfoStrumento.Name = ax.ir(9001)
        Me.ChkInfoStrumento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkInfoStrumento.Size = New System.Drawing.Size(114, 18)
        Me.ChkInfoStrumento.TabIndex = 41
        Me.ChkInfoStrumento.Tag = ax.ir(9031)
        Me.ChkInfoStrumento.Text = ax.ir(10060)
        Me.ChkInfoStrumento.UseVisualStyleBackColor = False
        '
        'ChkStrati
        '
        Me.ChkStrati.AutoSize = True
        Me.ChkStrati.BackColor = System.Drawing.Color.Transparent
        Me.ChkStrati.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChkStrati.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.ChkStrati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkStrati.Location = New System.Drawing.Point(8, 119)
        Me.ChkStrati.Name = ax.ir(10089)
        Me.ChkStrati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkStrati.Size = New System.Drawing.Size(102, 18)
        Me.ChkStrati.TabIndex = 40
        Me.ChkStrati.Tag = ax.ir(10107)
        Me.ChkStrati.Text = ax.ir(10127)
        Me.ChkStrati.UseVisualStyleBackColor = False
        '
        'ChkColpi
        '
        Me.ChkColpi.AutoSize = True
        Me.ChkColpi.BackColor = System.Drawing.Color.Transparent
        Me.ChkColpi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChkColpi.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.ChkColpi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkColpi.Location = New System.Drawing.Point(8, 95)
        Me.ChkColpi.Name = ax.ir(10168)
        Me.ChkColpi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkColpi.Size = New System.Drawing.Size(75, 18)
        Me.ChkColpi.TabIndex = 39
        Me.ChkColpi.Tag = ax.ir(10191)
        Me.ChkColpi.Text = ax.ir(11033)
        Me.ChkColpi.UseVisualStyleBackColor = False
        '
        'Chkscale
        '
        Me.Chkscale.AutoSize = True
        Me.Chkscale.BackColor = System.Drawing.Color.Transparent
        Me.Chkscale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chkscale.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Chkscale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chkscale.Location = New System.Drawing.Point(8, 71)
        Me.Chkscale.Name = ax.ir(11081)
        Me.Chkscale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chkscale.Size = New System.Drawing.Size(116, 18)
        Me.Chkscale.TabIndex = 38
        Me.Chkscale.Tag = ax.ir(11108)
        Me.Chkscale.Text = ax.ir(11129)
        Me.Chkscale.UseVisualStyleBackColor = False
        '
        'Chkspessore
        '
        Me.Chkspessore.AutoSize = True
        Me.Chkspessore.BackColor = System.Drawing.Color.Transparent
        Me.Chkspessore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chkspessore.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Chkspessore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chkspessore.Location = New System.Drawing.Point(8, 23)
        Me.Chkspessore.Name = ax.ir(12098)
        Me.Chkspessore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chkspessore.Size = New System.Drawing.Size(107, 18)
        Me.Chkspessore.TabIndex = 37
        Me.Chkspessore.Tag = ax.ir(12156)
        Me.Chkspessore.Text = ax.ir(53704)
        Me.Chkspessore.UseVisualStyleBackColor = False
        '
        'ChkQuote
        '
        Me.ChkQuote.AutoSize = True
        Me.ChkQuote.BackColor = System.Drawing.Color.Transparent
        Me.ChkQuote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChkQuote.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.ChkQuote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkQuote.Location = New System.Drawing.Point(8, 47)
        Me.ChkQuote.Name = ax.ir(54798)
        Me.ChkQuote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkQuote.Size = New System.Drawing.Size(155, 18)
        Me.ChkQuote.TabIndex = 36
        Me.ChkQuote.Tag = ax.ir(54824)
        Me.ChkQuote.Text = ax.ir(54845)
        Me.ChkQuote.UseVisualStyleBackColor = False
        '
        'fg2
        '
        Me.fg2.BackColor = System.Drawing.Color.White
        Me.fg2.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fg2.ColumnInfo = ax.ir(54869)
        Me.fg2.Controls.Add(Me.Label8)
        Me.fg2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.fg2.Location = New System.Drawing.Point(211, 87)
        Me.fg2.Name = ax.ir(55109)
        Me.fg2.Rows.DefaultSize = 19
        Me.fg2.Size = New System.Drawing.Size(270, 349)
        Me.fg2.StyleInfo = resources.GetString(ax.ir(55222))
        Me.fg2.TabIndex = 46
        Me.C1ThemeController1.SetTheme(Me.fg2, ax.ir(55254))
        Me.fg2.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font(ax.ir(13773), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(64, 64)
        Me.Label8.Name = ax.ir(54281)
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(1, 1)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = ax.ir(54281)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(211, 439)
        Me.Label9.Name = ax.ir(54451)
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(119, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Tag = ax.ir(54511)
        Me.Label9.Text = ax.ir(54521)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(333, 462)
        Me.Label10.Name = ax.ir(54590)
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(22, 13)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = ax.ir(54593)
        '
        'Label12_panel
        '
        Me.Label12_panel.BackColor = System.Drawing.Color.Gainsboro
        Me.Label12_panel.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label12_panel.ForeColor = System.Drawing.Color.Black
        Me.Label12_panel.Location = New System.Drawing.Point(211, 8)
        Me.Label12_panel.Name = ax.ir(54633)
        Me.Label12_panel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12_panel.Size = New System.Drawing.Size(270, 17)
        Me.Label12_panel.TabIndex = 45
        Me.Label12_panel.Tag = ax.ir(54656)
        Me.Label12_panel.Text = ax.ir(54688)
        '
        'CmdApplica
        '
        Me.CmdApplica.BackColor = System.Drawing.SystemColors.Control
        Me.CmdApplica.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdApplica.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmdApplica.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.CmdApplica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdApplica.Location = New System.Drawing.Point(718, 527)
        Me.CmdApplica.Name = ax.ir(54781)
        Me.CmdApplica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdApplica.Size = New System.Drawing.Size(80, 23)
        Me.CmdApplica.TabIndex = 3
        Me.CmdApplica.Tag = ax.ir(55810)
        Me.CmdApplica.Text = ax.ir(55849)
        Me.CmdApplica.UseVisualStyleBackColor = False
        '
        'Cmdok
        '
        Me.Cmdok.BackColor = System.Drawing.SystemColors.Control
        Me.Cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmdok.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Cmdok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmdok.Location = New System.Drawing.Point(632, 527)
        Me.Cmdok.Name = ax.ir(55886)
        Me.Cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmdok.Size = New System.Drawing.Size(80, 23)
        Me.Cmdok.TabIndex = 2
        Me.Cmdok.Tag = ax.ir(55880)
        Me.Cmdok.Text = ax.ir(55876)
        Me.Cmdok.UseVisualStyleBackColor = False
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.Txtinfo)
        Me.Frame7.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(954, 150)
        Me.Frame7.Name = ax.ir(55873)
        Me.Frame7.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(461, 57)
        Me.Frame7.TabIndex = 20
        Me.Frame7.TabStop = False
        Me.Frame7.Text = ax.ir(56231)
        '
        'Txtinfo
        '
        Me.Txtinfo.AcceptsReturn = True
        Me.Txtinfo.BackColor = System.Drawing.Color.White
        Me.Txtinfo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txtinfo.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Txtinfo.ForeColor = System.Drawing.Color.Black
        Me.Txtinfo.Location = New System.Drawing.Point(24, 28)
        Me.Txtinfo.MaxLength = 0
        Me.Txtinfo.Multiline = True
        Me.Txtinfo.Name = ax.ir(56243)
        Me.Txtinfo.ReadOnly = True
        Me.Txtinfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txtinfo.Size = New System.Drawing.Size(125, 29)
        Me.Txtinfo.TabIndex = 21
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.Label15)
        Me.Frame5.Controls.Add(Me.Chkresdimponi)
        Me.Frame5.Controls.Add(Me.textRdmax)
        Me.Frame5.Controls.Add(Me.Label7)
        Me.Frame5.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 282)
        Me.Frame5.Name = ax.ir(56282)
        Me.Frame5.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(313, 58)
        Me.Frame5.TabIndex = 10
        Me.Frame5.TabStop = False
        Me.Frame5.Tag = ax.ir(56532)
        Me.Frame5.Text = ax.ir(56551)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label15.Location = New System.Drawing.Point(258, 26)
        Me.Label15.Name = ax.ir(56662)
        Me.Label15.Size = New System.Drawing.Size(40, 13)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = ax.ir(56688)
        '
        'Chkresdimponi
        '
        Me.Chkresdimponi.AutoSize = True
        Me.Chkresdimponi.BackColor = System.Drawing.SystemColors.Control
        Me.Chkresdimponi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chkresdimponi.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Chkresdimponi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chkresdimponi.Location = New System.Drawing.Point(8, 24)
        Me.Chkresdimponi.Name = ax.ir(56774)
        Me.Chkresdimponi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chkresdimponi.Size = New System.Drawing.Size(102, 18)
        Me.Chkresdimponi.TabIndex = 17
        Me.Chkresdimponi.Tag = ax.ir(56792)
        Me.Chkresdimponi.Text = ax.ir(49666)
        Me.Chkresdimponi.UseVisualStyleBackColor = False
        '
        'textRdmax
        '
        Me.textRdmax.AcceptsReturn = True
        Me.textRdmax.BackColor = System.Drawing.SystemColors.Window
        Me.textRdmax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.textRdmax.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.textRdmax.ForeColor = System.Drawing.Color.Black
        Me.textRdmax.Location = New System.Drawing.Point(208, 23)
        Me.textRdmax.MaxLength = 0
        Me.textRdmax.Name = ax.ir(49730)
        Me.textRdmax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.textRdmax.Size = New System.Drawing.Size(44, 22)
        Me.textRdmax.TabIndex = 0
        Me.textRdmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(161, 26)
        Me.Label7.Name = ax.ir(50133)
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = ax.ir(50158)
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.Chkscalan)
        Me.Frame4.Controls.Add(Me.Cmbscalan)
        Me.Frame4.Controls.Add(Me.Label6)
        Me.Frame4.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 208)
        Me.Frame4.Name = ax.ir(50152)
        Me.Frame4.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(313, 68)
        Me.Frame4.TabIndex = 9
        Me.Frame4.TabStop = False
        Me.Frame4.Tag = ax.ir(50145)
        Me.Frame4.Text = ax.ir(50169)
        '
        'Chkscalan
        '
        Me.Chkscalan.AutoSize = True
        Me.Chkscalan.BackColor = System.Drawing.SystemColors.Control
        Me.Chkscalan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chkscalan.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Chkscalan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chkscalan.Location = New System.Drawing.Point(8, 24)
        Me.Chkscalan.Name = ax.ir(49174)
        Me.Chkscalan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chkscalan.Size = New System.Drawing.Size(102, 18)
        Me.Chkscalan.TabIndex = 16
        Me.Chkscalan.Tag = ax.ir(56792)
        Me.Chkscalan.Text = ax.ir(49666)
        Me.Chkscalan.UseVisualStyleBackColor = False
        '
        'Cmbscalan
        '
        Me.Cmbscalan.BackColor = System.Drawing.SystemColors.Window
        Me.Cmbscalan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmbscalan.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Cmbscalan.ForeColor = System.Drawing.Color.Black
        Me.Cmbscalan.Location = New System.Drawing.Point(208, 23)
        Me.Cmbscalan.Name = ax.ir(49261)
        Me.Cmbscalan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmbscalan.Size = New System.Drawing.Size(86, 21)
        Me.Cmbscalan.TabIndex = 0
        Me.Cmbscalan.Text = ax.ir(49278)
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(167, 26)
        Me.Label6.Name = ax.ir(49300)
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = ax.ir(49315)
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.CmbVistaGraf)
        Me.Frame1.Controls.Add(Me.Cmblineesfondo)
        Me.Frame1.Controls.Add(Me._cColor_0)
        Me.Frame1.Controls.Add(Me._cColor_1)
        Me.Frame1.Controls.Add(Me.Combo1)
        Me.Frame1.Controls.Add(Me._cColor_2)
        Me.Frame1.Controls.Add(Me.ComboStratigrafiaVisibile)
        Me.Frame1.Controls.Add(Me.Label11)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = ax.ir(56231)
        Me.Frame1.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(307, 194)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        'CmbVistaGraf
        '
        Me.CmbVistaGraf.BackColor = System.Drawing.SystemColors.Window
        Me.CmbVistaGraf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbVistaGraf.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbVistaGraf.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.CmbVistaGraf.ForeColor = System.Drawing.Color.Black
        Me.CmbVistaGraf.Location = New System.Drawing.Point(8, 23)
        Me.CmbVistaGraf.Name = ax.ir(50260)
        Me.CmbVistaGraf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbVistaGraf.Size = New System.Drawing.Size(286, 21)
        Me.CmbVistaGraf.TabIndex = 0
        '
        'Cmblineesfondo
        '
        Me.Cmblineesfondo.BackColor = System.Drawing.SystemColors.Window
        Me.Cmblineesfondo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmblineesfondo.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Cmblineesfondo.ForeColor = System.Drawing.Color.Black
        Me.Cmblineesfondo.Location = New System.Drawing.Point(209, 129)
        Me.Cmblineesfondo.Name = ax.ir(52031)
        Me.Cmblineesfondo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmblineesfondo.Size = New System.Drawing.Size(85, 21)
        Me.Cmblineesfondo.TabIndex = 4
        Me.Cmblineesfondo.Text = ax.ir(52035)
        '
        '_cColor_0
        '
        Me._cColor_0.BackColor = System.Drawing.SystemColors.Control
        Me._cColor_0.Font = New System.Drawing.Font(ax.ir(13773), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cColor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cColor_0.Location = New System.Drawing.Point(180, 351)
        Me._cColor_0.Name = ax.ir(52874)
        Me._cColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cColor_0.Size = New System.Drawing.Size(41, 20)
        Me._cColor_0.TabIndex = 2
        Me._cColor_0.UseVisualStyleBackColor = False
        Me._cColor_0.Visible = False
        '
        '_cColor_1
        '
        Me._cColor_1.BackColor = System.Drawing.SystemColors.Control
        Me._cColor_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cColor_1.Font = New System.Drawing.Font(ax.ir(25357), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cColor_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cColor_1.Location = New System.Drawing.Point(270, 50)
        Me._cColor_1.Name = ax.ir(52901)
        Me._cColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cColor_1.Size = New System.Drawing.Size(24, 20)
        Me._cColor_1.TabIndex = 1
        Me._cColor_1.UseVisualStyleBackColor = False
        '
        'Combo1
        '
        Me.Combo1.BackColor = System.Drawing.SystemColors.Window
        Me.Combo1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Combo1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Combo1.ForeColor = System.Drawing.Color.Black
        Me.Combo1.Location = New System.Drawing.Point(209, 102)
        Me.Combo1.Name = ax.ir(52035)
        Me.Combo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo1.Size = New System.Drawing.Size(85, 21)
        Me.Combo1.TabIndex = 3
        Me.Combo1.Text = ax.ir(52035)
        '
        '_cColor_2
        '
        Me._cColor_2.BackColor = System.Drawing.SystemColors.Control
        Me._cColor_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cColor_2.Font = New System.Drawing.Font(ax.ir(25357), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cColor_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cColor_2.Location = New System.Drawing.Point(270, 76)
        Me._cColor_2.Name = ax.ir(52263)
        Me._cColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cColor_2.Size = New System.Drawing.Size(24, 20)
        Me._cColor_2.TabIndex = 2
        Me._cColor_2.UseVisualStyleBackColor = False
        '
        'ComboStratigrafiaVisibile
        '
        Me.ComboStratigrafiaVisibile.BackColor = System.Drawing.SystemColors.Window
        Me.ComboStratigrafiaVisibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboStratigrafiaVisibile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboStratigrafiaVisibile.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.ComboStratigrafiaVisibile.ForeColor = System.Drawing.Color.Black
        Me.ComboStratigrafiaVisibile.Location = New System.Drawing.Point(209, 156)
        Me.ComboStratigrafiaVisibile.Name = ax.ir(52273)
        Me.ComboStratigrafiaVisibile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboStratigrafiaVisibile.Size = New System.Drawing.Size(85, 21)
        Me.ComboStratigrafiaVisibile.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 159)
        Me.Label11.Name = ax.ir(52364)
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(102, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Tag = ax.ir(52370)
        Me.Label11.Text = ax.ir(61642)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 132)
        Me.Label5.Name = ax.ir(61680)
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(134, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Tag = ax.ir(61727)
        Me.Label5.Text = ax.ir(61754)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 52)
        Me.Label1.Name = ax.ir(61805)
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Tag = ax.ir(61828)
        Me.Label1.Text = ax.ir(61873)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 105)
        Me.Label3.Name = ax.ir(58017)
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Tag = ax.ir(57515)
        Me.Label3.Text = ax.ir(57546)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 78)
        Me.Label4.Name = ax.ir(59207)
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Tag = ax.ir(59238)
        Me.Label4.Text = ax.ir(59262)
        '
        'PushApplica
        '
        Me.PushApplica.BackColor = System.Drawing.SystemColors.Control
        Me.PushApplica.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushApplica.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.PushApplica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushApplica.Location = New System.Drawing.Point(506, 527)
        Me.PushApplica.Name = ax.ir(58548)
        Me.PushApplica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushApplica.Size = New System.Drawing.Size(80, 23)
        Me.PushApplica.TabIndex = 1
        Me.PushApplica.Tag = ax.ir(58609)
        Me.PushApplica.Text = ax.ir(58652)
        Me.PushApplica.UseVisualStyleBackColor = False
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me._Option1_0)
        Me.Frame6.Controls.Add(Me._Option1_1)
        Me.Frame6.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(954, 70)
        Me.Frame6.Name = ax.ir(58662)
        Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(313, 49)
        Me.Frame6.TabIndex = 27
        Me.Frame6.TabStop = False
        Me.Frame6.Tag = ax.ir(58733)
        Me.Frame6.Text = ax.ir(1701)
        '
        '_Option1_0
        '
        Me._Option1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Option1_0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Option1_0.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me._Option1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Option1_0.Location = New System.Drawing.Point(84, 12)
        Me._Option1_0.Name = ax.ir(58742)
        Me._Option1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Option1_0.Size = New System.Drawing.Size(69, 13)
        Me._Option1_0.TabIndex = 28
        Me._Option1_0.TabStop = True
        Me._Option1_0.Tag = ax.ir(58812)
        Me._Option1_0.Text = ax.ir(58873)
        Me._Option1_0.UseVisualStyleBackColor = False
        '
        '_Option1_1
        '
        Me._Option1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Option1_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Option1_1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me._Option1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Option1_1.Location = New System.Drawing.Point(88, 28)
        Me._Option1_1.Name = ax.ir(59952)
        Me._Option1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Option1_1.Size = New System.Drawing.Size(77, 13)
        Me._Option1_1.TabIndex = 29
        Me._Option1_1.TabStop = True
        Me._Option1_1.Tag = ax.ir(60042)
        Me._Option1_1.Text = ax.ir(60064)
        Me._Option1_1.UseVisualStyleBackColor = False
        '
        'PushButton4
        '
        Me.PushButton4.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton4.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.PushButton4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton4.Location = New System.Drawing.Point(325, 527)
        Me.PushButton4.Name = ax.ir(60109)
        Me.PushButton4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton4.Size = New System.Drawing.Size(150, 23)
        Me.PushButton4.TabIndex = 0
        Me.PushButton4.Tag = ax.ir(60113)
        Me.PushButton4.Text = ax.ir(60129)
        Me.PushButton4.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.cmbscala)
        Me.Frame3.Controls.Add(Me.Chkscaleimposta)
        Me.Frame3.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 346)
        Me.Frame3.Name = ax.ir(60193)
        Me.Frame3.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(313, 58)
        Me.Frame3.TabIndex = 31
        Me.Frame3.TabStop = False
        Me.Frame3.Tag = ax.ir(61180)
        Me.Frame3.Text = ax.ir(40666)
        '
        'cmbscala
        '
        Me.cmbscala.BackColor = System.Drawing.SystemColors.Window
        Me.cmbscala.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbscala.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.cmbscala.ForeColor = System.Drawing.Color.Black
        Me.cmbscala.Location = New System.Drawing.Point(209, 23)
        Me.cmbscala.Name = ax.ir(40730)
        Me.cmbscala.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbscala.Size = New System.Drawing.Size(85, 21)
        Me.cmbscala.TabIndex = 0
        Me.cmbscala.Text = ax.ir(49278)
        '
        'Chkscaleimposta
        '
        Me.Chkscaleimposta.AutoSize = True
        Me.Chkscaleimposta.BackColor = System.Drawing.SystemColors.Control
        Me.Chkscaleimposta.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chkscaleimposta.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.Chkscaleimposta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chkscaleimposta.Location = New System.Drawing.Point(8, 24)
        Me.Chkscaleimposta.Name = ax.ir(40869)
        Me.Chkscaleimposta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chkscaleimposta.Size = New System.Drawing.Size(153, 18)
        Me.Chkscaleimposta.TabIndex = 33
        Me.Chkscaleimposta.Tag = ax.ir(32888)
        Me.Chkscaleimposta.Text = ax.ir(32942)
        Me.Chkscaleimposta.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(321, 8)
        Me.TabControl1.Name = ax.ir(32965)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(497, 513)
        Me.TabControl1.TabIndex = 58
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SSCommand1)
        Me.TabPage1.Controls.Add(Me.Frame2)
        Me.TabPage1.Controls.Add(Me._Pic1_1)
        Me.TabPage1.Controls.Add(Me.Label12_panel)
        Me.TabPage1.Controls.Add(Me._Pic1_2)
        Me.TabPage1.Controls.Add(Me.Picture3)
        Me.TabPage1.Controls.Add(Me.Txtcolor)
        Me.TabPage1.Controls.Add(Me.fg2)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = ax.ir(33016)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(489, 487)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = ax.ir(15226)
        Me.TabPage1.Text = ax.ir(8967)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        '_Pic1_1
        '
        Me._Pic1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Pic1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Pic1_1.Font = New System.Drawing.Font(ax.ir(13773), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Pic1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Pic1_1.Location = New System.Drawing.Point(211, 457)
        Me._Pic1_1.Name = ax.ir(33178)
        Me._Pic1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Pic1_1.Size = New System.Drawing.Size(20, 20)
        Me._Pic1_1.TabIndex = 50
        Me._Pic1_1.TabStop = False
        '
        '_Pic1_2
        '
        Me._Pic1_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._Pic1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Pic1_2.Font = New System.Drawing.Font(ax.ir(13773), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Pic1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Pic1_2.Location = New System.Drawing.Point(239, 457)
        Me._Pic1_2.Name = ax.ir(33234)
        Me._Pic1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Pic1_2.Size = New System.Drawing.Size(20, 20)
        Me._Pic1_2.TabIndex = 49
        Me._Pic1_2.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Picture4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = ax.ir(34313)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(489, 485)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = ax.ir(34397)
        Me.TabPage2.Text = ax.ir(34434)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Picture4
        '
        Me.Picture4.BackColor = System.Drawing.Color.White
        Me.Picture4.BackgroundImage = CType(resources.GetObject(ax.ir(34538)), System.Drawing.Image)
        Me.Picture4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Picture4.Controls.Add(Me.ImgData)
        Me.Picture4.Controls.Add(Me.LinkLabel1)
        Me.Picture4.Controls.Add(Me.Image1)
        Me.Picture4.Controls.Add(Me.Image2)
        Me.Picture4.Controls.Add(Me.Image4)
        Me.Picture4.Controls.Add(Me.Image5)
        Me.Picture4.Controls.Add(Me.Image6)
        Me.Picture4.Controls.Add(Me.Image7)
        Me.Picture4.Controls.Add(Me.Image8)
        Me.Picture4.Controls.Add(Me.Image10)
        Me.Picture4.Font = New System.Drawing.Font(ax.ir(13773), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture4.Location = New System.Drawing.Point(6, 6)
        Me.Picture4.Name = ax.ir(34588)
        Me.Picture4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture4.Size = New System.Drawing.Size(477, 475)
        Me.Picture4.TabIndex = 56
        Me.Picture4.TabStop = True
        '
        'ImgData
        '
        Me.ImgData.Image = CType(resources.GetObject(ax.ir(35152)), System.Drawing.Image)
        Me.ImgData.Location = New System.Drawing.Point(383, 82)
        Me.ImgData.Name = ax.ir(35220)
        Me.ImgData.Size = New System.Drawing.Size(24, 24)
        Me.ImgData.TabIndex = 12
        Me.ImgData.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.LinkLabel1.Location = New System.Drawing.Point(371, 16)
        Me.LinkLabel1.Name = ax.ir(35273)
        Me.LinkLabel1.Size = New System.Drawing.Size(64, 13)
        Me.LinkLabel1.TabIndex = 10
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = ax.ir(35297)
        '
        'Image1
        '
        Me.Image1.Image = CType(resources.GetObject(ax.ir(36441)), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(190, 16)
        Me.Image1.Name = ax.ir(45866)
        Me.Image1.Size = New System.Drawing.Size(24, 24)
        Me.Image1.TabIndex = 0
        Me.Image1.TabStop = False
        Me.Image1.Tag = ax.ir(45924)
        '
        'Image2
        '
        Me.Image2.Image = CType(resources.GetObject(ax.ir(45974)), System.Drawing.Image)
        Me.Image2.Location = New System.Drawing.Point(190, 84)
        Me.Image2.Name = ax.ir(46010)
        Me.Image2.Size = New System.Drawing.Size(24, 24)
        Me.Image2.TabIndex = 1
        Me.Image2.TabStop = False
        '
        'Image4
        '
        Me.Image4.Image = CType(resources.GetObject(ax.ir(46035)), System.Drawing.Image)
        Me.Image4.Location = New System.Drawing.Point(82, 93)
        Me.Image4.Name = ax.ir(46161)
        Me.Image4.Size = New System.Drawing.Size(24, 24)
        Me.Image4.TabIndex = 3
        Me.Image4.TabStop = False
        '
        'Image5
        '
        Me.Image5.Image = CType(resources.GetObject(ax.ir(46548)), System.Drawing.Image)
        Me.Image5.Location = New System.Drawing.Point(133, 110)
        Me.Image5.Name = ax.ir(47625)
        Me.Image5.Size = New System.Drawing.Size(24, 24)
        Me.Image5.TabIndex = 4
        Me.Image5.TabStop = False
        '
        'Image6
        '
        Me.Image6.Image = CType(resources.GetObject(ax.ir(47673)), System.Drawing.Image)
        Me.Image6.Location = New System.Drawing.Point(342, 149)
        Me.Image6.Name = ax.ir(47683)
        Me.Image6.Size = New System.Drawing.Size(24, 24)
        Me.Image6.TabIndex = 5
        Me.Image6.TabStop = False
        '
        'Image7
        '
        Me.Image7.Image = CType(resources.GetObject(ax.ir(47700)), System.Drawing.Image)
        Me.Image7.Location = New System.Drawing.Point(342, 211)
        Me.Image7.Name = ax.ir(47774)
        Me.Image7.Size = New System.Drawing.Size(24, 24)
        Me.Image7.TabIndex = 6
        Me.Image7.TabStop = False
        '
        'Image8
        '
        Me.Image8.BackColor = System.Drawing.Color.Transparent
        Me.Image8.Image = CType(resources.GetObject(ax.ir(47915)), System.Drawing.Image)
        Me.Image8.Location = New System.Drawing.Point(190, 54)
        Me.Image8.Name = ax.ir(47981)
        Me.Image8.Size = New System.Drawing.Size(24, 24)
        Me.Image8.TabIndex = 7
        Me.Image8.TabStop = False
        '
        'Image10
        '
        Me.Image10.Image = CType(resources.GetObject(ax.ir(48016)), System.Drawing.Image)
        Me.Image10.Location = New System.Drawing.Point(255, 32)
        Me.Image10.Name = ax.ir(41675)
        Me.Image10.Size = New System.Drawing.Size(24, 24)
        Me.Image10.TabIndex = 8
        Me.Image10.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = ax.ir(41699)
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(489, 485)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = ax.ir(45924)
        Me.TabPage3.Text = ax.ir(41845)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Image9
        '
        Me.Image9.Image = CType(resources.GetObject(ax.ir(41879)), System.Drawing.Image)
        Me.Image9.Location = New System.Drawing.Point(1095, 235)
        Me.Image9.Name = ax.ir(42676)
        Me.Image9.Size = New System.Drawing.Size(24, 24)
        Me.Image9.TabIndex = 57
        Me.Image9.TabStop = False
        '
        'FRM_OPZIONIGRAFICO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CmdApplica
        Me.ClientSize = New System.Drawing.Size(826, 560)
        Me.Controls.Add(Me.PushButton2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CmdApplica)
        Me.Controls.Add(Me.Cmdok)
        Me.Controls.Add(Me.TextNomeFileFirme)
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.PushApplica)
        Me.Controls.Add(Me.Frame6)
        Me.Controls.Add(Me.PushButton4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Image9)
        Me.Font = New System.Drawing.Font(ax.ir(25282), 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ax.ir(42793)
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ax.ir(42843)
        Me.Text = ax.ir(43054)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Picture3.ResumeLayout(False)
        Me.Picture3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.fg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fg2.ResumeLayout(False)
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me._Pic1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Pic1_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.Picture4.ResumeLayout(False)
        Me.Picture4.PerformLayout()
        CType(Me.ImgData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.Image9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
