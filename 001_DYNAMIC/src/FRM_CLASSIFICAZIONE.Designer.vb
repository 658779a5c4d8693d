<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_CLASSIFICAZIONE
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents CmbCoefBeta As System.Windows.Forms.ComboBox
	Public WithEvents PushButton1 As System.Windows.Forms.Button
	Public WithEvents PushButton2 As System.Windows.Forms.Button
	Public WithEvents PushButtonPrint As System.Windows.Forms.Button
	Public WithEvents Label4 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FRM_CLASSIFICAZIONE))
        Me.CmbCoefBeta = New System.Windows.Forms.ComboBox()
        Me.PushButton1 = New System.Windows.Forms.Button()
        Me.PushButton2 = New System.Windows.Forms.Button()
        Me.PushButtonPrint = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.VSFlexGrid1 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.VSFlexGridNTC2018 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LBLSuolo = New System.Windows.Forms.Label()
        Me.CmbStimaCategoria = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PushValoriEquivalenti = New System.Windows.Forms.Button()
        Me.TbxCU = New System.Windows.Forms.TextBox()
        Me.TbxNSPT = New System.Windows.Forms.TextBox()
        Me.TbxVS = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ChkPossibileTipoE = New System.Windows.Forms.CheckBox()
        Me.CheckS2 = New System.Windows.Forms.CheckBox()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.MnuModifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucopia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuincolla = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnum1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuelimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnum2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LblStratoLiquefacibile = New System.Windows.Forms.Label()
        Me.FG1 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.TxtDescrizione = New System.Windows.Forms.TextBox()
        Me.RdbEC = New System.Windows.Forms.RadioButton()
        Me.RdbNTC2018 = New System.Windows.Forms.RadioButton()
        Me.ChKassegnati = New System.Windows.Forms.CheckBox()
        Me.RdbNTC2008 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        Me.TabPage3.SuspendLayout()
        CType(Me.VSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.VSFlexGridNTC2018, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        CType(Me.FG1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmbCoefBeta
        '
        Me.CmbCoefBeta.BackColor = System.Drawing.SystemColors.Window
        Me.CmbCoefBeta.Font = New System.Drawing.Font("Symbol", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCoefBeta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbCoefBeta.Location = New System.Drawing.Point(695, 747)
        Me.CmbCoefBeta.Name = "CmbCoefBeta"
        Me.CmbCoefBeta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbCoefBeta.Size = New System.Drawing.Size(181, 22)
        Me.CmbCoefBeta.TabIndex = 4
        Me.CmbCoefBeta.Text = "b"
        '
        'PushButton1
        '
        Me.PushButton1.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PushButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton1.Location = New System.Drawing.Point(922, 550)
        Me.PushButton1.Name = "PushButton1"
        Me.PushButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton1.Size = New System.Drawing.Size(60, 23)
        Me.PushButton1.TabIndex = 0
        Me.PushButton1.Tag = "116"
        Me.PushButton1.Text = "OK"
        Me.PushButton1.UseVisualStyleBackColor = False
        '
        'PushButton2
        '
        Me.PushButton2.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PushButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton2.Location = New System.Drawing.Point(986, 550)
        Me.PushButton2.Name = "PushButton2"
        Me.PushButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton2.Size = New System.Drawing.Size(52, 23)
        Me.PushButton2.TabIndex = 1
        Me.PushButton2.Text = "?"
        Me.PushButton2.UseVisualStyleBackColor = False
        Me.PushButton2.Visible = False
        '
        'PushButtonPrint
        '
        Me.PushButtonPrint.BackColor = System.Drawing.SystemColors.Control
        Me.PushButtonPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButtonPrint.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PushButtonPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButtonPrint.Location = New System.Drawing.Point(816, 550)
        Me.PushButtonPrint.Name = "PushButtonPrint"
        Me.PushButtonPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButtonPrint.Size = New System.Drawing.Size(100, 23)
        Me.PushButtonPrint.TabIndex = 2
        Me.PushButtonPrint.Tag = "8"
        Me.PushButtonPrint.Text = "Stampa Preview"
        Me.PushButtonPrint.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 555)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(385, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Tag = "9"
        Me.Label4.Text = "Riferimento Rosati Madiai Vannucchi - Indagini geotecniche risultati e interpreta" &
    "zione"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.VSFlexGrid1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1022, 504)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "122"
        Me.TabPage3.Text = "D.M. 1-7"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'VSFlexGrid1
        '
        Me.VSFlexGrid1.BackColor = System.Drawing.Color.White
        Me.VSFlexGrid1.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.VSFlexGrid1.ColumnInfo = resources.GetString("VSFlexGrid1.ColumnInfo")
        Me.VSFlexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VSFlexGrid1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.VSFlexGrid1.Location = New System.Drawing.Point(3, 3)
        Me.VSFlexGrid1.Name = "VSFlexGrid1"
        Me.VSFlexGrid1.Rows.DefaultSize = 19
        Me.VSFlexGrid1.Size = New System.Drawing.Size(1016, 498)
        Me.VSFlexGrid1.StyleInfo = resources.GetString("VSFlexGrid1.StyleInfo")
        Me.VSFlexGrid1.TabIndex = 21
        Me.C1ThemeController1.SetTheme(Me.VSFlexGrid1, "(default)")
        Me.VSFlexGrid1.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.VSFlexGridNTC2018)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1022, 504)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "NTC2018"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'VSFlexGridNTC2018
        '
        Me.VSFlexGridNTC2018.BackColor = System.Drawing.Color.White
        Me.VSFlexGridNTC2018.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.VSFlexGridNTC2018.ColumnInfo = resources.GetString("VSFlexGridNTC2018.ColumnInfo")
        Me.VSFlexGridNTC2018.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VSFlexGridNTC2018.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.VSFlexGridNTC2018.Location = New System.Drawing.Point(3, 3)
        Me.VSFlexGridNTC2018.Name = "VSFlexGridNTC2018"
        Me.VSFlexGridNTC2018.Rows.DefaultSize = 19
        Me.VSFlexGridNTC2018.Size = New System.Drawing.Size(1016, 498)
        Me.VSFlexGridNTC2018.StyleInfo = resources.GetString("VSFlexGridNTC2018.StyleInfo")
        Me.VSFlexGridNTC2018.TabIndex = 22
        Me.C1ThemeController1.SetTheme(Me.VSFlexGridNTC2018, "(default)")
        Me.VSFlexGridNTC2018.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LBLSuolo)
        Me.TabPage1.Controls.Add(Me.CmbStimaCategoria)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.ChkPossibileTipoE)
        Me.TabPage1.Controls.Add(Me.CheckS2)
        Me.TabPage1.Controls.Add(Me.MainMenu1)
        Me.TabPage1.Controls.Add(Me.LblStratoLiquefacibile)
        Me.TabPage1.Controls.Add(Me.FG1)
        Me.TabPage1.Controls.Add(Me.TxtDescrizione)
        Me.TabPage1.Controls.Add(Me.RdbEC)
        Me.TabPage1.Controls.Add(Me.RdbNTC2018)
        Me.TabPage1.Controls.Add(Me.ChKassegnati)
        Me.TabPage1.Controls.Add(Me.RdbNTC2008)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1022, 506)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "Caratteri Fisici §164§"
        Me.TabPage1.Text = "Categoria Suolo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LBLSuolo
        '
        Me.LBLSuolo.AutoSize = True
        Me.LBLSuolo.Location = New System.Drawing.Point(896, 447)
        Me.LBLSuolo.Name = "LBLSuolo"
        Me.LBLSuolo.Size = New System.Drawing.Size(15, 13)
        Me.LBLSuolo.TabIndex = 29
        Me.LBLSuolo.Text = "D"
        '
        'CmbStimaCategoria
        '
        Me.CmbStimaCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStimaCategoria.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbStimaCategoria.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbStimaCategoria.Location = New System.Drawing.Point(896, 468)
        Me.CmbStimaCategoria.Name = "CmbStimaCategoria"
        Me.CmbStimaCategoria.Size = New System.Drawing.Size(70, 21)
        Me.CmbStimaCategoria.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(757, 471)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(133, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Tag = "196"
        Me.Label5.Text = "Metodo di stima categoria"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.PushValoriEquivalenti)
        Me.GroupBox2.Controls.Add(Me.TbxCU)
        Me.GroupBox2.Controls.Add(Me.TbxNSPT)
        Me.GroupBox2.Controls.Add(Me.TbxVS)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Font = New System.Drawing.Font("Symbol", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(6, 393)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(579, 48)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        '
        'PushValoriEquivalenti
        '
        Me.PushValoriEquivalenti.BackColor = System.Drawing.SystemColors.Control
        Me.PushValoriEquivalenti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PushValoriEquivalenti.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PushValoriEquivalenti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushValoriEquivalenti.Image = CType(resources.GetObject("PushValoriEquivalenti.Image"), System.Drawing.Image)
        Me.PushValoriEquivalenti.Location = New System.Drawing.Point(506, 16)
        Me.PushValoriEquivalenti.Name = "PushValoriEquivalenti"
        Me.PushValoriEquivalenti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushValoriEquivalenti.Size = New System.Drawing.Size(60, 21)
        Me.PushValoriEquivalenti.TabIndex = 26
        Me.PushValoriEquivalenti.UseVisualStyleBackColor = False
        '
        'TbxCU
        '
        Me.TbxCU.AcceptsReturn = True
        Me.TbxCU.BackColor = System.Drawing.SystemColors.Window
        Me.TbxCU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TbxCU.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxCU.ForeColor = System.Drawing.Color.Black
        Me.TbxCU.Location = New System.Drawing.Point(378, 16)
        Me.TbxCU.MaxLength = 0
        Me.TbxCU.Name = "TbxCU"
        Me.TbxCU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TbxCU.Size = New System.Drawing.Size(53, 21)
        Me.TbxCU.TabIndex = 25
        '
        'TbxNSPT
        '
        Me.TbxNSPT.AcceptsReturn = True
        Me.TbxNSPT.BackColor = System.Drawing.SystemColors.Window
        Me.TbxNSPT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TbxNSPT.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxNSPT.ForeColor = System.Drawing.Color.Black
        Me.TbxNSPT.Location = New System.Drawing.Point(233, 16)
        Me.TbxNSPT.MaxLength = 0
        Me.TbxNSPT.Name = "TbxNSPT"
        Me.TbxNSPT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TbxNSPT.Size = New System.Drawing.Size(53, 21)
        Me.TbxNSPT.TabIndex = 24
        '
        'TbxVS
        '
        Me.TbxVS.AcceptsReturn = True
        Me.TbxVS.BackColor = System.Drawing.SystemColors.Window
        Me.TbxVS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TbxVS.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxVS.ForeColor = System.Drawing.Color.Black
        Me.TbxVS.Location = New System.Drawing.Point(80, 16)
        Me.TbxVS.MaxLength = 0
        Me.TbxVS.Name = "TbxVS"
        Me.TbxVS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TbxVS.Size = New System.Drawing.Size(53, 21)
        Me.TbxVS.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(336, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Cu ="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(179, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Nspt ="
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Vs,eq (m/s)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(437, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Label7"
        '
        'ChkPossibileTipoE
        '
        Me.ChkPossibileTipoE.AutoSize = True
        Me.ChkPossibileTipoE.BackColor = System.Drawing.Color.Transparent
        Me.ChkPossibileTipoE.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPossibileTipoE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPossibileTipoE.Location = New System.Drawing.Point(6, 447)
        Me.ChkPossibileTipoE.Name = "ChkPossibileTipoE"
        Me.ChkPossibileTipoE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPossibileTipoE.Size = New System.Drawing.Size(470, 17)
        Me.ChkPossibileTipoE.TabIndex = 24
        Me.ChkPossibileTipoE.Tag = "142"
        Me.ChkPossibileTipoE.Text = "Possibile la presenza di particolare categoria  "
        Me.ChkPossibileTipoE.UseVisualStyleBackColor = False
        '
        'CheckS2
        '
        Me.CheckS2.AutoSize = True
        Me.CheckS2.BackColor = System.Drawing.Color.Transparent
        Me.CheckS2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckS2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckS2.Location = New System.Drawing.Point(6, 470)
        Me.CheckS2.Name = "CheckS2"
        Me.CheckS2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckS2.Size = New System.Drawing.Size(687, 17)
        Me.CheckS2.TabIndex = 23
        Me.CheckS2.Tag = "749"
        Me.CheckS2.Text = "Strati con caratteristiche cosi scadenti da poter indurre instabilita', scorrimen" &
    "ti, cedimenti anomali"
        Me.CheckS2.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Dock = System.Windows.Forms.DockStyle.None
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuModifica})
        Me.MainMenu1.Location = New System.Drawing.Point(696, 425)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(95, 24)
        Me.MainMenu1.TabIndex = 33
        '
        'MnuModifica
        '
        Me.MnuModifica.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucopia, Me.mnuincolla, Me.mnum1, Me.mnuelimina, Me.mnum2})
        Me.MnuModifica.Name = "MnuModifica"
        Me.MnuModifica.Size = New System.Drawing.Size(87, 20)
        Me.MnuModifica.Text = "Modifica"
        '
        'mnucopia
        '
        Me.mnucopia.Name = "mnucopia"
        Me.mnucopia.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnucopia.Size = New System.Drawing.Size(171, 22)
        Me.mnucopia.Text = "Copia"
        '
        'mnuincolla
        '
        Me.mnuincolla.Name = "mnuincolla"
        Me.mnuincolla.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuincolla.Size = New System.Drawing.Size(171, 22)
        Me.mnuincolla.Text = "Incolla"
        '
        'mnum1
        '
        Me.mnum1.Name = "mnum1"
        Me.mnum1.Size = New System.Drawing.Size(168, 6)
        '
        'mnuelimina
        '
        Me.mnuelimina.Name = "mnuelimina"
        Me.mnuelimina.Size = New System.Drawing.Size(171, 22)
        Me.mnuelimina.Text = "Elimina Tutto"
        '
        'mnum2
        '
        Me.mnum2.Name = "mnum2"
        Me.mnum2.Size = New System.Drawing.Size(168, 6)
        '
        'LblStratoLiquefacibile
        '
        Me.LblStratoLiquefacibile.AutoSize = True
        Me.LblStratoLiquefacibile.BackColor = System.Drawing.Color.Transparent
        Me.LblStratoLiquefacibile.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStratoLiquefacibile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblStratoLiquefacibile.Location = New System.Drawing.Point(877, 8)
        Me.LblStratoLiquefacibile.Name = "LblStratoLiquefacibile"
        Me.LblStratoLiquefacibile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblStratoLiquefacibile.Size = New System.Drawing.Size(65, 13)
        Me.LblStratoLiquefacibile.TabIndex = 25
        Me.LblStratoLiquefacibile.Text = "Liquefacibile"
        Me.LblStratoLiquefacibile.Visible = False
        '
        'FG1
        '
        Me.FG1.AllowResizing = C1.Win.FlexGrid.AllowResizingEnum.Both
        Me.FG1.BackColor = System.Drawing.Color.White
        Me.FG1.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FG1.ColumnInfo = resources.GetString("FG1.ColumnInfo")
        Me.FG1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG1.Location = New System.Drawing.Point(6, 30)
        Me.FG1.Name = "FG1"
        Me.FG1.Rows.Count = 500
        Me.FG1.Rows.DefaultSize = 19
        Me.FG1.Size = New System.Drawing.Size(1006, 357)
        Me.FG1.StyleInfo = resources.GetString("FG1.StyleInfo")
        Me.FG1.TabIndex = 20
        Me.C1ThemeController1.SetTheme(Me.FG1, "(default)")
        Me.FG1.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TxtDescrizione
        '
        Me.TxtDescrizione.AcceptsReturn = True
        Me.TxtDescrizione.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDescrizione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtDescrizione.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.TxtDescrizione.Location = New System.Drawing.Point(86, 3)
        Me.TxtDescrizione.MaxLength = 0
        Me.TxtDescrizione.Name = "TxtDescrizione"
        Me.TxtDescrizione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDescrizione.Size = New System.Drawing.Size(169, 21)
        Me.TxtDescrizione.TabIndex = 16
        '
        'RdbEC
        '
        Me.RdbEC.AutoSize = True
        Me.RdbEC.BackColor = System.Drawing.Color.Transparent
        Me.RdbEC.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbEC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RdbEC.Location = New System.Drawing.Point(756, 6)
        Me.RdbEC.Name = "RdbEC"
        Me.RdbEC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RdbEC.Size = New System.Drawing.Size(38, 17)
        Me.RdbEC.TabIndex = 18
        Me.RdbEC.TabStop = True
        Me.RdbEC.Text = "EC"
        Me.RdbEC.UseVisualStyleBackColor = False
        '
        'RdbNTC2018
        '
        Me.RdbNTC2018.AutoSize = True
        Me.RdbNTC2018.BackColor = System.Drawing.Color.Transparent
        Me.RdbNTC2018.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbNTC2018.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RdbNTC2018.Location = New System.Drawing.Point(678, 6)
        Me.RdbNTC2018.Name = "RdbNTC2018"
        Me.RdbNTC2018.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RdbNTC2018.Size = New System.Drawing.Size(72, 17)
        Me.RdbNTC2018.TabIndex = 17
        Me.RdbNTC2018.TabStop = True
        Me.RdbNTC2018.Text = "NTC2018"
        Me.RdbNTC2018.UseVisualStyleBackColor = False
        '
        'ChKassegnati
        '
        Me.ChKassegnati.BackColor = System.Drawing.Color.Transparent
        Me.ChKassegnati.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChKassegnati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChKassegnati.Location = New System.Drawing.Point(308, 6)
        Me.ChKassegnati.Name = "ChKassegnati"
        Me.ChKassegnati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChKassegnati.Size = New System.Drawing.Size(264, 18)
        Me.ChKassegnati.TabIndex = 15
        Me.ChKassegnati.Tag = "139"
        Me.ChKassegnati.Text = "Parametri geotecnici assegnati"
        Me.ChKassegnati.UseVisualStyleBackColor = False
        '
        'RdbNTC2008
        '
        Me.RdbNTC2008.AutoSize = True
        Me.RdbNTC2008.BackColor = System.Drawing.Color.Transparent
        Me.RdbNTC2008.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbNTC2008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RdbNTC2008.Location = New System.Drawing.Point(600, 6)
        Me.RdbNTC2008.Name = "RdbNTC2008"
        Me.RdbNTC2008.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RdbNTC2008.Size = New System.Drawing.Size(72, 17)
        Me.RdbNTC2008.TabIndex = 14
        Me.RdbNTC2008.TabStop = True
        Me.RdbNTC2008.Text = "NTC 2008"
        Me.RdbNTC2008.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("MS Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(6, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Tag = "121"
        Me.Label6.Text = "Descrizione"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1030, 532)
        Me.TabControl1.TabIndex = 34
        '
        'FRM_CLASSIFICAZIONE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1048, 587)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CmbCoefBeta)
        Me.Controls.Add(Me.PushButton1)
        Me.Controls.Add(Me.PushButton2)
        Me.Controls.Add(Me.PushButtonPrint)
        Me.Controls.Add(Me.Label4)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 49)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_CLASSIFICAZIONE"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Caratteri Fisici §164§"
        Me.Text = "Profilo Categoria Suolo"
        Me.TabPage3.ResumeLayout(False)
        CType(Me.VSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.VSFlexGridNTC2018, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.FG1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents VSFlexGrid1 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents VSFlexGridNTC2018 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents CmbStimaCategoria As ComboBox
    Public WithEvents Label5 As Label
    Public WithEvents GroupBox2 As GroupBox
    Public WithEvents PushValoriEquivalenti As Button
    Public WithEvents TbxCU As TextBox
    Public WithEvents TbxNSPT As TextBox
    Public WithEvents TbxVS As TextBox
    Public WithEvents Label3 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label1 As Label
    Public WithEvents Label7 As Label
    Public WithEvents ChkPossibileTipoE As CheckBox
    Public WithEvents CheckS2 As CheckBox
    Public WithEvents LblStratoLiquefacibile As Label
    Friend WithEvents FG1 As C1.Win.FlexGrid.C1FlexGrid
    Public WithEvents TxtDescrizione As TextBox
    Public WithEvents RdbEC As RadioButton
    Public WithEvents RdbNTC2018 As RadioButton
    Public WithEvents ChKassegnati As CheckBox
    Public WithEvents RdbNTC2008 As RadioButton
    Public WithEvents Label6 As Label
    Friend WithEvents TabControl1 As TabControl
    Public WithEvents MnuModifica As ToolStripMenuItem
    Public WithEvents mnucopia As ToolStripMenuItem
    Public WithEvents mnuincolla As ToolStripMenuItem
    Public WithEvents mnum1 As ToolStripSeparator
    Public WithEvents mnuelimina As ToolStripMenuItem
    Public WithEvents mnum2 As ToolStripSeparator
    Public WithEvents MainMenu1 As MenuStrip
    Friend WithEvents LBLSuolo As Label
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
End Class
