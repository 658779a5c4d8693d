<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ProvaContinuo
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents TextCertificato1 As System.Windows.Forms.TextBox
	Public WithEvents TextCertificato2 As System.Windows.Forms.TextBox
	Public WithEvents TextCertificato3 As System.Windows.Forms.TextBox
	Public WithEvents PushButton1 As System.Windows.Forms.Button
	Public WithEvents Label7_panel As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Public WithEvents GroupBox_UTM As System.Windows.Forms.GroupBox
	Public WithEvents PushDormetoPs As System.Windows.Forms.Button
	Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
	Public WithEvents Txt_Note As System.Windows.Forms.TextBox
	Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
	Public WithEvents ComboFalda As System.Windows.Forms.ComboBox
	Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
	Public WithEvents CbSisma As System.Windows.Forms.ComboBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents _lab_3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents _lbl_6 As System.Windows.Forms.Label
	Public WithEvents _lbl_5 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents _lbl_3 As System.Windows.Forms.Label
	Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Public WithEvents GroupBox_WGS84 As System.Windows.Forms.GroupBox
	Public WithEvents Cmbstrumenti As System.Windows.Forms.ComboBox
	Public WithEvents CheckNsptVariabile As System.Windows.Forms.CheckBox
	Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Public WithEvents SSPanel7_panel As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdok As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_ProvaContinuo))
		Me.Frame3 = New System.Windows.Forms.GroupBox()
		Me.TextCertificato1 = New System.Windows.Forms.TextBox()
		Me.TextCertificato2 = New System.Windows.Forms.TextBox()
		Me.TextCertificato3 = New System.Windows.Forms.TextBox()
		Me.PushButton1 = New System.Windows.Forms.Button()
		Me.Label7_panel = New System.Windows.Forms.Label()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.FG3 = New C1.Win.FlexGrid.C1FlexGrid()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.GroupBox_UTM = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me._lbl_8 = New System.Windows.Forms.Label()
		Me.lab_x = New System.Windows.Forms.TextBox()
		Me.lab_y = New System.Windows.Forms.TextBox()
		Me.lab_z = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.bModificaWGS = New System.Windows.Forms.Button()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.TbData = New System.Windows.Forms.TextBox()
		Me._cColor_0 = New System.Windows.Forms.PictureBox()
		Me.PushDormetoPs = New System.Windows.Forms.Button()
		Me._Text1_0 = New System.Windows.Forms.TextBox()
		Me.Txt_Note = New System.Windows.Forms.TextBox()
		Me._Text1_4 = New System.Windows.Forms.TextBox()
		Me.ComboFalda = New System.Windows.Forms.ComboBox()
		Me._Text1_5 = New System.Windows.Forms.TextBox()
		Me.CbSisma = New System.Windows.Forms.ComboBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me._lab_3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me._lbl_6 = New System.Windows.Forms.Label()
		Me._lbl_5 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me._lbl_3 = New System.Windows.Forms.Label()
		Me.GroupBox_WGS84 = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me._lbl_0 = New System.Windows.Forms.Label()
		Me._lbl_2 = New System.Windows.Forms.Label()
		Me._lbl_1 = New System.Windows.Forms.Label()
		Me.lab_lat = New System.Windows.Forms.TextBox()
		Me.lab_long = New System.Windows.Forms.TextBox()
		Me.lab_quota = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.Cmbstrumenti = New System.Windows.Forms.ComboBox()
		Me.CheckNsptVariabile = New System.Windows.Forms.CheckBox()
		Me.SSPanel7_panel = New System.Windows.Forms.Label()
		Me.cmdok = New System.Windows.Forms.Button()
		Me.BtnCancel = New System.Windows.Forms.Button()
		Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
		Me.Frame3.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		CType(Me.FG3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.GroupBox_UTM.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		CType(Me._cColor_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox_WGS84.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.TextCertificato1)
		Me.Frame3.Controls.Add(Me.TextCertificato2)
		Me.Frame3.Controls.Add(Me.TextCertificato3)
		Me.Frame3.Controls.Add(Me.PushButton1)
		Me.Frame3.Controls.Add(Me.Label7_panel)
		Me.Frame3.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(414, 8)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(5)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(214, 116)
		Me.Frame3.TabIndex = 42
		Me.Frame3.TabStop = False
		Me.Frame3.Text = ""
		'
		'TextCertificato1
		'
		Me.TextCertificato1.AcceptsReturn = True
		Me.TextCertificato1.BackColor = System.Drawing.SystemColors.Window
		Me.TextCertificato1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextCertificato1.Font = New System.Drawing.Font("", 8.25!)
		Me.TextCertificato1.ForeColor = System.Drawing.Color.Black
		Me.TextCertificato1.Location = New System.Drawing.Point(8, 22)
		Me.TextCertificato1.MaxLength = 0
		Me.TextCertificato1.Name = "TextCertificato1"
		Me.TextCertificato1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextCertificato1.Size = New System.Drawing.Size(154, 22)
		Me.TextCertificato1.TabIndex = 0
		'
		'TextCertificato2
		'
		Me.TextCertificato2.AcceptsReturn = True
		Me.TextCertificato2.BackColor = System.Drawing.SystemColors.Window
		Me.TextCertificato2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextCertificato2.Font = New System.Drawing.Font("", 8.25!)
		Me.TextCertificato2.ForeColor = System.Drawing.Color.Black
		Me.TextCertificato2.Location = New System.Drawing.Point(8, 50)
		Me.TextCertificato2.MaxLength = 0
		Me.TextCertificato2.Name = "TextCertificato2"
		Me.TextCertificato2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextCertificato2.Size = New System.Drawing.Size(194, 22)
		Me.TextCertificato2.TabIndex = 1
		'
		'TextCertificato3
		'
		Me.TextCertificato3.AcceptsReturn = True
		Me.TextCertificato3.BackColor = System.Drawing.SystemColors.Window
		Me.TextCertificato3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextCertificato3.Font = New System.Drawing.Font("", 8.25!)
		Me.TextCertificato3.ForeColor = System.Drawing.Color.Black
		Me.TextCertificato3.Location = New System.Drawing.Point(8, 78)
		Me.TextCertificato3.MaxLength = 0
		Me.TextCertificato3.Name = "TextCertificato3"
		Me.TextCertificato3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextCertificato3.Size = New System.Drawing.Size(194, 22)
		Me.TextCertificato3.TabIndex = 2
		'
		'PushButton1
		'
		Me.PushButton1.BackColor = System.Drawing.SystemColors.Control
		Me.PushButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.PushButton1.Font = New System.Drawing.Font("", 8.25!)
		Me.PushButton1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PushButton1.Location = New System.Drawing.Point(168, 22)
		Me.PushButton1.Name = "PushButton1"
		Me.PushButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PushButton1.Size = New System.Drawing.Size(34, 22)
		Me.PushButton1.TabIndex = 49
		Me.PushButton1.Text = ""
		Me.PushButton1.UseVisualStyleBackColor = False
		'
		'Label7_panel
		'
		Me.Label7_panel.BackColor = System.Drawing.Color.Gainsboro
		Me.Label7_panel.Font = New System.Drawing.Font("", 8.25!)
		Me.Label7_panel.ForeColor = System.Drawing.Color.Black
		Me.Label7_panel.Location = New System.Drawing.Point(0, 0)
		Me.Label7_panel.Name = "Label7_panel"
		Me.Label7_panel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7_panel.Size = New System.Drawing.Size(217, 17)
		Me.Label7_panel.TabIndex = 46
		Me.Label7_panel.Tag = ""
		Me.Label7_panel.Text = ""
		'
		'GroupBox3
		'
		Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox3.Controls.Add(Me.FG3)
		Me.GroupBox3.Font = New System.Drawing.Font("", 8.25!)
		Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox3.Location = New System.Drawing.Point(414, 130)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Padding = New System.Windows.Forms.Padding(5)
		Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox3.Size = New System.Drawing.Size(217, 435)
		Me.GroupBox3.TabIndex = 33
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Tag = ""
		Me.GroupBox3.Text = ""
		'
		'FG3
		'
		Me.FG3.BackColor = System.Drawing.Color.White
		Me.FG3.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
		Me.FG3.ColumnInfo = "2,0,0,0,0,90,Columns:"
		Me.FG3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FG3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
		Me.FG3.Location = New System.Drawing.Point(5, 20)
		Me.FG3.Name = "FG3"
		Me.FG3.Rows.DefaultSize = 19
		Me.FG3.Size = New System.Drawing.Size(207, 410)
		Me.FG3.StyleInfo = resources.GetString("FG3.StyleInfo")
		Me.FG3.TabIndex = 0
		Me.C1ThemeController1.SetTheme(Me.FG3, "")
		Me.FG3.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Label11)
		Me.Frame1.Controls.Add(Me.GroupBox_UTM)
		Me.Frame1.Controls.Add(Me.bModificaWGS)
		Me.Frame1.Controls.Add(Me.GroupBox2)
		Me.Frame1.Controls.Add(Me.GroupBox_WGS84)
		Me.Frame1.Controls.Add(Me.GroupBox4)
		Me.Frame1.Controls.Add(Me.SSPanel7_panel)
		Me.Frame1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(5)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(400, 557)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(8, 144)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(278, 56)
		Me.Label11.TabIndex = 48
		Me.Label11.Tag = ""
		Me.Label11.Text = ""
		Me.C1ThemeController1.SetTheme(Me.Label11, "")
		'
		'GroupBox_UTM
		'
		Me.GroupBox_UTM.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox_UTM.Controls.Add(Me.TableLayoutPanel2)
		Me.GroupBox_UTM.Font = New System.Drawing.Font("", 8.25!)
		Me.GroupBox_UTM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox_UTM.Location = New System.Drawing.Point(8, 21)
		Me.GroupBox_UTM.Name = "GroupBox_UTM"
		Me.GroupBox_UTM.Padding = New System.Windows.Forms.Padding(5)
		Me.GroupBox_UTM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox_UTM.Size = New System.Drawing.Size(137, 117)
		Me.GroupBox_UTM.TabIndex = 34
		Me.GroupBox_UTM.TabStop = False
		Me.GroupBox_UTM.Tag = ""
		Me.GroupBox_UTM.Text = ""
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.ColumnCount = 3
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel2.Controls.Add(Me.Label9, 2, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.Label8, 2, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 1)
		Me.TableLayoutPanel2.Controls.Add(Me._lbl_8, 0, 2)
		Me.TableLayoutPanel2.Controls.Add(Me.lab_x, 1, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.lab_y, 1, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.lab_z, 1, 2)
		Me.TableLayoutPanel2.Controls.Add(Me.Label4, 2, 2)
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 23)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 3
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(121, 82)
		Me.TableLayoutPanel2.TabIndex = 45
		Me.C1ThemeController1.SetTheme(Me.TableLayoutPanel2, "")
		'
		'Label9
		'
		Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(104, 34)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(14, 13)
		Me.Label9.TabIndex = 49
		Me.Label9.Text = ""
		Me.C1ThemeController1.SetTheme(Me.Label9, "")
		'
		'Label8
		'
		Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(104, 7)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(14, 13)
		Me.Label8.TabIndex = 48
		Me.Label8.Text = ""
		Me.C1ThemeController1.SetTheme(Me.Label8, "")
		'
		'Label7
		'
		Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label7.AutoSize = True
		Me.Label7.Font = New System.Drawing.Font("", 8.25!)
		Me.Label7.Location = New System.Drawing.Point(3, 7)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(13, 13)
		Me.Label7.TabIndex = 40
		Me.Label7.Text = ""
		Me.C1ThemeController1.SetTheme(Me.Label7, "")
		'
		'Label6
		'
		Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label6.AutoSize = True
		Me.Label6.Font = New System.Drawing.Font("", 8.25!)
		Me.Label6.Location = New System.Drawing.Point(3, 34)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(12, 13)
		Me.Label6.TabIndex = 39
		Me.Label6.Text = ""
		Me.C1ThemeController1.SetTheme(Me.Label6, "")
		'
		'_lbl_8
		'
		Me._lbl_8.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._lbl_8.AutoSize = True
		Me._lbl_8.Font = New System.Drawing.Font("", 8.25!)
		Me._lbl_8.Location = New System.Drawing.Point(3, 61)
		Me._lbl_8.Name = "_lbl_8"
		Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_8.Size = New System.Drawing.Size(13, 13)
		Me._lbl_8.TabIndex = 38
		Me._lbl_8.Text = ""
		Me.C1ThemeController1.SetTheme(Me._lbl_8, "")
		'
		'lab_x
		'
		Me.lab_x.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lab_x.Location = New System.Drawing.Point(22, 3)
		Me.lab_x.Name = "lab_x"
		Me.lab_x.Size = New System.Drawing.Size(76, 22)
		Me.lab_x.TabIndex = 0
		Me.C1ThemeController1.SetTheme(Me.lab_x, "")
		'
		'lab_y
		'
		Me.lab_y.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lab_y.Location = New System.Drawing.Point(22, 30)
		Me.lab_y.Name = "lab_y"
		Me.lab_y.Size = New System.Drawing.Size(76, 22)
		Me.lab_y.TabIndex = 1
		Me.C1ThemeController1.SetTheme(Me.lab_y, "")
		'
		'lab_z
		'
		Me.lab_z.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lab_z.Location = New System.Drawing.Point(22, 57)
		Me.lab_z.Name = "lab_z"
		Me.lab_z.Size = New System.Drawing.Size(76, 22)
		Me.lab_z.TabIndex = 2
		Me.C1ThemeController1.SetTheme(Me.lab_z, "")
		'
		'Label4
		'
		Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(104, 61)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(14, 13)
		Me.Label4.TabIndex = 47
		Me.Label4.Text = ""
		Me.C1ThemeController1.SetTheme(Me.Label4, "")
		'
		'bModificaWGS
		'
		Me.bModificaWGS.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.bModificaWGS.Font = New System.Drawing.Font("", 8.25!)
		Me.bModificaWGS.Location = New System.Drawing.Point(292, 144)
		Me.bModificaWGS.Name = "bModificaWGS"
		Me.bModificaWGS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.bModificaWGS.Size = New System.Drawing.Size(100, 23)
		Me.bModificaWGS.TabIndex = 0
		Me.bModificaWGS.Tag = ""
		Me.bModificaWGS.Text = ""
		Me.C1ThemeController1.SetTheme(Me.bModificaWGS, "")
		Me.bModificaWGS.UseVisualStyleBackColor = False
		'
		'GroupBox2
		'
		Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox2.Controls.Add(Me.TbData)
		Me.GroupBox2.Controls.Add(Me._cColor_0)
		Me.GroupBox2.Controls.Add(Me.PushDormetoPs)
		Me.GroupBox2.Controls.Add(Me._Text1_0)
		Me.GroupBox2.Controls.Add(Me.Txt_Note)
		Me.GroupBox2.Controls.Add(Me._Text1_4)
		Me.GroupBox2.Controls.Add(Me.ComboFalda)
		Me.GroupBox2.Controls.Add(Me._Text1_5)
		Me.GroupBox2.Controls.Add(Me.CbSisma)
		Me.GroupBox2.Controls.Add(Me.Label5)
		Me.GroupBox2.Controls.Add(Me._lab_3)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me._lbl_6)
		Me.GroupBox2.Controls.Add(Me._lbl_5)
		Me.GroupBox2.Controls.Add(Me.Label3)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me._lbl_3)
		Me.GroupBox2.Font = New System.Drawing.Font("", 8.25!)
		Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox2.Location = New System.Drawing.Point(8, 293)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
		Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox2.Size = New System.Drawing.Size(384, 256)
		Me.GroupBox2.TabIndex = 2
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Tag = ""
		Me.GroupBox2.Text = ""
		'
		'TbData
		'
		Me.TbData.AcceptsReturn = True
		Me.TbData.BackColor = System.Drawing.SystemColors.Window
		Me.TbData.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TbData.Font = New System.Drawing.Font("", 8.25!)
		Me.TbData.ForeColor = System.Drawing.Color.Black
		Me.TbData.Location = New System.Drawing.Point(195, 216)
		Me.TbData.MaxLength = 0
		Me.TbData.Name = "TbData"
		Me.TbData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TbData.Size = New System.Drawing.Size(168, 22)
		Me.TbData.TabIndex = 43
		'
		'_cColor_0
		'
		Me._cColor_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._cColor_0.Location = New System.Drawing.Point(309, 133)
		Me._cColor_0.Name = "_cColor_0"
		Me._cColor_0.Size = New System.Drawing.Size(54, 21)
		Me._cColor_0.TabIndex = 42
		Me._cColor_0.TabStop = False
		'
		'PushDormetoPs
		'
		Me.PushDormetoPs.BackColor = System.Drawing.SystemColors.Control
		Me.PushDormetoPs.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.PushDormetoPs.Font = New System.Drawing.Font("", 8.25!)
		Me.PushDormetoPs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PushDormetoPs.Location = New System.Drawing.Point(155, 106)
		Me.PushDormetoPs.Name = "PushDormetoPs"
		Me.PushDormetoPs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PushDormetoPs.Size = New System.Drawing.Size(34, 22)
		Me.PushDormetoPs.TabIndex = 41
		Me.PushDormetoPs.Text = ""
		Me.PushDormetoPs.UseVisualStyleBackColor = False
		'
		'_Text1_0
		'
		Me._Text1_0.AcceptsReturn = True
		Me._Text1_0.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_0.Font = New System.Drawing.Font("", 8.25!)
		Me._Text1_0.ForeColor = System.Drawing.Color.Black
		Me._Text1_0.Location = New System.Drawing.Point(195, 23)
		Me._Text1_0.MaxLength = 0
		Me._Text1_0.Name = "_Text1_0"
		Me._Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_0.Size = New System.Drawing.Size(168, 22)
		Me._Text1_0.TabIndex = 0
		'
		'Txt_Note
		'
		Me.Txt_Note.AcceptsReturn = True
		Me.Txt_Note.BackColor = System.Drawing.SystemColors.Window
		Me.Txt_Note.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Txt_Note.Font = New System.Drawing.Font("", 8.25!)
		Me.Txt_Note.ForeColor = System.Drawing.Color.Black
		Me.Txt_Note.Location = New System.Drawing.Point(195, 188)
		Me.Txt_Note.MaxLength = 0
		Me.Txt_Note.Name = "Txt_Note"
		Me.Txt_Note.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Txt_Note.Size = New System.Drawing.Size(168, 22)
		Me.Txt_Note.TabIndex = 6
		'
		'_Text1_4
		'
		Me._Text1_4.AcceptsReturn = True
		Me._Text1_4.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_4.Font = New System.Drawing.Font("", 8.25!)
		Me._Text1_4.ForeColor = System.Drawing.Color.Black
		Me._Text1_4.Location = New System.Drawing.Point(309, 51)
		Me._Text1_4.MaxLength = 0
		Me._Text1_4.Name = "_Text1_4"
		Me._Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_4.Size = New System.Drawing.Size(54, 22)
		Me._Text1_4.TabIndex = 1
		Me._Text1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'ComboFalda
		'
		Me.ComboFalda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboFalda.Font = New System.Drawing.Font("", 8.25!)
		Me.ComboFalda.Location = New System.Drawing.Point(195, 79)
		Me.ComboFalda.Name = "ComboFalda"
		Me.ComboFalda.Size = New System.Drawing.Size(168, 21)
		Me.ComboFalda.TabIndex = 2
		'
		'_Text1_5
		'
		Me._Text1_5.AcceptsReturn = True
		Me._Text1_5.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_5.Font = New System.Drawing.Font("", 8.25!)
		Me._Text1_5.ForeColor = System.Drawing.Color.Black
		Me._Text1_5.Location = New System.Drawing.Point(309, 160)
		Me._Text1_5.MaxLength = 0
		Me._Text1_5.Name = "_Text1_5"
		Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_5.Size = New System.Drawing.Size(54, 22)
		Me._Text1_5.TabIndex = 5
		Me._Text1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'CbSisma
		'
		Me.CbSisma.Font = New System.Drawing.Font("", 8.25!)
		Me.CbSisma.Location = New System.Drawing.Point(195, 106)
		Me.CbSisma.Name = "CbSisma"
		Me.CbSisma.Size = New System.Drawing.Size(168, 21)
		Me.CbSisma.TabIndex = 3
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Font = New System.Drawing.Font("", 8.25!)
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 219)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(31, 13)
		Me.Label5.TabIndex = 32
		Me.Label5.Tag = ""
		Me.Label5.Text = ""
		'
		'_lab_3
		'
		Me._lab_3.AutoSize = True
		Me._lab_3.BackColor = System.Drawing.SystemColors.Control
		Me._lab_3.Font = New System.Drawing.Font("", 8.25!)
		Me._lab_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lab_3.Location = New System.Drawing.Point(8, 26)
		Me._lab_3.Name = "_lab_3"
		Me._lab_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lab_3.Size = New System.Drawing.Size(64, 13)
		Me._lab_3.TabIndex = 31
		Me._lab_3.Tag = ""
		Me._lab_3.Text = ""
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Font = New System.Drawing.Font("", 8.25!)
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 138)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(73, 13)
		Me.Label2.TabIndex = 27
		Me.Label2.Tag = ""
		Me.Label2.Text = ""
		'
		'_lbl_6
		'
		Me._lbl_6.AutoSize = True
		Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_6.Font = New System.Drawing.Font("", 8.25!)
		Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_6.Location = New System.Drawing.Point(8, 191)
		Me._lbl_6.Name = "_lbl_6"
		Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_6.Size = New System.Drawing.Size(32, 13)
		Me._lbl_6.TabIndex = 26
		Me._lbl_6.Tag = ""
		Me._lbl_6.Text = ""
		'
		'_lbl_5
		'
		Me._lbl_5.AutoSize = True
		Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_5.Font = New System.Drawing.Font("", 8.25!)
		Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_5.Location = New System.Drawing.Point(8, 54)
		Me._lbl_5.Name = "_lbl_5"
		Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_5.Size = New System.Drawing.Size(112, 13)
		Me._lbl_5.TabIndex = 24
		Me._lbl_5.Tag = ""
		Me._lbl_5.Text = ""
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Font = New System.Drawing.Font("", 8.25!)
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 82)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(35, 13)
		Me.Label3.TabIndex = 22
		Me.Label3.Tag = ""
		Me.Label3.Text = ""
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Font = New System.Drawing.Font("", 8.25!)
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 163)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(93, 13)
		Me.Label1.TabIndex = 20
		Me.Label1.Tag = ""
		Me.Label1.Text = ""
		'
		'_lbl_3
		'
		Me._lbl_3.AutoSize = True
		Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_3.Font = New System.Drawing.Font("", 8.25!)
		Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_3.Location = New System.Drawing.Point(8, 110)
		Me._lbl_3.Name = "_lbl_3"
		Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_3.Size = New System.Drawing.Size(88, 13)
		Me._lbl_3.TabIndex = 18
		Me._lbl_3.Tag = ""
		Me._lbl_3.Text = ""
		'
		'GroupBox_WGS84
		'
		Me.GroupBox_WGS84.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox_WGS84.Controls.Add(Me.TableLayoutPanel1)
		Me.GroupBox_WGS84.Font = New System.Drawing.Font("", 8.25!)
		Me.GroupBox_WGS84.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox_WGS84.Location = New System.Drawing.Point(151, 21)
		Me.GroupBox_WGS84.Name = "GroupBox_WGS84"
		Me.GroupBox_WGS84.Padding = New System.Windows.Forms.Padding(5)
		Me.GroupBox_WGS84.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox_WGS84.Size = New System.Drawing.Size(241, 117)
		Me.GroupBox_WGS84.TabIndex = 4
		Me.GroupBox_WGS84.TabStop = False
		Me.GroupBox_WGS84.Tag = ""
		Me.GroupBox_WGS84.Text = ""
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 3
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel1.Controls.Add(Me._lbl_0, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me._lbl_2, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me._lbl_1, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.lab_lat, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.lab_long, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.lab_quota, 1, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 2)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 23)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 3
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(225, 82)
		Me.TableLayoutPanel1.TabIndex = 44
		Me.C1ThemeController1.SetTheme(Me.TableLayoutPanel1, "")
		'
		'_lbl_0
		'
		Me._lbl_0.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._lbl_0.AutoSize = True
		Me._lbl_0.Font = New System.Drawing.Font("", 8.25!)
		Me._lbl_0.Location = New System.Drawing.Point(3, 7)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(59, 13)
		Me._lbl_0.TabIndex = 5
		Me._lbl_0.Tag = ""
		Me._lbl_0.Text = ""
		Me.C1ThemeController1.SetTheme(Me._lbl_0, "")
		'
		'_lbl_2
		'
		Me._lbl_2.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._lbl_2.AutoSize = True
		Me._lbl_2.Font = New System.Drawing.Font("", 8.25!)
		Me._lbl_2.Location = New System.Drawing.Point(3, 61)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(39, 13)
		Me._lbl_2.TabIndex = 35
		Me._lbl_2.Tag = ""
		Me._lbl_2.Text = ""
		Me.C1ThemeController1.SetTheme(Me._lbl_2, "")
		'
		'_lbl_1
		'
		Me._lbl_1.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me._lbl_1.AutoSize = True
		Me._lbl_1.Font = New System.Drawing.Font("", 8.25!)
		Me._lbl_1.Location = New System.Drawing.Point(3, 34)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(70, 13)
		Me._lbl_1.TabIndex = 6
		Me._lbl_1.Tag = ""
		Me._lbl_1.Text = ""
		Me.C1ThemeController1.SetTheme(Me._lbl_1, "")
		'
		'lab_lat
		'
		Me.lab_lat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.SetColumnSpan(Me.lab_lat, 2)
		Me.lab_lat.Location = New System.Drawing.Point(79, 3)
		Me.lab_lat.Name = "lab_lat"
		Me.lab_lat.Size = New System.Drawing.Size(143, 22)
		Me.lab_lat.TabIndex = 0
		Me.C1ThemeController1.SetTheme(Me.lab_lat, "")
		'
		'lab_long
		'
		Me.lab_long.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.SetColumnSpan(Me.lab_long, 2)
		Me.lab_long.Location = New System.Drawing.Point(79, 30)
		Me.lab_long.Name = "lab_long"
		Me.lab_long.Size = New System.Drawing.Size(143, 22)
		Me.lab_long.TabIndex = 1
		Me.C1ThemeController1.SetTheme(Me.lab_long, "")
		'
		'lab_quota
		'
		Me.lab_quota.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lab_quota.Location = New System.Drawing.Point(79, 57)
		Me.lab_quota.Name = "lab_quota"
		Me.lab_quota.Size = New System.Drawing.Size(123, 22)
		Me.lab_quota.TabIndex = 2
		Me.C1ThemeController1.SetTheme(Me.lab_quota, "")
		'
		'Label10
		'
		Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(208, 61)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(14, 13)
		Me.Label10.TabIndex = 48
		Me.Label10.Text = ""
		Me.C1ThemeController1.SetTheme(Me.Label10, "")
		'
		'GroupBox4
		'
		Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox4.Controls.Add(Me.Cmbstrumenti)
		Me.GroupBox4.Controls.Add(Me.CheckNsptVariabile)
		Me.GroupBox4.Font = New System.Drawing.Font("", 8.25!)
		Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox4.Location = New System.Drawing.Point(8, 203)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Padding = New System.Windows.Forms.Padding(5)
		Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox4.Size = New System.Drawing.Size(384, 84)
		Me.GroupBox4.TabIndex = 47
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Tag = ""
		Me.GroupBox4.Text = ""
		'
		'Cmbstrumenti
		'
		Me.Cmbstrumenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.Cmbstrumenti.Font = New System.Drawing.Font("", 8.25!)
		Me.Cmbstrumenti.Location = New System.Drawing.Point(8, 23)
		Me.Cmbstrumenti.Name = "Cmbstrumenti"
		Me.Cmbstrumenti.Size = New System.Drawing.Size(355, 21)
		Me.Cmbstrumenti.TabIndex = 0
		'
		'CheckNsptVariabile
		'
		Me.CheckNsptVariabile.AutoSize = True
		Me.CheckNsptVariabile.BackColor = System.Drawing.SystemColors.Control
		Me.CheckNsptVariabile.Font = New System.Drawing.Font("", 8.25!)
		Me.CheckNsptVariabile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CheckNsptVariabile.Location = New System.Drawing.Point(8, 50)
		Me.CheckNsptVariabile.Name = "CheckNsptVariabile"
		Me.CheckNsptVariabile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CheckNsptVariabile.Size = New System.Drawing.Size(293, 17)
		Me.CheckNsptVariabile.TabIndex = 50
		Me.CheckNsptVariabile.Tag = ""
		Me.CheckNsptVariabile.Text = ""
		Me.CheckNsptVariabile.UseVisualStyleBackColor = False
		'
		'SSPanel7_panel
		'
		Me.SSPanel7_panel.BackColor = System.Drawing.Color.Gainsboro
		Me.SSPanel7_panel.Font = New System.Drawing.Font("", 8.25!)
		Me.SSPanel7_panel.ForeColor = System.Drawing.Color.Black
		Me.SSPanel7_panel.Location = New System.Drawing.Point(0, 0)
		Me.SSPanel7_panel.Name = "SSPanel7_panel"
		Me.SSPanel7_panel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SSPanel7_panel.Size = New System.Drawing.Size(400, 17)
		Me.SSPanel7_panel.TabIndex = 2
		Me.SSPanel7_panel.Tag = ""
		Me.SSPanel7_panel.Text = ""
		'
		'cmdok
		'
		Me.cmdok.BackColor = System.Drawing.SystemColors.Control
		Me.cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdok.Font = New System.Drawing.Font("", 8.25!)
		Me.cmdok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdok.Location = New System.Drawing.Point(470, 572)
		Me.cmdok.Name = "cmdok"
		Me.cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdok.Size = New System.Drawing.Size(80, 23)
		Me.cmdok.TabIndex = 0
		Me.cmdok.Tag = ""
		Me.cmdok.Text = ""
		Me.cmdok.UseVisualStyleBackColor = False
		'
		'BtnCancel
		'
		Me.BtnCancel.BackColor = System.Drawing.SystemColors.Control
		Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.BtnCancel.Font = New System.Drawing.Font("", 8.25!)
		Me.BtnCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtnCancel.Location = New System.Drawing.Point(556, 572)
		Me.BtnCancel.Name = "BtnCancel"
		Me.BtnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtnCancel.Size = New System.Drawing.Size(70, 23)
		Me.BtnCancel.TabIndex = 43
		Me.BtnCancel.Tag = ""
		Me.BtnCancel.Text = ""
		Me.BtnCancel.UseVisualStyleBackColor = False
		'
		'Form_ProvaContinuo
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(640, 603)
		Me.Controls.Add(Me.BtnCancel)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdok)
		Me.Font = New System.Drawing.Font("", 8.25!)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.Location = New System.Drawing.Point(3, 20)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form_ProvaContinuo"
		Me.Padding = New System.Windows.Forms.Padding(5)
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = ""
		Me.Text = ""
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		CType(Me.FG3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.GroupBox_UTM.ResumeLayout(False)
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.TableLayoutPanel2.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		CType(Me._cColor_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox_WGS84.ResumeLayout(False)
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents FG3 As C1.Win.FlexGrid.C1FlexGrid
	Friend WithEvents _cColor_0 As System.Windows.Forms.PictureBox
	Public WithEvents TbData As System.Windows.Forms.TextBox
	Public WithEvents BtnCancel As System.Windows.Forms.Button
	Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents _lbl_8 As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lbl_1 As System.Windows.Forms.Label
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
	Public WithEvents bModificaWGS As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lab_x As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lab_y As TextBox
    Friend WithEvents lab_z As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lab_lat As TextBox
    Friend WithEvents lab_long As TextBox
    Friend WithEvents lab_quota As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
#End Region
End Class
