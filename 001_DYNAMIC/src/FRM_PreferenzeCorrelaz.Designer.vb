<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_PreferenzeCorrelaz
#Region "Codice generato da Progettazione Windows Form "
	Inherits System.Windows.Forms.Form
	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdannulla As System.Windows.Forms.Button
	Public WithEvents cmdok As System.Windows.Forms.Button
	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdannulla = New System.Windows.Forms.Button()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.FraAngoloD = New System.Windows.Forms.GroupBox()
        Me._Optfi_1 = New System.Windows.Forms.RadioButton()
        Me._Optfi_2 = New System.Windows.Forms.RadioButton()
        Me._Optfi_3 = New System.Windows.Forms.RadioButton()
        Me._Optfi_4 = New System.Windows.Forms.RadioButton()
        Me._Optfi_5 = New System.Windows.Forms.RadioButton()
        Me._Optfi_6 = New System.Windows.Forms.RadioButton()
        Me._Optfi_9 = New System.Windows.Forms.RadioButton()
        Me._Optfi_10 = New System.Windows.Forms.RadioButton()
        Me._Optfi_11 = New System.Windows.Forms.RadioButton()
        Me._Optfi_12 = New System.Windows.Forms.RadioButton()
        Me._Optfi_13 = New System.Windows.Forms.RadioButton()
        Me._Optfi_15 = New System.Windows.Forms.RadioButton()
        Me._Optfi_16 = New System.Windows.Forms.RadioButton()
        Me._Optfi_17 = New System.Windows.Forms.RadioButton()
        Me._Optfi_18 = New System.Windows.Forms.RadioButton()
        Me._Optfi_19 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame14 = New System.Windows.Forms.GroupBox()
        Me._OptIni_1 = New System.Windows.Forms.RadioButton()
        Me.Frame8 = New System.Windows.Forms.GroupBox()
        Me._Optdr_1 = New System.Windows.Forms.RadioButton()
        Me._Optdr_2 = New System.Windows.Forms.RadioButton()
        Me._Optdr_3 = New System.Windows.Forms.RadioButton()
        Me._Optdr_4 = New System.Windows.Forms.RadioButton()
        Me.Frame16 = New System.Windows.Forms.GroupBox()
        Me._OptIvel_1 = New System.Windows.Forms.RadioButton()
        Me.Frame13 = New System.Windows.Forms.GroupBox()
        Me._OptIuv_2 = New System.Windows.Forms.RadioButton()
        Me._OptIuv_1 = New System.Windows.Forms.RadioButton()
        Me.Frame18 = New System.Windows.Forms.GroupBox()
        Me._OptIko_1 = New System.Windows.Forms.RadioButton()
        Me.Frame10 = New System.Windows.Forms.GroupBox()
        Me._OptIyoung_1 = New System.Windows.Forms.RadioButton()
        Me._OptIyoung_2 = New System.Windows.Forms.RadioButton()
        Me._OptIyoung_5 = New System.Windows.Forms.RadioButton()
        Me._OptIyoung_12 = New System.Windows.Forms.RadioButton()
        Me._OptIyoung_13 = New System.Windows.Forms.RadioButton()
        Me.Frame17 = New System.Windows.Forms.GroupBox()
        Me._OptIliq_1 = New System.Windows.Forms.RadioButton()
        Me.Frame12 = New System.Windows.Forms.GroupBox()
        Me._OptIagi_1 = New System.Windows.Forms.RadioButton()
        Me.Frame11 = New System.Windows.Forms.GroupBox()
        Me._OptImo_1 = New System.Windows.Forms.RadioButton()
        Me._OptImo_2 = New System.Windows.Forms.RadioButton()
        Me._OptImo_4 = New System.Windows.Forms.RadioButton()
        Me._OptImo_3 = New System.Windows.Forms.RadioButton()
        Me.Frame15 = New System.Windows.Forms.GroupBox()
        Me._OptIg_1 = New System.Windows.Forms.RadioButton()
        Me._OptIg_2 = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ClassificazioneAGI = New System.Windows.Forms.GroupBox()
        Me._OptCagi_1 = New System.Windows.Forms.RadioButton()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me._Optcu_4 = New System.Windows.Forms.RadioButton()
        Me._Optcu_3 = New System.Windows.Forms.RadioButton()
        Me._Optcu_2 = New System.Windows.Forms.RadioButton()
        Me._Optcu_1 = New System.Windows.Forms.RadioButton()
        Me._Optcu_5 = New System.Windows.Forms.RadioButton()
        Me._Optcu_6 = New System.Windows.Forms.RadioButton()
        Me._Optcu_7 = New System.Windows.Forms.RadioButton()
        Me._Optcu_8 = New System.Windows.Forms.RadioButton()
        Me._Optcu_9 = New System.Windows.Forms.RadioButton()
        Me._Optcu_10 = New System.Windows.Forms.RadioButton()
        Me._Optcu_11 = New System.Windows.Forms.RadioButton()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me._Optmo_1 = New System.Windows.Forms.RadioButton()
        Me._Optmo_2 = New System.Windows.Forms.RadioButton()
        Me._Optmo_3 = New System.Windows.Forms.RadioButton()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me._Optuv_1 = New System.Windows.Forms.RadioButton()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me._Optyu_2 = New System.Windows.Forms.RadioButton()
        Me._Optyu_1 = New System.Windows.Forms.RadioButton()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.FraAngoloD.SuspendLayout()
        Me.Frame14.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me.Frame16.SuspendLayout()
        Me.Frame13.SuspendLayout()
        Me.Frame18.SuspendLayout()
        Me.Frame10.SuspendLayout()
        Me.Frame17.SuspendLayout()
        Me.Frame12.SuspendLayout()
        Me.Frame11.SuspendLayout()
        Me.Frame15.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ClassificazioneAGI.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdannulla
        '
        Me.cmdannulla.BackColor = System.Drawing.SystemColors.Control
        Me.cmdannulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdannulla.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdannulla.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.cmdannulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdannulla.Location = New System.Drawing.Point(714, 606)
        Me.cmdannulla.Name = "cmdannulla"
        Me.cmdannulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdannulla.Size = New System.Drawing.Size(71, 23)
        Me.cmdannulla.TabIndex = 1
        Me.cmdannulla.Tag = "1"
        Me.cmdannulla.Text = "Chiudi"
        Me.cmdannulla.UseVisualStyleBackColor = False
        '
        'cmdok
        '
        Me.cmdok.BackColor = System.Drawing.SystemColors.Control
        Me.cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdok.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.cmdok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdok.Location = New System.Drawing.Point(628, 606)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdok.Size = New System.Drawing.Size(80, 23)
        Me.cmdok.TabIndex = 0
        Me.cmdok.Tag = "2"
        Me.cmdok.Text = "Salva"
        Me.cmdok.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 592)
        Me.TabControl1.TabIndex = 28
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.FraAngoloD)
        Me.TabPage1.Controls.Add(Me.Frame14)
        Me.TabPage1.Controls.Add(Me.Frame8)
        Me.TabPage1.Controls.Add(Me.Frame16)
        Me.TabPage1.Controls.Add(Me.Frame13)
        Me.TabPage1.Controls.Add(Me.Frame18)
        Me.TabPage1.Controls.Add(Me.Frame10)
        Me.TabPage1.Controls.Add(Me.Frame17)
        Me.TabPage1.Controls.Add(Me.Frame12)
        Me.TabPage1.Controls.Add(Me.Frame11)
        Me.TabPage1.Controls.Add(Me.Frame15)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(776, 566)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "3"
        Me.TabPage1.Text = "Parametri Geotecnici Incoerenti"
        '
        'FraAngoloD
        '
        Me.FraAngoloD.BackColor = System.Drawing.Color.Transparent
        Me.FraAngoloD.Controls.Add(Me._Optfi_1)
        Me.FraAngoloD.Controls.Add(Me._Optfi_2)
        Me.FraAngoloD.Controls.Add(Me._Optfi_3)
        Me.FraAngoloD.Controls.Add(Me._Optfi_4)
        Me.FraAngoloD.Controls.Add(Me._Optfi_5)
        Me.FraAngoloD.Controls.Add(Me._Optfi_6)
        Me.FraAngoloD.Controls.Add(Me._Optfi_9)
        Me.FraAngoloD.Controls.Add(Me._Optfi_10)
        Me.FraAngoloD.Controls.Add(Me._Optfi_11)
        Me.FraAngoloD.Controls.Add(Me._Optfi_12)
        Me.FraAngoloD.Controls.Add(Me._Optfi_13)
        Me.FraAngoloD.Controls.Add(Me._Optfi_15)
        Me.FraAngoloD.Controls.Add(Me._Optfi_16)
        Me.FraAngoloD.Controls.Add(Me._Optfi_17)
        Me.FraAngoloD.Controls.Add(Me._Optfi_18)
        Me.FraAngoloD.Controls.Add(Me._Optfi_19)
        Me.FraAngoloD.Controls.Add(Me.Label1)
        Me.FraAngoloD.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.FraAngoloD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FraAngoloD.Location = New System.Drawing.Point(6, 127)
        Me.FraAngoloD.Name = "FraAngoloD"
        Me.FraAngoloD.Padding = New System.Windows.Forms.Padding(5)
        Me.FraAngoloD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FraAngoloD.Size = New System.Drawing.Size(251, 434)
        Me.FraAngoloD.TabIndex = 69
        Me.FraAngoloD.TabStop = False
        Me.FraAngoloD.Tag = "4"
        Me.FraAngoloD.Text = "Angolo di Resistenza al Taglio Di Picco  Reid 1949/Lambe 1969/Wolff 1988"
        '
        '_Optfi_1
        '
        Me._Optfi_1.AutoSize = True
        Me._Optfi_1.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_1.Location = New System.Drawing.Point(8, 23)
        Me._Optfi_1.Name = "_Optfi_1"
        Me._Optfi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_1.Size = New System.Drawing.Size(237, 17)
        Me._Optfi_1.TabIndex = 85
        Me._Optfi_1.TabStop = True
        Me._Optfi_1.Text = "Reid 1949 – Ghiara – Lab. Geot. Londra"
        Me._Optfi_1.UseVisualStyleBackColor = False
        '
        '_Optfi_2
        '
        Me._Optfi_2.AutoSize = True
        Me._Optfi_2.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_2.Location = New System.Drawing.Point(8, 46)
        Me._Optfi_2.Name = "_Optfi_2"
        Me._Optfi_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_2.Size = New System.Drawing.Size(107, 17)
        Me._Optfi_2.TabIndex = 84
        Me._Optfi_2.TabStop = True
        Me._Optfi_2.Text = "Ghiara – Noto 67"
        Me._Optfi_2.UseVisualStyleBackColor = False
        '
        '_Optfi_3
        '
        Me._Optfi_3.AutoSize = True
        Me._Optfi_3.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_3.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_3.Location = New System.Drawing.Point(8, 69)
        Me._Optfi_3.Name = "_Optfi_3"
        Me._Optfi_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_3.Size = New System.Drawing.Size(95, 17)
        Me._Optfi_3.TabIndex = 83
        Me._Optfi_3.TabStop = True
        Me._Optfi_3.Text = "Morgenstern"
        Me._Optfi_3.UseVisualStyleBackColor = False
        '
        '_Optfi_4
        '
        Me._Optfi_4.AutoSize = True
        Me._Optfi_4.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_4.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_4.Location = New System.Drawing.Point(8, 92)
        Me._Optfi_4.Name = "_Optfi_4"
        Me._Optfi_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_4.Size = New System.Drawing.Size(93, 17)
        Me._Optfi_4.TabIndex = 82
        Me._Optfi_4.TabStop = True
        Me._Optfi_4.Text = "Wilkinson"
        Me._Optfi_4.UseVisualStyleBackColor = False
        '
        '_Optfi_5
        '
        Me._Optfi_5.AutoSize = True
        Me._Optfi_5.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_5.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_5.Location = New System.Drawing.Point(8, 115)
        Me._Optfi_5.Name = "_Optfi_5"
        Me._Optfi_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_5.Size = New System.Drawing.Size(107, 17)
        Me._Optfi_5.TabIndex = 81
        Me._Optfi_5.TabStop = True
        Me._Optfi_5.Text = "Bowles 1979"
        Me._Optfi_5.UseVisualStyleBackColor = False
        '
        '_Optfi_6
        '
        Me._Optfi_6.AutoSize = True
        Me._Optfi_6.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_6.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_6.Location = New System.Drawing.Point(8, 138)
        Me._Optfi_6.Name = "_Optfi_6"
        Me._Optfi_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_6.Size = New System.Drawing.Size(128, 17)
        Me._Optfi_6.TabIndex = 80
        Me._Optfi_6.TabStop = True
        Me._Optfi_6.Text = "Hatanaka/Uchida 96"
        Me._Optfi_6.UseVisualStyleBackColor = False
        '
        '_Optfi_9
        '
        Me._Optfi_9.AutoSize = True
        Me._Optfi_9.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_9.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_9.Location = New System.Drawing.Point(8, 158)
        Me._Optfi_9.Name = "_Optfi_9"
        Me._Optfi_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_9.Size = New System.Drawing.Size(132, 17)
        Me._Optfi_9.TabIndex = 79
        Me._Optfi_9.TabStop = True
        Me._Optfi_9.Text = "Meyerhof 1956/1965"
        Me._Optfi_9.UseVisualStyleBackColor = False
        '
        '_Optfi_10
        '
        Me._Optfi_10.AutoSize = True
        Me._Optfi_10.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_10.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_10.Location = New System.Drawing.Point(8, 181)
        Me._Optfi_10.Name = "_Optfi_10"
        Me._Optfi_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_10.Size = New System.Drawing.Size(124, 17)
        Me._Optfi_10.TabIndex = 78
        Me._Optfi_10.TabStop = True
        Me._Optfi_10.Text = "Trautmann e Kulhawy"
        Me._Optfi_10.UseVisualStyleBackColor = False
        '
        '_Optfi_11
        '
        Me._Optfi_11.AutoSize = True
        Me._Optfi_11.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_11.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_11.Location = New System.Drawing.Point(8, 204)
        Me._Optfi_11.Name = "_Optfi_11"
        Me._Optfi_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_11.Size = New System.Drawing.Size(161, 17)
        Me._Optfi_11.TabIndex = 77
        Me._Optfi_11.TabStop = True
        Me._Optfi_11.Text = "MPl Tr. con punti 25,50,75"
        Me._Optfi_11.UseVisualStyleBackColor = False
        '
        '_Optfi_12
        '
        Me._Optfi_12.AutoSize = True
        Me._Optfi_12.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_12.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_12.Location = New System.Drawing.Point(8, 227)
        Me._Optfi_12.Name = "_Optfi_12"
        Me._Optfi_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_12.Size = New System.Drawing.Size(104, 17)
        Me._Optfi_12.TabIndex = 76
        Me._Optfi_12.TabStop = True
        Me._Optfi_12.Text = "Lancellotta 1983"
        Me._Optfi_12.UseVisualStyleBackColor = False
        '
        '_Optfi_13
        '
        Me._Optfi_13.AutoSize = True
        Me._Optfi_13.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_13.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_13.Location = New System.Drawing.Point(8, 250)
        Me._Optfi_13.Name = "_Optfi_13"
        Me._Optfi_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_13.Size = New System.Drawing.Size(113, 17)
        Me._Optfi_13.TabIndex = 75
        Me._Optfi_13.TabStop = True
        Me._Optfi_13.Text = "Kulhawy e Mayne"
        Me._Optfi_13.UseVisualStyleBackColor = False
        '
        '_Optfi_15
        '
        Me._Optfi_15.AutoSize = True
        Me._Optfi_15.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_15.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_15.Location = New System.Drawing.Point(8, 294)
        Me._Optfi_15.Name = "_Optfi_15"
        Me._Optfi_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_15.Size = New System.Drawing.Size(141, 17)
        Me._Optfi_15.TabIndex = 74
        Me._Optfi_15.TabStop = True
        Me._Optfi_15.Text = "(Wehnert, 1998) metodo 1"
        Me._Optfi_15.UseVisualStyleBackColor = False
        '
        '_Optfi_16
        '
        Me._Optfi_16.AutoSize = True
        Me._Optfi_16.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_16.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_16.Location = New System.Drawing.Point(8, 317)
        Me._Optfi_16.Name = "_Optfi_16"
        Me._Optfi_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_16.Size = New System.Drawing.Size(150, 17)
        Me._Optfi_16.TabIndex = 73
        Me._Optfi_16.TabStop = True
        Me._Optfi_16.Text = "(Wehnert, 1998) metodo 2"
        Me._Optfi_16.UseVisualStyleBackColor = False
        '
        '_Optfi_17
        '
        Me._Optfi_17.AutoSize = True
        Me._Optfi_17.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_17.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_17.Location = New System.Drawing.Point(8, 340)
        Me._Optfi_17.Name = "_Optfi_17"
        Me._Optfi_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_17.Size = New System.Drawing.Size(87, 17)
        Me._Optfi_17.TabIndex = 72
        Me._Optfi_17.TabStop = True
        Me._Optfi_17.Text = "De Mello 85"
        Me._Optfi_17.UseVisualStyleBackColor = False
        '
        '_Optfi_18
        '
        Me._Optfi_18.AutoSize = True
        Me._Optfi_18.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_18.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_18.Location = New System.Drawing.Point(8, 363)
        Me._Optfi_18.Name = "_Optfi_18"
        Me._Optfi_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_18.Size = New System.Drawing.Size(120, 17)
        Me._Optfi_18.TabIndex = 71
        Me._Optfi_18.TabStop = True
        Me._Optfi_18.Text = "USACE EM 96(I)"
        Me._Optfi_18.UseVisualStyleBackColor = False
        '
        '_Optfi_19
        '
        Me._Optfi_19.AutoSize = True
        Me._Optfi_19.BackColor = System.Drawing.Color.Transparent
        Me._Optfi_19.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optfi_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optfi_19.Location = New System.Drawing.Point(8, 386)
        Me._Optfi_19.Name = "_Optfi_19"
        Me._Optfi_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optfi_19.Size = New System.Drawing.Size(79, 17)
        Me._Optfi_19.TabIndex = 70
        Me._Optfi_19.TabStop = True
        Me._Optfi_19.Text = "Jendeby 11"
        Me._Optfi_19.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 270)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(251, 21)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "Ghiara – Noto  San Giorgio 01fuori scala tensione Massima < 100kpa"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame14
        '
        Me.Frame14.BackColor = System.Drawing.Color.Transparent
        Me.Frame14.Controls.Add(Me._OptIni_1)
        Me.Frame14.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame14.Location = New System.Drawing.Point(263, 504)
        Me.Frame14.Name = "Frame14"
        Me.Frame14.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame14.Size = New System.Drawing.Size(250, 57)
        Me.Frame14.TabIndex = 53
        Me.Frame14.TabStop = False
        Me.Frame14.Tag = "16"
        Me.Frame14.Text = "Coefficiente Di Poisson ni"
        '
        '_OptIni_1
        '
        Me._OptIni_1.AutoSize = True
        Me._OptIni_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIni_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIni_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIni_1.Location = New System.Drawing.Point(8, 23)
        Me._OptIni_1.Name = "_OptIni_1"
        Me._OptIni_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIni_1.Size = New System.Drawing.Size(52, 17)
        Me._OptIni_1.TabIndex = 56
        Me._OptIni_1.TabStop = True
        Me._OptIni_1.Text = "Rodio"
        Me._OptIni_1.UseVisualStyleBackColor = False
        '
        'Frame8
        '
        Me.Frame8.BackColor = System.Drawing.Color.Transparent
        Me.Frame8.Controls.Add(Me._Optdr_1)
        Me.Frame8.Controls.Add(Me._Optdr_2)
        Me.Frame8.Controls.Add(Me._Optdr_3)
        Me.Frame8.Controls.Add(Me._Optdr_4)
        Me.Frame8.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame8.Location = New System.Drawing.Point(6, 6)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame8.Size = New System.Drawing.Size(250, 115)
        Me.Frame8.TabIndex = 34
        Me.Frame8.TabStop = False
        Me.Frame8.Tag = "5"
        Me.Frame8.Text = "Densita` Relativa"
        '
        '_Optdr_1
        '
        Me._Optdr_1.AutoSize = True
        Me._Optdr_1.BackColor = System.Drawing.Color.Transparent
        Me._Optdr_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optdr_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optdr_1.Location = New System.Drawing.Point(8, 23)
        Me._Optdr_1.Name = "_Optdr_1"
        Me._Optdr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optdr_1.Size = New System.Drawing.Size(121, 17)
        Me._Optdr_1.TabIndex = 43
        Me._Optdr_1.TabStop = True
        Me._Optdr_1.Text = "Meyerhof e Terzaghi"
        Me._Optdr_1.UseVisualStyleBackColor = False
        '
        '_Optdr_2
        '
        Me._Optdr_2.AutoSize = True
        Me._Optdr_2.BackColor = System.Drawing.Color.Transparent
        Me._Optdr_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optdr_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optdr_2.Location = New System.Drawing.Point(8, 46)
        Me._Optdr_2.Name = "_Optdr_2"
        Me._Optdr_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optdr_2.Size = New System.Drawing.Size(107, 17)
        Me._Optdr_2.TabIndex = 42
        Me._Optdr_2.TabStop = True
        Me._Optdr_2.Text = "Skempton 1986"
        Me._Optdr_2.UseVisualStyleBackColor = False
        '
        '_Optdr_3
        '
        Me._Optdr_3.AutoSize = True
        Me._Optdr_3.BackColor = System.Drawing.Color.Transparent
        Me._Optdr_3.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optdr_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optdr_3.Location = New System.Drawing.Point(8, 66)
        Me._Optdr_3.Name = "_Optdr_3"
        Me._Optdr_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optdr_3.Size = New System.Drawing.Size(110, 17)
        Me._Optdr_3.TabIndex = 41
        Me._Optdr_3.TabStop = True
        Me._Optdr_3.Text = "Baldi et al. 1986"
        Me._Optdr_3.UseVisualStyleBackColor = False
        '
        '_Optdr_4
        '
        Me._Optdr_4.AutoSize = True
        Me._Optdr_4.BackColor = System.Drawing.Color.Transparent
        Me._Optdr_4.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optdr_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optdr_4.Location = New System.Drawing.Point(8, 86)
        Me._Optdr_4.Name = "_Optdr_4"
        Me._Optdr_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optdr_4.Size = New System.Drawing.Size(173, 17)
        Me._Optdr_4.TabIndex = 40
        Me._Optdr_4.TabStop = True
        Me._Optdr_4.Text = "Omiya - Kobayashi / Skempton"
        Me._Optdr_4.UseVisualStyleBackColor = False
        '
        'Frame16
        '
        Me.Frame16.BackColor = System.Drawing.Color.Transparent
        Me.Frame16.Controls.Add(Me._OptIvel_1)
        Me.Frame16.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame16.Location = New System.Drawing.Point(519, 121)
        Me.Frame16.Name = "Frame16"
        Me.Frame16.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame16.Size = New System.Drawing.Size(250, 56)
        Me.Frame16.TabIndex = 46
        Me.Frame16.TabStop = False
        Me.Frame16.Tag = "6"
        Me.Frame16.Text = "Metodi"
        '
        '_OptIvel_1
        '
        Me._OptIvel_1.AutoSize = True
        Me._OptIvel_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIvel_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIvel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIvel_1.Location = New System.Drawing.Point(8, 23)
        Me._OptIvel_1.Name = "_OptIvel_1"
        Me._OptIvel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIvel_1.Size = New System.Drawing.Size(141, 17)
        Me._OptIvel_1.TabIndex = 49
        Me._OptIvel_1.TabStop = True
        Me._OptIvel_1.Tag = "6"
        Me._OptIvel_1.Text = "Metodi"
        Me._OptIvel_1.UseVisualStyleBackColor = False
        '
        'Frame13
        '
        Me.Frame13.BackColor = System.Drawing.Color.Transparent
        Me.Frame13.Controls.Add(Me._OptIuv_2)
        Me.Frame13.Controls.Add(Me._OptIuv_1)
        Me.Frame13.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame13.Location = New System.Drawing.Point(263, 423)
        Me.Frame13.Name = "Frame13"
        Me.Frame13.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame13.Size = New System.Drawing.Size(250, 75)
        Me.Frame13.TabIndex = 56
        Me.Frame13.TabStop = False
        Me.Frame13.Tag = "22"
        Me.Frame13.Text = "Peso di Volume (kN/mc)"
        '
        '_OptIuv_2
        '
        Me._OptIuv_2.AutoSize = True
        Me._OptIuv_2.BackColor = System.Drawing.Color.Transparent
        Me._OptIuv_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIuv_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIuv_2.Location = New System.Drawing.Point(8, 51)
        Me._OptIuv_2.Name = "_OptIuv_2"
        Me._OptIuv_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIuv_2.Size = New System.Drawing.Size(126, 17)
        Me._OptIuv_2.TabIndex = 58
        Me._OptIuv_2.TabStop = True
        Me._OptIuv_2.Text = "Schultze - Menzenbach"
        Me._OptIuv_2.UseVisualStyleBackColor = False
        '
        '_OptIuv_1
        '
        Me._OptIuv_1.AutoSize = True
        Me._OptIuv_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIuv_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIuv_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIuv_1.Location = New System.Drawing.Point(8, 28)
        Me._OptIuv_1.Name = "_OptIuv_1"
        Me._OptIuv_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIuv_1.Size = New System.Drawing.Size(113, 17)
        Me._OptIuv_1.TabIndex = 57
        Me._OptIuv_1.TabStop = True
        Me._OptIuv_1.Tag = "22"
        Me._OptIuv_1.Text = "Navfac DM7 1974"
        Me._OptIuv_1.UseVisualStyleBackColor = False
        '
        'Frame18
        '
        Me.Frame18.BackColor = System.Drawing.Color.Transparent
        Me.Frame18.Controls.Add(Me._OptIko_1)
        Me.Frame18.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame18.Location = New System.Drawing.Point(519, 63)
        Me.Frame18.Name = "Frame18"
        Me.Frame18.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame18.Size = New System.Drawing.Size(250, 52)
        Me.Frame18.TabIndex = 40
        Me.Frame18.TabStop = False
        Me.Frame18.Tag = "18"
        Me.Frame18.Text = "Coefficiente di Spinta a Riposo Ko"
        '
        '_OptIko_1
        '
        Me._OptIko_1.AutoSize = True
        Me._OptIko_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIko_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIko_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIko_1.Location = New System.Drawing.Point(8, 23)
        Me._OptIko_1.Name = "_OptIko_1"
        Me._OptIko_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIko_1.Size = New System.Drawing.Size(120, 17)
        Me._OptIko_1.TabIndex = 43
        Me._OptIko_1.TabStop = True
        Me._OptIko_1.Text = "Sherif e Fang 1984"
        Me._OptIko_1.UseVisualStyleBackColor = False
        '
        'Frame10
        '
        Me.Frame10.BackColor = System.Drawing.Color.Transparent
        Me.Frame10.Controls.Add(Me._OptIyoung_1)
        Me.Frame10.Controls.Add(Me._OptIyoung_2)
        Me.Frame10.Controls.Add(Me._OptIyoung_5)
        Me.Frame10.Controls.Add(Me._OptIyoung_12)
        Me.Frame10.Controls.Add(Me._OptIyoung_13)
        Me.Frame10.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame10.Location = New System.Drawing.Point(263, 6)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame10.Size = New System.Drawing.Size(250, 146)
        Me.Frame10.TabIndex = 62
        Me.Frame10.TabStop = False
        Me.Frame10.Tag = "12"
        Me.Frame10.Text = "Modulo di Young Ey / Gs"
        '
        '_OptIyoung_1
        '
        Me._OptIyoung_1.AutoSize = True
        Me._OptIyoung_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIyoung_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIyoung_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIyoung_1.Location = New System.Drawing.Point(8, 23)
        Me._OptIyoung_1.Name = "_OptIyoung_1"
        Me._OptIyoung_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIyoung_1.Size = New System.Drawing.Size(67, 17)
        Me._OptIyoung_1.TabIndex = 73
        Me._OptIyoung_1.TabStop = True
        Me._OptIyoung_1.Text = "Bowles"
        Me._OptIyoung_1.UseVisualStyleBackColor = False
        '
        '_OptIyoung_2
        '
        Me._OptIyoung_2.AutoSize = True
        Me._OptIyoung_2.BackColor = System.Drawing.Color.Transparent
        Me._OptIyoung_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIyoung_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIyoung_2.Location = New System.Drawing.Point(8, 46)
        Me._OptIyoung_2.Name = "_OptIyoung_2"
        Me._OptIyoung_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIyoung_2.Size = New System.Drawing.Size(128, 17)
        Me._OptIyoung_2.TabIndex = 72
        Me._OptIyoung_2.TabStop = True
        Me._OptIyoung_2.Text = "Schmertmann 1970"
        Me._OptIyoung_2.UseVisualStyleBackColor = False
        '
        '_OptIyoung_5
        '
        Me._OptIyoung_5.AutoSize = True
        Me._OptIyoung_5.BackColor = System.Drawing.Color.Transparent
        Me._OptIyoung_5.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIyoung_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIyoung_5.Location = New System.Drawing.Point(8, 69)
        Me._OptIyoung_5.Name = "_OptIyoung_5"
        Me._OptIyoung_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIyoung_5.Size = New System.Drawing.Size(138, 17)
        Me._OptIyoung_5.TabIndex = 71
        Me._OptIyoung_5.TabStop = True
        Me._OptIyoung_5.Text = "Lagioia e Nova 1995"
        Me._OptIyoung_5.UseVisualStyleBackColor = False
        '
        '_OptIyoung_12
        '
        Me._OptIyoung_12.AutoSize = True
        Me._OptIyoung_12.BackColor = System.Drawing.Color.Transparent
        Me._OptIyoung_12.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIyoung_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIyoung_12.Location = New System.Drawing.Point(8, 92)
        Me._OptIyoung_12.Name = "_OptIyoung_12"
        Me._OptIyoung_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIyoung_12.Size = New System.Drawing.Size(126, 17)
        Me._OptIyoung_12.TabIndex = 70
        Me._OptIyoung_12.TabStop = True
        Me._OptIyoung_12.Text = "(Wehnert, 1998 ) "
        Me._OptIyoung_12.UseVisualStyleBackColor = False
        '
        '_OptIyoung_13
        '
        Me._OptIyoung_13.AutoSize = True
        Me._OptIyoung_13.BackColor = System.Drawing.Color.Transparent
        Me._OptIyoung_13.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIyoung_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIyoung_13.Location = New System.Drawing.Point(8, 115)
        Me._OptIyoung_13.Name = "_OptIyoung_13"
        Me._OptIyoung_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIyoung_13.Size = New System.Drawing.Size(95, 17)
        Me._OptIyoung_13.TabIndex = 69
        Me._OptIyoung_13.TabStop = True
        Me._OptIyoung_13.Text = "Florida Dot"
        Me._OptIyoung_13.UseVisualStyleBackColor = False
        '
        'Frame17
        '
        Me.Frame17.BackColor = System.Drawing.Color.Transparent
        Me.Frame17.Controls.Add(Me._OptIliq_1)
        Me.Frame17.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame17.Location = New System.Drawing.Point(519, 6)
        Me.Frame17.Name = "Frame17"
        Me.Frame17.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame17.Size = New System.Drawing.Size(250, 53)
        Me.Frame17.TabIndex = 43
        Me.Frame17.TabStop = False
        Me.Frame17.Tag = "11"
        Me.Frame17.Text = "Cedimenti"
        '
        '_OptIliq_1
        '
        Me._OptIliq_1.AutoSize = True
        Me._OptIliq_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIliq_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIliq_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIliq_1.Location = New System.Drawing.Point(8, 23)
        Me._OptIliq_1.Name = "_OptIliq_1"
        Me._OptIliq_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIliq_1.Size = New System.Drawing.Size(83, 17)
        Me._OptIliq_1.TabIndex = 46
        Me._OptIliq_1.TabStop = True
        Me._OptIliq_1.Text = "Cedimenti"
        Me._OptIliq_1.UseVisualStyleBackColor = False
        '
        'Frame12
        '
        Me.Frame12.BackColor = System.Drawing.Color.Transparent
        Me.Frame12.Controls.Add(Me._OptIagi_1)
        Me.Frame12.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame12.Location = New System.Drawing.Point(263, 372)
        Me.Frame12.Name = "Frame12"
        Me.Frame12.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame12.Size = New System.Drawing.Size(250, 45)
        Me.Frame12.TabIndex = 59
        Me.Frame12.TabStop = False
        Me.Frame12.Tag = "20"
        Me.Frame12.Text = "Classific.Unificata - AGI"
        '
        '_OptIagi_1
        '
        Me._OptIagi_1.AutoSize = True
        Me._OptIagi_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIagi_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIagi_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIagi_1.Location = New System.Drawing.Point(8, 23)
        Me._OptIagi_1.Name = "_OptIagi_1"
        Me._OptIagi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIagi_1.Size = New System.Drawing.Size(85, 17)
        Me._OptIagi_1.TabIndex = 62
        Me._OptIagi_1.TabStop = True
        Me._OptIagi_1.Text = "AGI  1977"
        Me._OptIagi_1.UseVisualStyleBackColor = False
        '
        'Frame11
        '
        Me.Frame11.BackColor = System.Drawing.Color.Transparent
        Me.Frame11.Controls.Add(Me._OptImo_1)
        Me.Frame11.Controls.Add(Me._OptImo_2)
        Me.Frame11.Controls.Add(Me._OptImo_4)
        Me.Frame11.Controls.Add(Me._OptImo_3)
        Me.Frame11.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame11.Location = New System.Drawing.Point(263, 158)
        Me.Frame11.Name = "Frame11"
        Me.Frame11.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame11.Size = New System.Drawing.Size(250, 121)
        Me.Frame11.TabIndex = 28
        Me.Frame11.TabStop = False
        Me.Frame11.Tag = "1"
        Me.Frame11.Text = "Modulo Edometrico Mo / Gs"
        '
        '_OptImo_1
        '
        Me._OptImo_1.AutoSize = True
        Me._OptImo_1.BackColor = System.Drawing.Color.Transparent
        Me._OptImo_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptImo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptImo_1.Location = New System.Drawing.Point(8, 23)
        Me._OptImo_1.Name = "_OptImo_1"
        Me._OptImo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptImo_1.Size = New System.Drawing.Size(122, 17)
        Me._OptImo_1.TabIndex = 37
        Me._OptImo_1.TabStop = True
        Me._OptImo_1.Text = "Buisman 1936/40"
        Me._OptImo_1.UseVisualStyleBackColor = False
        '
        '_OptImo_2
        '
        Me._OptImo_2.AutoSize = True
        Me._OptImo_2.BackColor = System.Drawing.Color.Transparent
        Me._OptImo_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptImo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptImo_2.Location = New System.Drawing.Point(8, 46)
        Me._OptImo_2.Name = "_OptImo_2"
        Me._OptImo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptImo_2.Size = New System.Drawing.Size(113, 17)
        Me._OptImo_2.TabIndex = 36
        Me._OptImo_2.TabStop = True
        Me._OptImo_2.Text = "Menzenbach 1961"
        Me._OptImo_2.UseVisualStyleBackColor = False
        '
        '_OptImo_4
        '
        Me._OptImo_4.AutoSize = True
        Me._OptImo_4.BackColor = System.Drawing.Color.Transparent
        Me._OptImo_4.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptImo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptImo_4.Location = New System.Drawing.Point(8, 92)
        Me._OptImo_4.Name = "_OptImo_4"
        Me._OptImo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptImo_4.Size = New System.Drawing.Size(138, 17)
        Me._OptImo_4.TabIndex = 35
        Me._OptImo_4.TabStop = True
        Me._OptImo_4.Text = "Stroud e Butler 1975"
        Me._OptImo_4.UseVisualStyleBackColor = False
        '
        '_OptImo_3
        '
        Me._OptImo_3.AutoSize = True
        Me._OptImo_3.BackColor = System.Drawing.Color.Transparent
        Me._OptImo_3.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptImo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptImo_3.Location = New System.Drawing.Point(8, 69)
        Me._OptImo_3.Name = "_OptImo_3"
        Me._OptImo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptImo_3.Size = New System.Drawing.Size(95, 17)
        Me._OptImo_3.TabIndex = 34
        Me._OptImo_3.TabStop = True
        Me._OptImo_3.Text = "Butler 1974"
        Me._OptImo_3.UseVisualStyleBackColor = False
        '
        'Frame15
        '
        Me.Frame15.BackColor = System.Drawing.Color.Transparent
        Me.Frame15.Controls.Add(Me._OptIg_1)
        Me.Frame15.Controls.Add(Me._OptIg_2)
        Me.Frame15.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame15.Location = New System.Drawing.Point(263, 285)
        Me.Frame15.Name = "Frame15"
        Me.Frame15.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame15.Size = New System.Drawing.Size(250, 81)
        Me.Frame15.TabIndex = 49
        Me.Frame15.TabStop = False
        Me.Frame15.Tag = "9"
        Me.Frame15.Text = "Modulo di Taglio"
        '
        '_OptIg_1
        '
        Me._OptIg_1.AutoSize = True
        Me._OptIg_1.BackColor = System.Drawing.Color.Transparent
        Me._OptIg_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIg_1.Location = New System.Drawing.Point(8, 23)
        Me._OptIg_1.Name = "_OptIg_1"
        Me._OptIg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIg_1.Size = New System.Drawing.Size(105, 17)
        Me._OptIg_1.TabIndex = 54
        Me._OptIg_1.TabStop = True
        Me._OptIg_1.Text = "Hardin 1978 (3 )"
        Me._OptIg_1.UseVisualStyleBackColor = False
        '
        '_OptIg_2
        '
        Me._OptIg_2.AutoSize = True
        Me._OptIg_2.BackColor = System.Drawing.Color.Transparent
        Me._OptIg_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptIg_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptIg_2.Location = New System.Drawing.Point(8, 46)
        Me._OptIg_2.Name = "_OptIg_2"
        Me._OptIg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptIg_2.Size = New System.Drawing.Size(176, 17)
        Me._OptIg_2.TabIndex = 53
        Me._OptIg_2.TabStop = True
        Me._OptIg_2.Text = "(Bowles) Hardin 1972 NC – OC"
        Me._OptIg_2.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.ClassificazioneAGI)
        Me.TabPage2.Controls.Add(Me.Frame1)
        Me.TabPage2.Controls.Add(Me.Frame2)
        Me.TabPage2.Controls.Add(Me.Frame5)
        Me.TabPage2.Controls.Add(Me.Frame3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(776, 564)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "10"
        Me.TabPage2.Text = "Parametri Geotecnici Coesivi"
        '
        'ClassificazioneAGI
        '
        Me.ClassificazioneAGI.BackColor = System.Drawing.Color.Transparent
        Me.ClassificazioneAGI.Controls.Add(Me._OptCagi_1)
        Me.ClassificazioneAGI.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.ClassificazioneAGI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClassificazioneAGI.Location = New System.Drawing.Point(263, 86)
        Me.ClassificazioneAGI.Name = "ClassificazioneAGI"
        Me.ClassificazioneAGI.Padding = New System.Windows.Forms.Padding(5)
        Me.ClassificazioneAGI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClassificazioneAGI.Size = New System.Drawing.Size(250, 51)
        Me.ClassificazioneAGI.TabIndex = 25
        Me.ClassificazioneAGI.TabStop = False
        Me.ClassificazioneAGI.Tag = "24"
        Me.ClassificazioneAGI.Text = "Classific.Unificata - AGI 1979"
        '
        '_OptCagi_1
        '
        Me._OptCagi_1.AutoSize = True
        Me._OptCagi_1.BackColor = System.Drawing.Color.Transparent
        Me._OptCagi_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._OptCagi_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptCagi_1.Location = New System.Drawing.Point(8, 23)
        Me._OptCagi_1.Name = "_OptCagi_1"
        Me._OptCagi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptCagi_1.Size = New System.Drawing.Size(163, 17)
        Me._OptCagi_1.TabIndex = 26
        Me._OptCagi_1.TabStop = True
        Me._OptCagi_1.Text = "Swiderski (Classe A, B, C )"
        Me._OptCagi_1.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me._Optcu_4)
        Me.Frame1.Controls.Add(Me._Optcu_3)
        Me.Frame1.Controls.Add(Me._Optcu_2)
        Me.Frame1.Controls.Add(Me._Optcu_1)
        Me.Frame1.Controls.Add(Me._Optcu_5)
        Me.Frame1.Controls.Add(Me._Optcu_6)
        Me.Frame1.Controls.Add(Me._Optcu_7)
        Me.Frame1.Controls.Add(Me._Optcu_8)
        Me.Frame1.Controls.Add(Me._Optcu_9)
        Me.Frame1.Controls.Add(Me._Optcu_10)
        Me.Frame1.Controls.Add(Me._Optcu_11)
        Me.Frame1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(6, 6)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(251, 284)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "23"
        Me.Frame1.Text = "Resistenza Non Drenata Cu Incond."
        '
        '_Optcu_4
        '
        Me._Optcu_4.AutoSize = True
        Me._Optcu_4.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_4.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_4.Location = New System.Drawing.Point(8, 92)
        Me._Optcu_4.Name = "_Optcu_4"
        Me._Optcu_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_4.Size = New System.Drawing.Size(126, 17)
        Me._Optcu_4.TabIndex = 20
        Me._Optcu_4.TabStop = True
        Me._Optcu_4.Text = "Schultze - Menzenbach"
        Me._Optcu_4.UseVisualStyleBackColor = False
        '
        '_Optcu_3
        '
        Me._Optcu_3.AutoSize = True
        Me._Optcu_3.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_3.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_3.Location = New System.Drawing.Point(8, 69)
        Me._Optcu_3.Name = "_Optcu_3"
        Me._Optcu_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_3.Size = New System.Drawing.Size(74, 17)
        Me._Optcu_3.TabIndex = 19
        Me._Optcu_3.TabStop = True
        Me._Optcu_3.Text = "Navfac"
        Me._Optcu_3.UseVisualStyleBackColor = False
        '
        '_Optcu_2
        '
        Me._Optcu_2.AutoSize = True
        Me._Optcu_2.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_2.Location = New System.Drawing.Point(8, 46)
        Me._Optcu_2.Name = "_Optcu_2"
        Me._Optcu_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_2.Size = New System.Drawing.Size(177, 17)
        Me._Optcu_2.TabIndex = 18
        Me._Optcu_2.TabStop = True
        Me._Optcu_2.Text = "Skempton  Cu=1/6.5(Ip 60 ) )"
        Me._Optcu_2.UseVisualStyleBackColor = False
        '
        '_Optcu_1
        '
        Me._Optcu_1.AutoSize = True
        Me._Optcu_1.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_1.Location = New System.Drawing.Point(8, 23)
        Me._Optcu_1.Name = "_Optcu_1"
        Me._Optcu_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_1.Size = New System.Drawing.Size(94, 17)
        Me._Optcu_1.TabIndex = 17
        Me._Optcu_1.TabStop = True
        Me._Optcu_1.Text = "Morgenstern"
        Me._Optcu_1.UseVisualStyleBackColor = False
        '
        '_Optcu_5
        '
        Me._Optcu_5.AutoSize = True
        Me._Optcu_5.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_5.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_5.Location = New System.Drawing.Point(8, 115)
        Me._Optcu_5.Name = "_Optcu_5"
        Me._Optcu_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_5.Size = New System.Drawing.Size(91, 17)
        Me._Optcu_5.TabIndex = 16
        Me._Optcu_5.TabStop = True
        Me._Optcu_5.Text = "Wilkinson"
        Me._Optcu_5.UseVisualStyleBackColor = False
        '
        '_Optcu_6
        '
        Me._Optcu_6.AutoSize = True
        Me._Optcu_6.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_6.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_6.Location = New System.Drawing.Point(8, 138)
        Me._Optcu_6.Name = "_Optcu_6"
        Me._Optcu_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_6.Size = New System.Drawing.Size(128, 17)
        Me._Optcu_6.TabIndex = 15
        Me._Optcu_6.TabStop = True
        Me._Optcu_6.Text = "Hatanaka/Uchida 96"
        Me._Optcu_6.UseVisualStyleBackColor = False
        '
        '_Optcu_7
        '
        Me._Optcu_7.AutoSize = True
        Me._Optcu_7.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_7.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_7.Location = New System.Drawing.Point(8, 161)
        Me._Optcu_7.Name = "_Optcu_7"
        Me._Optcu_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_7.Size = New System.Drawing.Size(99, 17)
        Me._Optcu_7.TabIndex = 14
        Me._Optcu_7.TabStop = True
        Me._Optcu_7.Text = "Schmertmann"
        Me._Optcu_7.UseVisualStyleBackColor = False
        '
        '_Optcu_8
        '
        Me._Optcu_8.AutoSize = True
        Me._Optcu_8.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_8.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_8.Location = New System.Drawing.Point(8, 184)
        Me._Optcu_8.Name = "_Optcu_8"
        Me._Optcu_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_8.Size = New System.Drawing.Size(103, 17)
        Me._Optcu_8.TabIndex = 13
        Me._Optcu_8.TabStop = True
        Me._Optcu_8.Text = "Cudmani 2001"
        Me._Optcu_8.UseVisualStyleBackColor = False
        '
        '_Optcu_9
        '
        Me._Optcu_9.AutoSize = True
        Me._Optcu_9.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_9.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_9.Location = New System.Drawing.Point(8, 207)
        Me._Optcu_9.Name = "_Optcu_9"
        Me._Optcu_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_9.Size = New System.Drawing.Size(123, 17)
        Me._Optcu_9.TabIndex = 12
        Me._Optcu_9.TabStop = True
        Me._Optcu_9.Text = "Trautmann - Kulhawy"
        Me._Optcu_9.UseVisualStyleBackColor = False
        '
        '_Optcu_10
        '
        Me._Optcu_10.AutoSize = True
        Me._Optcu_10.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_10.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_10.Location = New System.Drawing.Point(8, 230)
        Me._Optcu_10.Name = "_Optcu_10"
        Me._Optcu_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_10.Size = New System.Drawing.Size(80, 17)
        Me._Optcu_10.TabIndex = 11
        Me._Optcu_10.TabStop = True
        Me._Optcu_10.Text = "Mesri 1975"
        Me._Optcu_10.UseVisualStyleBackColor = False
        '
        '_Optcu_11
        '
        Me._Optcu_11.AutoSize = True
        Me._Optcu_11.BackColor = System.Drawing.Color.Transparent
        Me._Optcu_11.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optcu_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optcu_11.Location = New System.Drawing.Point(8, 253)
        Me._Optcu_11.Name = "_Optcu_11"
        Me._Optcu_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optcu_11.Size = New System.Drawing.Size(65, 17)
        Me._Optcu_11.TabIndex = 10
        Me._Optcu_11.TabStop = True
        Me._Optcu_11.Text = "Terzaghi"
        Me._Optcu_11.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me._Optmo_1)
        Me.Frame2.Controls.Add(Me._Optmo_2)
        Me.Frame2.Controls.Add(Me._Optmo_3)
        Me.Frame2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 296)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(251, 98)
        Me.Frame2.TabIndex = 21
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "1"
        Me.Frame2.Text = "Modulo Edometrico Mo / Gs"
        '
        '_Optmo_1
        '
        Me._Optmo_1.AutoSize = True
        Me._Optmo_1.BackColor = System.Drawing.Color.Transparent
        Me._Optmo_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optmo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optmo_1.Location = New System.Drawing.Point(8, 23)
        Me._Optmo_1.Name = "_Optmo_1"
        Me._Optmo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optmo_1.Size = New System.Drawing.Size(136, 17)
        Me._Optmo_1.TabIndex = 24
        Me._Optmo_1.TabStop = True
        Me._Optmo_1.Text = "Butler 1974/ Skempton"
        Me._Optmo_1.UseVisualStyleBackColor = False
        '
        '_Optmo_2
        '
        Me._Optmo_2.AutoSize = True
        Me._Optmo_2.BackColor = System.Drawing.Color.Transparent
        Me._Optmo_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optmo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optmo_2.Location = New System.Drawing.Point(8, 46)
        Me._Optmo_2.Name = "_Optmo_2"
        Me._Optmo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optmo_2.Size = New System.Drawing.Size(83, 17)
        Me._Optmo_2.TabIndex = 23
        Me._Optmo_2.TabStop = True
        Me._Optmo_2.Text = "Stroud 1974"
        Me._Optmo_2.UseVisualStyleBackColor = False
        '
        '_Optmo_3
        '
        Me._Optmo_3.AutoSize = True
        Me._Optmo_3.BackColor = System.Drawing.Color.Transparent
        Me._Optmo_3.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optmo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optmo_3.Location = New System.Drawing.Point(8, 69)
        Me._Optmo_3.Name = "_Optmo_3"
        Me._Optmo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optmo_3.Size = New System.Drawing.Size(213, 17)
        Me._Optmo_3.TabIndex = 22
        Me._Optmo_3.TabStop = True
        Me._Optmo_3.Text = "Mesrii and Godlewski (WoLSF1999)"
        Me._Optmo_3.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.Transparent
        Me.Frame5.Controls.Add(Me._Optuv_1)
        Me.Frame5.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(6, 400)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(251, 54)
        Me.Frame5.TabIndex = 7
        Me.Frame5.TabStop = False
        Me.Frame5.Tag = "22"
        Me.Frame5.Text = "Peso di Volume (kN/mc)"
        '
        '_Optuv_1
        '
        Me._Optuv_1.AutoSize = True
        Me._Optuv_1.BackColor = System.Drawing.Color.Transparent
        Me._Optuv_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optuv_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optuv_1.Location = New System.Drawing.Point(8, 23)
        Me._Optuv_1.Name = "_Optuv_1"
        Me._Optuv_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optuv_1.Size = New System.Drawing.Size(219, 17)
        Me._Optuv_1.TabIndex = 8
        Me._Optuv_1.TabStop = True
        Me._Optuv_1.Text = "Schultze - Menzenbach 1961"
        Me._Optuv_1.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me._Optyu_2)
        Me.Frame3.Controls.Add(Me._Optyu_1)
        Me.Frame3.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(263, 6)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(250, 74)
        Me.Frame3.TabIndex = 4
        Me.Frame3.TabStop = False
        Me.Frame3.Tag = "12"
        Me.Frame3.Text = "Modulo di Young Ey / Gs"
        '
        '_Optyu_2
        '
        Me._Optyu_2.AutoSize = True
        Me._Optyu_2.BackColor = System.Drawing.Color.Transparent
        Me._Optyu_2.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optyu_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optyu_2.Location = New System.Drawing.Point(8, 46)
        Me._Optyu_2.Name = "_Optyu_2"
        Me._Optyu_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optyu_2.Size = New System.Drawing.Size(126, 17)
        Me._Optyu_2.TabIndex = 6
        Me._Optyu_2.TabStop = True
        Me._Optyu_2.Text = "Schultze - Melzenbach"
        Me._Optyu_2.UseVisualStyleBackColor = False
        '
        '_Optyu_1
        '
        Me._Optyu_1.AutoSize = True
        Me._Optyu_1.BackColor = System.Drawing.Color.Transparent
        Me._Optyu_1.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me._Optyu_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Optyu_1.Location = New System.Drawing.Point(8, 23)
        Me._Optyu_1.Name = "_Optyu_1"
        Me._Optyu_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Optyu_1.Size = New System.Drawing.Size(138, 17)
        Me._Optyu_1.TabIndex = 5
        Me._Optyu_1.TabStop = True
        Me._Optyu_1.Text = "Lagioia e Nova 1995"
        Me._Optyu_1.UseVisualStyleBackColor = False
        '
        'FRM_PreferenzeCorrelaz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdannulla
        Me.ClientSize = New System.Drawing.Size(807, 643)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdannulla)
        Me.Controls.Add(Me.cmdok)
        Me.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_PreferenzeCorrelaz"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "0"
        Me.Text = "Correlazioni Parametri Geotecnici"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.FraAngoloD.ResumeLayout(False)
        Me.FraAngoloD.PerformLayout()
        Me.Frame14.ResumeLayout(False)
        Me.Frame14.PerformLayout()
        Me.Frame8.ResumeLayout(False)
        Me.Frame8.PerformLayout()
        Me.Frame16.ResumeLayout(False)
        Me.Frame16.PerformLayout()
        Me.Frame13.ResumeLayout(False)
        Me.Frame13.PerformLayout()
        Me.Frame18.ResumeLayout(False)
        Me.Frame18.PerformLayout()
        Me.Frame10.ResumeLayout(False)
        Me.Frame10.PerformLayout()
        Me.Frame17.ResumeLayout(False)
        Me.Frame17.PerformLayout()
        Me.Frame12.ResumeLayout(False)
        Me.Frame12.PerformLayout()
        Me.Frame11.ResumeLayout(False)
        Me.Frame11.PerformLayout()
        Me.Frame15.ResumeLayout(False)
        Me.Frame15.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ClassificazioneAGI.ResumeLayout(False)
        Me.ClassificazioneAGI.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents FraAngoloD As System.Windows.Forms.GroupBox
	Public WithEvents _Optfi_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_3 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_4 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_5 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_6 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_9 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_10 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_11 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_12 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_13 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_15 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_16 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_17 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_18 As System.Windows.Forms.RadioButton
	Public WithEvents _Optfi_19 As System.Windows.Forms.RadioButton
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame10 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIyoung_1 As System.Windows.Forms.RadioButton
	Public WithEvents _OptIyoung_2 As System.Windows.Forms.RadioButton
	Public WithEvents _OptIyoung_5 As System.Windows.Forms.RadioButton
	Public WithEvents _OptIyoung_12 As System.Windows.Forms.RadioButton
	Public WithEvents _OptIyoung_13 As System.Windows.Forms.RadioButton
	Public WithEvents Frame12 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIagi_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame13 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIuv_2 As System.Windows.Forms.RadioButton
	Public WithEvents _OptIuv_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame14 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIni_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame15 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIg_1 As System.Windows.Forms.RadioButton
	Public WithEvents _OptIg_2 As System.Windows.Forms.RadioButton
	Public WithEvents Frame16 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIvel_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame17 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIliq_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame18 As System.Windows.Forms.GroupBox
	Public WithEvents _OptIko_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame8 As System.Windows.Forms.GroupBox
	Public WithEvents _Optdr_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Optdr_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Optdr_3 As System.Windows.Forms.RadioButton
	Public WithEvents _Optdr_4 As System.Windows.Forms.RadioButton
	Public WithEvents Frame11 As System.Windows.Forms.GroupBox
	Public WithEvents _OptImo_1 As System.Windows.Forms.RadioButton
	Public WithEvents _OptImo_2 As System.Windows.Forms.RadioButton
	Public WithEvents _OptImo_4 As System.Windows.Forms.RadioButton
	Public WithEvents _OptImo_3 As System.Windows.Forms.RadioButton
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents ClassificazioneAGI As System.Windows.Forms.GroupBox
	Public WithEvents _OptCagi_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _Optmo_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Optmo_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Optmo_3 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _Optcu_4 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_3 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_5 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_6 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_7 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_8 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_9 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_10 As System.Windows.Forms.RadioButton
	Public WithEvents _Optcu_11 As System.Windows.Forms.RadioButton
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents _Optuv_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents _Optyu_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Optyu_1 As System.Windows.Forms.RadioButton
#End Region
End Class
