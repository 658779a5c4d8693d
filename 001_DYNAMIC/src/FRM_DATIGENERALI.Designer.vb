<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_DATIGENERALI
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
	Public WithEvents FlatEdit1 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FlatEdit1 = New System.Windows.Forms.TextBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtNumeroCertificatiAllegati = New System.Windows.Forms.TextBox
        Me.txtCodiceComessa = New System.Windows.Forms.TextBox
        Me._txtdatigen_3 = New System.Windows.Forms.TextBox
        Me._txtdatigen_2 = New System.Windows.Forms.TextBox
        Me._txtdatigen_1 = New System.Windows.Forms.TextBox
        Me.txtoperatore = New System.Windows.Forms.TextBox
        Me.txtdittaesecutrice = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me._lbl_3 = New System.Windows.Forms.Label
        Me._lbl_2 = New System.Windows.Forms.Label
        Me._lbl_1 = New System.Windows.Forms.Label
        Me._lbl_0 = New System.Windows.Forms.Label
        Me._lbl_4 = New System.Windows.Forms.Label
        Me.GroupBox_WGS84 = New System.Windows.Forms.GroupBox
        Me.TextWGS84Lat = New System.Windows.Forms.TextBox
        Me.TextWGS84Long = New System.Windows.Forms.TextBox
        Me.TextZona = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Command2 = New System.Windows.Forms.Button
        Me.PushButtonLocalizzatutte = New System.Windows.Forms.Button
        Me.cmd = New System.Windows.Forms.Button
        Me.PushButton1 = New System.Windows.Forms.Button
        Me.PushButtonIndividuaZona = New System.Windows.Forms.Button
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox_WGS84.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlatEdit1
        '
        Me.FlatEdit1.AcceptsReturn = True
        Me.FlatEdit1.BackColor = System.Drawing.SystemColors.Window
        Me.FlatEdit1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FlatEdit1.Font = New System.Drawing.Font(ax.ir(8743), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FlatEdit1.ForeColor = System.Drawing.Color.Black
        Me.FlatEdit1.Location = New System.Drawing.Point(8, 521)
        Me.FlatEdit1.MaxLength = 0
        Me.FlatEdit1.Name = ax.ir(8776)
        Me.FlatEdit1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FlatEdit1.Size = New System.Drawing.Size(165, 20)
        Me.FlatEdit1.TabIndex = 21
        Me.FlatEdit1.Visible = False
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font(ax.ir(8743), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.Color.Black
        Me.Text1.Location = New System.Drawing.Point(8, 428)
        Me.Text1.MaxLength = 0
        Me.Text1.Multiline = True
        Me.Text1.Name = ax.ir(8793)
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(165, 78)
        Me.Text1.TabIndex = 19
        Me.Text1.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = ax.ir(8784)
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(468, 254)
        Me.WebBrowser1.TabIndex = 35
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = ax.ir(8804)
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox_WGS84)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlatEdit1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Text1)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.WebBrowser1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1197, 757)
        Me.SplitContainer1.SplitterDistance = 423
        Me.SplitContainer1.TabIndex = 37
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.txtNumeroCertificatiAllegati)
        Me.GroupBox1.Controls.Add(Me.txtCodiceComessa)
        Me.GroupBox1.Controls.Add(Me._txtdatigen_3)
        Me.GroupBox1.Controls.Add(Me._txtdatigen_2)
        Me.GroupBox1.Controls.Add(Me._txtdatigen_1)
        Me.GroupBox1.Controls.Add(Me.txtoperatore)
        Me.GroupBox1.Controls.Add(Me.txtdittaesecutrice)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me._lbl_3)
        Me.GroupBox1.Controls.Add(Me._lbl_2)
        Me.GroupBox1.Controls.Add(Me._lbl_1)
        Me.GroupBox1.Controls.Add(Me._lbl_0)
        Me.GroupBox1.Controls.Add(Me._lbl_4)
        Me.GroupBox1.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 11)
        Me.GroupBox1.Name = ax.ir(9009)
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(405, 275)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = ax.ir(9111)
        Me.GroupBox1.Text = ax.ir(8521)
        '
        'txtNumeroCertificatiAllegati
        '
        Me.txtNumeroCertificatiAllegati.AcceptsReturn = True
        Me.txtNumeroCertificatiAllegati.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroCertificatiAllegati.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroCertificatiAllegati.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.txtNumeroCertificatiAllegati.ForeColor = System.Drawing.Color.Black
        Me.txtNumeroCertificatiAllegati.Location = New System.Drawing.Point(179, 210)
        Me.txtNumeroCertificatiAllegati.MaxLength = 0
        Me.txtNumeroCertificatiAllegati.Name = ax.ir(8557)
        Me.txtNumeroCertificatiAllegati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroCertificatiAllegati.Size = New System.Drawing.Size(218, 22)
        Me.txtNumeroCertificatiAllegati.TabIndex = 5
        Me.txtNumeroCertificatiAllegati.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCodiceComessa
        '
        Me.txtCodiceComessa.AcceptsReturn = True
        Me.txtCodiceComessa.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodiceComessa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodiceComessa.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.txtCodiceComessa.ForeColor = System.Drawing.Color.Black
        Me.txtCodiceComessa.Location = New System.Drawing.Point(179, 100)
        Me.txtCodiceComessa.MaxLength = 0
        Me.txtCodiceComessa.Name = ax.ir(8590)
        Me.txtCodiceComessa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodiceComessa.Size = New System.Drawing.Size(218, 22)
        Me.txtCodiceComessa.TabIndex = 1
        Me.txtCodiceComessa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtdatigen_3
        '
        Me._txtdatigen_3.AcceptsReturn = True
        Me._txtdatigen_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtdatigen_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdatigen_3.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._txtdatigen_3.ForeColor = System.Drawing.Color.Black
        Me._txtdatigen_3.Location = New System.Drawing.Point(179, 238)
        Me._txtdatigen_3.MaxLength = 0
        Me._txtdatigen_3.Multiline = True
        Me._txtdatigen_3.Name = ax.ir(9956)
        Me._txtdatigen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdatigen_3.Size = New System.Drawing.Size(218, 21)
        Me._txtdatigen_3.TabIndex = 6
        '
        '_txtdatigen_2
        '
        Me._txtdatigen_2.AcceptsReturn = True
        Me._txtdatigen_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtdatigen_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdatigen_2.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._txtdatigen_2.ForeColor = System.Drawing.Color.Black
        Me._txtdatigen_2.Location = New System.Drawing.Point(179, 23)
        Me._txtdatigen_2.MaxLength = 0
        Me._txtdatigen_2.Multiline = True
        Me._txtdatigen_2.Name = ax.ir(9971)
        Me._txtdatigen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdatigen_2.Size = New System.Drawing.Size(218, 71)
        Me._txtdatigen_2.TabIndex = 0
        '
        '_txtdatigen_1
        '
        Me._txtdatigen_1.AcceptsReturn = True
        Me._txtdatigen_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtdatigen_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdatigen_1.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._txtdatigen_1.ForeColor = System.Drawing.Color.Black
        Me._txtdatigen_1.Location = New System.Drawing.Point(179, 128)
        Me._txtdatigen_1.MaxLength = 0
        Me._txtdatigen_1.Name = ax.ir(10237)
        Me._txtdatigen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdatigen_1.Size = New System.Drawing.Size(218, 22)
        Me._txtdatigen_1.TabIndex = 2
        '
        'txtoperatore
        '
        Me.txtoperatore.AcceptsReturn = True
        Me.txtoperatore.BackColor = System.Drawing.SystemColors.Window
        Me.txtoperatore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtoperatore.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.txtoperatore.ForeColor = System.Drawing.Color.Black
        Me.txtoperatore.Location = New System.Drawing.Point(179, 156)
        Me.txtoperatore.MaxLength = 0
        Me.txtoperatore.Multiline = True
        Me.txtoperatore.Name = ax.ir(9227)
        Me.txtoperatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtoperatore.Size = New System.Drawing.Size(218, 21)
        Me.txtoperatore.TabIndex = 3
        '
        'txtdittaesecutrice
        '
        Me.txtdittaesecutrice.AcceptsReturn = True
        Me.txtdittaesecutrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtdittaesecutrice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdittaesecutrice.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.txtdittaesecutrice.ForeColor = System.Drawing.Color.Black
        Me.txtdittaesecutrice.Location = New System.Drawing.Point(179, 183)
        Me.txtdittaesecutrice.MaxLength = 0
        Me.txtdittaesecutrice.Multiline = True
        Me.txtdittaesecutrice.Name = ax.ir(9234)
        Me.txtdittaesecutrice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdittaesecutrice.Size = New System.Drawing.Size(218, 21)
        Me.txtdittaesecutrice.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 213)
        Me.Label3.Name = ax.ir(9294)
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(139, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Tag = ax.ir(11202)
        Me.Label3.Text = ax.ir(11249)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 103)
        Me.Label1.Name = ax.ir(10637)
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Tag = ax.ir(10652)
        Me.Label1.Text = ax.ir(11639)
        '
        '_lbl_3
        '
        Me._lbl_3.AutoSize = True
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(8, 241)
        Me._lbl_3.Name = ax.ir(11649)
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(46, 13)
        Me._lbl_3.TabIndex = 16
        Me._lbl_3.Tag = ax.ir(11668)
        Me._lbl_3.Text = ax.ir(53251)
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(8, 23)
        Me._lbl_2.Name = ax.ir(53295)
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(66, 13)
        Me._lbl_2.TabIndex = 15
        Me._lbl_2.Tag = ax.ir(53667)
        Me._lbl_2.Text = ax.ir(54532)
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(8, 131)
        Me._lbl_1.Name = ax.ir(54552)
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(73, 13)
        Me._lbl_1.TabIndex = 14
        Me._lbl_1.Tag = ax.ir(54562)
        Me._lbl_1.Text = ax.ir(56525)
        '
        '_lbl_0
        '
        Me._lbl_0.AutoSize = True
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(8, 159)
        Me._lbl_0.Name = ax.ir(56558)
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(92, 13)
        Me._lbl_0.TabIndex = 10
        Me._lbl_0.Tag = ax.ir(56602)
        Me._lbl_0.Text = ax.ir(49214)
        '
        '_lbl_4
        '
        Me._lbl_4.AutoSize = True
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_4.Location = New System.Drawing.Point(8, 186)
        Me._lbl_4.Name = ax.ir(49230)
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(86, 13)
        Me._lbl_4.TabIndex = 8
        Me._lbl_4.Tag = ax.ir(49221)
        Me._lbl_4.Text = ax.ir(49271)
        '
        'GroupBox_WGS84
        '
        Me.GroupBox_WGS84.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_WGS84.Controls.Add(Me.TextWGS84Lat)
        Me.GroupBox_WGS84.Controls.Add(Me.TextWGS84Long)
        Me.GroupBox_WGS84.Controls.Add(Me.TextZona)
        Me.GroupBox_WGS84.Controls.Add(Me.PushButtonIndividuaZona)
        Me.GroupBox_WGS84.Controls.Add(Me.Label5)
        Me.GroupBox_WGS84.Controls.Add(Me.Label4)
        Me.GroupBox_WGS84.Font = New System.Drawing.Font(ax.ir(8743), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_WGS84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox_WGS84.Location = New System.Drawing.Point(8, 292)
        Me.GroupBox_WGS84.Name = ax.ir(50196)
        Me.GroupBox_WGS84.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox_WGS84.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox_WGS84.Size = New System.Drawing.Size(405, 82)
        Me.GroupBox_WGS84.TabIndex = 0
        Me.GroupBox_WGS84.TabStop = False
        '
        'TextWGS84Lat
        '
        Me.TextWGS84Lat.AcceptsReturn = True
        Me.TextWGS84Lat.BackColor = System.Drawing.SystemColors.Window
        Me.TextWGS84Lat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWGS84Lat.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.TextWGS84Lat.ForeColor = System.Drawing.Color.Black
        Me.TextWGS84Lat.Location = New System.Drawing.Point(135, 47)
        Me.TextWGS84Lat.MaxLength = 0
        Me.TextWGS84Lat.Name = ax.ir(52014)
        Me.TextWGS84Lat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWGS84Lat.Size = New System.Drawing.Size(77, 22)
        Me.TextWGS84Lat.TabIndex = 1
        Me.TextWGS84Lat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextWGS84Long
        '
        Me.TextWGS84Long.AcceptsReturn = True
        Me.TextWGS84Long.BackColor = System.Drawing.SystemColors.Window
        Me.TextWGS84Long.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWGS84Long.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.TextWGS84Long.ForeColor = System.Drawing.Color.Black
        Me.TextWGS84Long.Location = New System.Drawing.Point(218, 47)
        Me.TextWGS84Long.MaxLength = 0
        Me.TextWGS84Long.Name = ax.ir(52795)
        Me.TextWGS84Long.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWGS84Long.Size = New System.Drawing.Size(77, 22)
        Me.TextWGS84Long.TabIndex = 2
        Me.TextWGS84Long.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextZona
        '
        Me.TextZona.AcceptsReturn = True
        Me.TextZona.BackColor = System.Drawing.SystemColors.Window
        Me.TextZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextZona.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.TextZona.ForeColor = System.Drawing.Color.Black
        Me.TextZona.Location = New System.Drawing.Point(135, 19)
        Me.TextZona.MaxLength = 0
        Me.TextZona.Name = ax.ir(52830)
        Me.TextZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextZona.Size = New System.Drawing.Size(209, 22)
        Me.TextZona.TabIndex = 0
        Me.TextZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 47)
        Me.Label5.Name = ax.ir(52817)
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = ax.ir(52842)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 19)
        Me.Label4.Name = ax.ir(52854)
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = ax.ir(52879)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Command2)
        Me.Panel1.Controls.Add(Me.PushButtonLocalizzatutte)
        Me.Panel1.Controls.Add(Me.cmd)
        Me.Panel1.Controls.Add(Me.PushButton1)
        Me.Panel1.Location = New System.Drawing.Point(8, 380)
        Me.Panel1.Name = ax.ir(53084)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(405, 42)
        Me.Panel1.TabIndex = 34
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command2.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(322, 8)
        Me.Command2.Name = ax.ir(53077)
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(75, 23)
        Me.Command2.TabIndex = 3
        Me.Command2.Tag = ax.ir(53124)
        Me.Command2.Text = ax.ir(53120)
        Me.Command2.UseVisualStyleBackColor = False
        '
        'PushButtonLocalizzatutte
        '
        Me.PushButtonLocalizzatutte.BackColor = System.Drawing.SystemColors.Control
        Me.PushButtonLocalizzatutte.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButtonLocalizzatutte.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.PushButtonLocalizzatutte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButtonLocalizzatutte.Location = New System.Drawing.Point(26, 8)
        Me.PushButtonLocalizzatutte.Name = ax.ir(53187)
        Me.PushButtonLocalizzatutte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButtonLocalizzatutte.Size = New System.Drawing.Size(103, 23)
        Me.PushButtonLocalizzatutte.TabIndex = 0
        Me.PushButtonLocalizzatutte.Tag = ax.ir(52285)
        Me.PushButtonLocalizzatutte.Text = ax.ir(52397)
        Me.PushButtonLocalizzatutte.UseVisualStyleBackColor = False
        '
        'cmd
        '
        Me.cmd.BackColor = System.Drawing.SystemColors.Control
        Me.cmd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmd.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.cmd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd.Location = New System.Drawing.Point(241, 8)
        Me.cmd.Name = ax.ir(52420)
        Me.cmd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd.Size = New System.Drawing.Size(75, 23)
        Me.cmd.TabIndex = 2
        Me.cmd.Tag = ax.ir(52449)
        Me.cmd.Text = ax.ir(52482)
        Me.cmd.UseVisualStyleBackColor = False
        '
        'PushButton1
        '
        Me.PushButton1.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton1.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.PushButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton1.Location = New System.Drawing.Point(135, 8)
        Me.PushButton1.Name = ax.ir(62010)
        Me.PushButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton1.Size = New System.Drawing.Size(100, 23)
        Me.PushButton1.TabIndex = 1
        Me.PushButton1.Tag = ax.ir(62043)
        Me.PushButton1.Text = ax.ir(62036)
        Me.PushButton1.UseVisualStyleBackColor = False
        '
        'PushButtonIndividuaZona
        '
        Me.PushButtonIndividuaZona.BackColor = System.Drawing.SystemColors.Control
        Me.PushButtonIndividuaZona.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButtonIndividuaZona.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.PushButtonIndividuaZona.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButtonIndividuaZona.Location = New System.Drawing.Point(350, 18)
        Me.PushButtonIndividuaZona.Name = ax.ir(62462)
        Me.PushButtonIndividuaZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButtonIndividuaZona.Size = New System.Drawing.Size(37, 23)
        Me.PushButtonIndividuaZona.TabIndex = 1
        Me.PushButtonIndividuaZona.Text = ax.ir(61443)
        Me.PushButtonIndividuaZona.UseVisualStyleBackColor = False
        '
        'FRM_DATIGENERALI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1197, 757)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font(ax.ir(8820), 8.25!)
        Me.Location = New System.Drawing.Point(4, 18)
        Me.Name = ax.ir(61476)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = ax.ir(9111)
        Me.Text = ax.ir(61531)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox_WGS84.ResumeLayout(False)
        Me.GroupBox_WGS84.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtNumeroCertificatiAllegati As System.Windows.Forms.TextBox
    Public WithEvents txtCodiceComessa As System.Windows.Forms.TextBox
    Public WithEvents _txtdatigen_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtdatigen_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtdatigen_1 As System.Windows.Forms.TextBox
    Public WithEvents txtoperatore As System.Windows.Forms.TextBox
    Public WithEvents txtdittaesecutrice As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents _lbl_4 As System.Windows.Forms.Label
    Public WithEvents GroupBox_WGS84 As System.Windows.Forms.GroupBox
    Public WithEvents TextWGS84Lat As System.Windows.Forms.TextBox
    Public WithEvents TextWGS84Long As System.Windows.Forms.TextBox
    Public WithEvents TextZona As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents PushButtonLocalizzatutte As System.Windows.Forms.Button
    Public WithEvents cmd As System.Windows.Forms.Button
    Public WithEvents PushButton1 As System.Windows.Forms.Button
    Public WithEvents PushButtonIndividuaZona As System.Windows.Forms.Button
#End Region
End Class
