<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_EDOM_BIEDERMANN
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CmbTipoPenetrometro As System.Windows.Forms.ComboBox
    Public WithEvents CmbTipoTerreno As System.Windows.Forms.ComboBox
    Public WithEvents TbW1W2 As System.Windows.Forms.TextBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents cmd As System.Windows.Forms.Button
    Public WithEvents TBN10L As System.Windows.Forms.TextBox
    Public WithEvents TBIP As System.Windows.Forms.TextBox
    Public WithEvents TbWL As System.Windows.Forms.TextBox
    Public WithEvents TBN10H As System.Windows.Forms.TextBox
    Public WithEvents TBTensioneBasefondazione As System.Windows.Forms.TextBox
    Public WithEvents TBTensioneBasefondazioneIncremento As System.Windows.Forms.TextBox
    Public WithEvents TBEdom As System.Windows.Forms.TextBox
    Public WithEvents _lbl_14 As System.Windows.Forms.Label
    Public WithEvents _lbl_6 As System.Windows.Forms.Label
    Public WithEvents _lbl_13 As System.Windows.Forms.Label
    Public WithEvents _lbl_12 As System.Windows.Forms.Label
    Public WithEvents _lbl_11 As System.Windows.Forms.Label
    Public WithEvents _lbl_10 As System.Windows.Forms.Label
    Public WithEvents _lbl_9 As System.Windows.Forms.Label
    Public WithEvents _lbl_8 As System.Windows.Forms.Label
    Public WithEvents _lbl_7 As System.Windows.Forms.Label
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents _lbl_4 As System.Windows.Forms.Label
    Public WithEvents label56 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmbTipoPenetrometro = New System.Windows.Forms.ComboBox()
        Me.CmbTipoTerreno = New System.Windows.Forms.ComboBox()
        Me.TbW1W2 = New System.Windows.Forms.TextBox()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.cmd = New System.Windows.Forms.Button()
        Me.TBN10L = New System.Windows.Forms.TextBox()
        Me.TBIP = New System.Windows.Forms.TextBox()
        Me.TbWL = New System.Windows.Forms.TextBox()
        Me.TBN10H = New System.Windows.Forms.TextBox()
        Me.TBTensioneBasefondazione = New System.Windows.Forms.TextBox()
        Me.TBTensioneBasefondazioneIncremento = New System.Windows.Forms.TextBox()
        Me.TBEdom = New System.Windows.Forms.TextBox()
        Me._lbl_14 = New System.Windows.Forms.Label()
        Me._lbl_6 = New System.Windows.Forms.Label()
        Me._lbl_13 = New System.Windows.Forms.Label()
        Me._lbl_12 = New System.Windows.Forms.Label()
        Me._lbl_11 = New System.Windows.Forms.Label()
        Me._lbl_10 = New System.Windows.Forms.Label()
        Me._lbl_9 = New System.Windows.Forms.Label()
        Me._lbl_8 = New System.Windows.Forms.Label()
        Me._lbl_7 = New System.Windows.Forms.Label()
        Me._lbl_5 = New System.Windows.Forms.Label()
        Me._lbl_4 = New System.Windows.Forms.Label()
        Me.label56 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._lbl_3 = New System.Windows.Forms.Label()
        Me._lbl_2 = New System.Windows.Forms.Label()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CmbTipoPenetrometro
        '
        Me.CmbTipoPenetrometro.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbTipoPenetrometro.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.CmbTipoPenetrometro.Location = New System.Drawing.Point(285, 8)
        Me.CmbTipoPenetrometro.Name = "CmbTipoPenetrometro"
        Me.CmbTipoPenetrometro.Size = New System.Drawing.Size(161, 21)
        Me.CmbTipoPenetrometro.TabIndex = 8
        '
        'CmbTipoTerreno
        '
        Me.CmbTipoTerreno.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbTipoTerreno.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.CmbTipoTerreno.Location = New System.Drawing.Point(285, 35)
        Me.CmbTipoTerreno.Name = "CmbTipoTerreno"
        Me.CmbTipoTerreno.Size = New System.Drawing.Size(161, 21)
        Me.CmbTipoTerreno.TabIndex = 10
        '
        'TbW1W2
        '
        Me.TbW1W2.AcceptsReturn = True
        Me.TbW1W2.BackColor = System.Drawing.SystemColors.Window
        Me.TbW1W2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TbW1W2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TbW1W2.ForeColor = System.Drawing.Color.Black
        Me.TbW1W2.Location = New System.Drawing.Point(285, 228)
        Me.TbW1W2.MaxLength = 0
        Me.TbW1W2.Name = "TbW1W2"
        Me.TbW1W2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TbW1W2.Size = New System.Drawing.Size(161, 22)
        Me.TbW1W2.TabIndex = 17
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(272, 293)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(100, 23)
        Me.Command2.TabIndex = 24
        Me.Command2.Tag = "11"
        Me.Command2.Text = "Calcola"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'cmd
        '
        Me.cmd.BackColor = System.Drawing.SystemColors.Control
        Me.cmd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd.Location = New System.Drawing.Point(378, 293)
        Me.cmd.Name = "cmd"
        Me.cmd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd.Size = New System.Drawing.Size(68, 23)
        Me.cmd.TabIndex = 25
        Me.cmd.Tag = "12"
        Me.cmd.Text = "OK"
        Me.cmd.UseVisualStyleBackColor = False
        '
        'TBN10L
        '
        Me.TBN10L.AcceptsReturn = True
        Me.TBN10L.BackColor = System.Drawing.SystemColors.Window
        Me.TBN10L.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBN10L.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBN10L.ForeColor = System.Drawing.Color.Black
        Me.TBN10L.Location = New System.Drawing.Point(385, 118)
        Me.TBN10L.MaxLength = 0
        Me.TBN10L.Name = "TBN10L"
        Me.TBN10L.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBN10L.Size = New System.Drawing.Size(61, 22)
        Me.TBN10L.TabIndex = 0
        Me.TBN10L.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBIP
        '
        Me.TBIP.AcceptsReturn = True
        Me.TBIP.BackColor = System.Drawing.SystemColors.Window
        Me.TBIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBIP.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBIP.ForeColor = System.Drawing.Color.Black
        Me.TBIP.Location = New System.Drawing.Point(385, 62)
        Me.TBIP.MaxLength = 0
        Me.TBIP.Name = "TBIP"
        Me.TBIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBIP.Size = New System.Drawing.Size(61, 22)
        Me.TBIP.TabIndex = 5
        Me.TBIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TbWL
        '
        Me.TbWL.AcceptsReturn = True
        Me.TbWL.BackColor = System.Drawing.SystemColors.Window
        Me.TbWL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TbWL.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TbWL.ForeColor = System.Drawing.Color.Black
        Me.TbWL.Location = New System.Drawing.Point(385, 90)
        Me.TbWL.MaxLength = 0
        Me.TbWL.Name = "TbWL"
        Me.TbWL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TbWL.Size = New System.Drawing.Size(61, 22)
        Me.TbWL.TabIndex = 26
        Me.TbWL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBN10H
        '
        Me.TBN10H.AcceptsReturn = True
        Me.TBN10H.BackColor = System.Drawing.SystemColors.Window
        Me.TBN10H.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBN10H.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBN10H.ForeColor = System.Drawing.Color.Black
        Me.TBN10H.Location = New System.Drawing.Point(385, 144)
        Me.TBN10H.MaxLength = 0
        Me.TBN10H.Name = "TBN10H"
        Me.TBN10H.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBN10H.Size = New System.Drawing.Size(61, 22)
        Me.TBN10H.TabIndex = 3
        Me.TBN10H.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBTensioneBasefondazione
        '
        Me.TBTensioneBasefondazione.AcceptsReturn = True
        Me.TBTensioneBasefondazione.BackColor = System.Drawing.SystemColors.Window
        Me.TBTensioneBasefondazione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBTensioneBasefondazione.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBTensioneBasefondazione.ForeColor = System.Drawing.Color.Black
        Me.TBTensioneBasefondazione.Location = New System.Drawing.Point(385, 172)
        Me.TBTensioneBasefondazione.MaxLength = 0
        Me.TBTensioneBasefondazione.Name = "TBTensioneBasefondazione"
        Me.TBTensioneBasefondazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBTensioneBasefondazione.Size = New System.Drawing.Size(61, 22)
        Me.TBTensioneBasefondazione.TabIndex = 11
        Me.TBTensioneBasefondazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBTensioneBasefondazioneIncremento
        '
        Me.TBTensioneBasefondazioneIncremento.AcceptsReturn = True
        Me.TBTensioneBasefondazioneIncremento.BackColor = System.Drawing.SystemColors.Window
        Me.TBTensioneBasefondazioneIncremento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBTensioneBasefondazioneIncremento.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBTensioneBasefondazioneIncremento.ForeColor = System.Drawing.Color.Black
        Me.TBTensioneBasefondazioneIncremento.Location = New System.Drawing.Point(385, 200)
        Me.TBTensioneBasefondazioneIncremento.MaxLength = 0
        Me.TBTensioneBasefondazioneIncremento.Name = "TBTensioneBasefondazioneIncremento"
        Me.TBTensioneBasefondazioneIncremento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBTensioneBasefondazioneIncremento.Size = New System.Drawing.Size(61, 22)
        Me.TBTensioneBasefondazioneIncremento.TabIndex = 14
        Me.TBTensioneBasefondazioneIncremento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBEdom
        '
        Me.TBEdom.AcceptsReturn = True
        Me.TBEdom.BackColor = System.Drawing.SystemColors.Window
        Me.TBEdom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBEdom.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.TBEdom.ForeColor = System.Drawing.Color.Black
        Me.TBEdom.Location = New System.Drawing.Point(385, 256)
        Me.TBEdom.MaxLength = 0
        Me.TBEdom.Name = "TBEdom"
        Me.TBEdom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBEdom.Size = New System.Drawing.Size(61, 22)
        Me.TBEdom.TabIndex = 18
        Me.TBEdom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lbl_14
        '
        Me._lbl_14.AutoSize = True
        Me._lbl_14.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_14.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_14.Location = New System.Drawing.Point(8, 93)
        Me._lbl_14.Name = "_lbl_14"
        Me._lbl_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_14.Size = New System.Drawing.Size(77, 13)
        Me._lbl_14.TabIndex = 28
        Me._lbl_14.Tag = "21"
        Me._lbl_14.Text = "Livello acqua"
        '
        '_lbl_6
        '
        Me._lbl_6.AutoSize = True
        Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_6.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_6.Location = New System.Drawing.Point(356, 93)
        Me._lbl_6.Name = "_lbl_6"
        Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_6.Size = New System.Drawing.Size(23, 13)
        Me._lbl_6.TabIndex = 27
        Me._lbl_6.Text = "m."
        '
        '_lbl_13
        '
        Me._lbl_13.AutoSize = True
        Me._lbl_13.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_13.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_13.Location = New System.Drawing.Point(452, 259)
        Me._lbl_13.Name = "_lbl_13"
        Me._lbl_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_13.Size = New System.Drawing.Size(26, 13)
        Me._lbl_13.TabIndex = 23
        Me._lbl_13.Text = "MPa"
        '
        '_lbl_12
        '
        Me._lbl_12.AutoSize = True
        Me._lbl_12.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_12.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_12.Location = New System.Drawing.Point(359, 259)
        Me._lbl_12.Name = "_lbl_12"
        Me._lbl_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_12.Size = New System.Drawing.Size(20, 13)
        Me._lbl_12.TabIndex = 22
        Me._lbl_12.Text = "E ="
        '
        '_lbl_11
        '
        Me._lbl_11.AutoSize = True
        Me._lbl_11.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_11.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_11.Location = New System.Drawing.Point(239, 231)
        Me._lbl_11.Name = "_lbl_11"
        Me._lbl_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_11.Size = New System.Drawing.Size(40, 13)
        Me._lbl_11.TabIndex = 21
        Me._lbl_11.Text = "W1 e W2"
        '
        '_lbl_10
        '
        Me._lbl_10.AutoSize = True
        Me._lbl_10.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_10.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_10.Location = New System.Drawing.Point(8, 231)
        Me._lbl_10.Name = "_lbl_10"
        Me._lbl_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_10.Size = New System.Drawing.Size(128, 13)
        Me._lbl_10.TabIndex = 20
        Me._lbl_10.Tag = "18"
        Me._lbl_10.Text = "Coefficienti qualità terreno"
        '
        '_lbl_9
        '
        Me._lbl_9.AutoSize = True
        Me._lbl_9.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_9.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_9.Location = New System.Drawing.Point(8, 259)
        Me._lbl_9.Name = "_lbl_9"
        Me._lbl_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_9.Size = New System.Drawing.Size(109, 13)
        Me._lbl_9.TabIndex = 19
        Me._lbl_9.Tag = "19"
        Me._lbl_9.Text = "Modulo edometrico"
        '
        '_lbl_8
        '
        Me._lbl_8.AutoSize = True
        Me._lbl_8.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_8.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_8.Location = New System.Drawing.Point(452, 203)
        Me._lbl_8.Name = "_lbl_8"
        Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_8.Size = New System.Drawing.Size(26, 13)
        Me._lbl_8.TabIndex = 16
        Me._lbl_8.Text = "MPa"
        '
        '_lbl_7
        '
        Me._lbl_7.AutoSize = True
        Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_7.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_7.Location = New System.Drawing.Point(8, 203)
        Me._lbl_7.Name = "_lbl_7"
        Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_7.Size = New System.Drawing.Size(264, 13)
        Me._lbl_7.TabIndex = 15
        Me._lbl_7.Tag = "17"
        Me._lbl_7.Text = "Incremento tensione litostatica alla base della fondazione"
        '
        '_lbl_5
        '
        Me._lbl_5.AutoSize = True
        Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_5.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_5.Location = New System.Drawing.Point(452, 175)
        Me._lbl_5.Name = "_lbl_5"
        Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_5.Size = New System.Drawing.Size(26, 13)
        Me._lbl_5.TabIndex = 13
        Me._lbl_5.Text = "MPa"
        '
        '_lbl_4
        '
        Me._lbl_4.AutoSize = True
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_4.Location = New System.Drawing.Point(8, 175)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(190, 13)
        Me._lbl_4.TabIndex = 12
        Me._lbl_4.Tag = "16"
        Me._lbl_4.Text = "Tensione litostatica alla base della fondazione"
        '
        'label56
        '
        Me.label56.AutoSize = True
        Me.label56.BackColor = System.Drawing.SystemColors.Control
        Me.label56.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label56.Location = New System.Drawing.Point(8, 38)
        Me.label56.Name = "label56"
        Me.label56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label56.Size = New System.Drawing.Size(70, 13)
        Me.label56.TabIndex = 9
        Me.label56.Tag = "514"
        Me.label56.Text = "Tipo terreno"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Tag = "637"
        Me.Label1.Text = "Tipo penetrometro"
        '
        '_lbl_3
        '
        Me._lbl_3.AutoSize = True
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(362, 65)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(17, 13)
        Me._lbl_3.TabIndex = 6
        Me._lbl_3.Text = "%"
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(8, 65)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(87, 13)
        Me._lbl_2.TabIndex = 4
        Me._lbl_2.Tag = "56"
        Me._lbl_2.Text = "Indice plasticità"
        '
        '_lbl_0
        '
        Me._lbl_0.AutoSize = True
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(8, 147)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(35, 13)
        Me._lbl_0.TabIndex = 2
        Me._lbl_0.Text = "N.10 H"
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(8, 121)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(35, 13)
        Me._lbl_1.TabIndex = 1
        Me._lbl_1.Text = "N.10 L"
        '
        'FRM_EDOM_BIEDERMANN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(487, 326)
        Me.Controls.Add(Me.CmbTipoPenetrometro)
        Me.Controls.Add(Me.CmbTipoTerreno)
        Me.Controls.Add(Me.TbW1W2)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.cmd)
        Me.Controls.Add(Me.TBN10L)
        Me.Controls.Add(Me.TBIP)
        Me.Controls.Add(Me.TbWL)
        Me.Controls.Add(Me.TBN10H)
        Me.Controls.Add(Me.TBTensioneBasefondazione)
        Me.Controls.Add(Me.TBTensioneBasefondazioneIncremento)
        Me.Controls.Add(Me.TBEdom)
        Me.Controls.Add(Me._lbl_14)
        Me.Controls.Add(Me._lbl_6)
        Me.Controls.Add(Me._lbl_13)
        Me.Controls.Add(Me._lbl_12)
        Me.Controls.Add(Me._lbl_11)
        Me.Controls.Add(Me._lbl_10)
        Me.Controls.Add(Me._lbl_9)
        Me.Controls.Add(Me._lbl_8)
        Me.Controls.Add(Me._lbl_7)
        Me.Controls.Add(Me._lbl_5)
        Me.Controls.Add(Me._lbl_4)
        Me.Controls.Add(Me.label56)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me._lbl_3)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me._lbl_0)
        Me.Controls.Add(Me._lbl_1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(3, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_EDOM_BIEDERMANN"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modulo edometrico - BIEDERMANN ET AL. (1997)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
