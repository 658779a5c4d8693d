<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_DatiGenerali
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_DatiGenerali))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNumeroCertificatiAllegati = New System.Windows.Forms.TextBox()
        Me.txtCodiceComessa = New System.Windows.Forms.TextBox()
        Me._txtdatigen_3 = New System.Windows.Forms.TextBox()
        Me._txtdatigen_2 = New System.Windows.Forms.TextBox()
        Me._txtdatigen_1 = New System.Windows.Forms.TextBox()
        Me.txtoperatore = New System.Windows.Forms.TextBox()
        Me.txtdittaesecutrice = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._lbl_3 = New System.Windows.Forms.Label()
        Me._lbl_2 = New System.Windows.Forms.Label()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me._lbl_4 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.bOk = New System.Windows.Forms.Button()
        Me.TextZona = New System.Windows.Forms.TextBox()
        Me.TextWGS84Long = New System.Windows.Forms.TextBox()
        Me.TextWGS84Lat = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tb_LungLatoMappa = New System.Windows.Forms.TextBox()
        Me.Check_GeneraMappa = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CB_AggiornaCoordinate = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(405, 275)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "Dati generali del progetto"
        Me.GroupBox1.Text = "Dati generali"
        '
        'txtNumeroCertificatiAllegati
        '
        Me.txtNumeroCertificatiAllegati.AcceptsReturn = True
        Me.txtNumeroCertificatiAllegati.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroCertificatiAllegati.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroCertificatiAllegati.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtNumeroCertificatiAllegati.ForeColor = System.Drawing.Color.Black
        Me.txtNumeroCertificatiAllegati.Location = New System.Drawing.Point(179, 210)
        Me.txtNumeroCertificatiAllegati.MaxLength = 0
        Me.txtNumeroCertificatiAllegati.Name = "txtNumeroCertificatiAllegati"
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
        Me.txtCodiceComessa.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtCodiceComessa.ForeColor = System.Drawing.Color.Black
        Me.txtCodiceComessa.Location = New System.Drawing.Point(179, 100)
        Me.txtCodiceComessa.MaxLength = 0
        Me.txtCodiceComessa.Name = "txtCodiceComessa"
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
        Me._txtdatigen_3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._txtdatigen_3.ForeColor = System.Drawing.Color.Black
        Me._txtdatigen_3.Location = New System.Drawing.Point(179, 238)
        Me._txtdatigen_3.MaxLength = 0
        Me._txtdatigen_3.Multiline = True
        Me._txtdatigen_3.Name = "_txtdatigen_3"
        Me._txtdatigen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdatigen_3.Size = New System.Drawing.Size(218, 21)
        Me._txtdatigen_3.TabIndex = 6
        '
        '_txtdatigen_2
        '
        Me._txtdatigen_2.AcceptsReturn = True
        Me._txtdatigen_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtdatigen_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdatigen_2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._txtdatigen_2.ForeColor = System.Drawing.Color.Black
        Me._txtdatigen_2.Location = New System.Drawing.Point(179, 23)
        Me._txtdatigen_2.MaxLength = 0
        Me._txtdatigen_2.Multiline = True
        Me._txtdatigen_2.Name = "_txtdatigen_2"
        Me._txtdatigen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdatigen_2.Size = New System.Drawing.Size(218, 71)
        Me._txtdatigen_2.TabIndex = 0
        '
        '_txtdatigen_1
        '
        Me._txtdatigen_1.AcceptsReturn = True
        Me._txtdatigen_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtdatigen_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdatigen_1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._txtdatigen_1.ForeColor = System.Drawing.Color.Black
        Me._txtdatigen_1.Location = New System.Drawing.Point(179, 128)
        Me._txtdatigen_1.MaxLength = 0
        Me._txtdatigen_1.Name = "_txtdatigen_1"
        Me._txtdatigen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdatigen_1.Size = New System.Drawing.Size(218, 22)
        Me._txtdatigen_1.TabIndex = 2
        '
        'txtoperatore
        '
        Me.txtoperatore.AcceptsReturn = True
        Me.txtoperatore.BackColor = System.Drawing.SystemColors.Window
        Me.txtoperatore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtoperatore.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtoperatore.ForeColor = System.Drawing.Color.Black
        Me.txtoperatore.Location = New System.Drawing.Point(179, 156)
        Me.txtoperatore.MaxLength = 0
        Me.txtoperatore.Multiline = True
        Me.txtoperatore.Name = "txtoperatore"
        Me.txtoperatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtoperatore.Size = New System.Drawing.Size(218, 21)
        Me.txtoperatore.TabIndex = 3
        '
        'txtdittaesecutrice
        '
        Me.txtdittaesecutrice.AcceptsReturn = True
        Me.txtdittaesecutrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtdittaesecutrice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdittaesecutrice.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtdittaesecutrice.ForeColor = System.Drawing.Color.Black
        Me.txtdittaesecutrice.Location = New System.Drawing.Point(179, 183)
        Me.txtdittaesecutrice.MaxLength = 0
        Me.txtdittaesecutrice.Multiline = True
        Me.txtdittaesecutrice.Name = "txtdittaesecutrice"
        Me.txtdittaesecutrice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdittaesecutrice.Size = New System.Drawing.Size(218, 21)
        Me.txtdittaesecutrice.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(10, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(139, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Tag = "Numero certificati / Allegati"
        Me.Label3.Text = "Numero certificati/allegati"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Tag = "Codice commessa"
        Me.Label1.Text = "Codice commessa"
        '
        '_lbl_3
        '
        Me._lbl_3.AutoSize = True
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(10, 243)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(46, 13)
        Me._lbl_3.TabIndex = 16
        Me._lbl_3.Tag = "Località"
        Me._lbl_3.Text = "Località"
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(10, 25)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(66, 13)
        Me._lbl_2.TabIndex = 15
        Me._lbl_2.Tag = "Descrizione"
        Me._lbl_2.Text = "Descrizione"
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(10, 133)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(73, 13)
        Me._lbl_1.TabIndex = 14
        Me._lbl_1.Tag = "Committente"
        Me._lbl_1.Text = "Committente"
        '
        '_lbl_0
        '
        Me._lbl_0.AutoSize = True
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(10, 161)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(92, 13)
        Me._lbl_0.TabIndex = 10
        Me._lbl_0.Tag = "Operatore"
        Me._lbl_0.Text = "Operatore"
        '
        '_lbl_4
        '
        Me._lbl_4.AutoSize = True
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_4.Location = New System.Drawing.Point(10, 188)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(86, 13)
        Me._lbl_4.TabIndex = 8
        Me._lbl_4.Tag = "Ditta esecutrice"
        Me._lbl_4.Text = "Ditta esecutrice"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Tag = "Zona"
        Me.Label4.Text = "Zona:"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(374, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(23, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(345, 538)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(72, 23)
        Me.Command2.TabIndex = 8
        Me.Command2.Tag = "Annulla"
        Me.Command2.Text = "Annulla"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'bOk
        '
        Me.bOk.BackColor = System.Drawing.SystemColors.Control
        Me.bOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bOk.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.bOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bOk.Location = New System.Drawing.Point(260, 538)
        Me.bOk.Name = "bOk"
        Me.bOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bOk.Size = New System.Drawing.Size(79, 23)
        Me.bOk.TabIndex = 7
        Me.bOk.Tag = "Conferma"
        Me.bOk.Text = "Conferma"
        Me.bOk.UseVisualStyleBackColor = False
        '
        'TextZona
        '
        Me.TextZona.AcceptsReturn = True
        Me.TextZona.BackColor = System.Drawing.SystemColors.Window
        Me.TextZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextZona.Enabled = False
        Me.TextZona.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.TextZona.ForeColor = System.Drawing.Color.Black
        Me.TextZona.Location = New System.Drawing.Point(179, 24)
        Me.TextZona.MaxLength = 0
        Me.TextZona.Name = "TextZona"
        Me.TextZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextZona.Size = New System.Drawing.Size(189, 22)
        Me.TextZona.TabIndex = 9
        Me.TextZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextWGS84Long
        '
        Me.TextWGS84Long.AcceptsReturn = True
        Me.TextWGS84Long.BackColor = System.Drawing.SystemColors.Window
        Me.TextWGS84Long.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWGS84Long.Enabled = False
        Me.TextWGS84Long.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.TextWGS84Long.ForeColor = System.Drawing.Color.Black
        Me.TextWGS84Long.Location = New System.Drawing.Point(286, 52)
        Me.TextWGS84Long.MaxLength = 0
        Me.TextWGS84Long.Name = "TextWGS84Long"
        Me.TextWGS84Long.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWGS84Long.Size = New System.Drawing.Size(82, 22)
        Me.TextWGS84Long.TabIndex = 10
        Me.TextWGS84Long.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextWGS84Lat
        '
        Me.TextWGS84Lat.AcceptsReturn = True
        Me.TextWGS84Lat.BackColor = System.Drawing.SystemColors.Window
        Me.TextWGS84Lat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWGS84Lat.Enabled = False
        Me.TextWGS84Lat.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.TextWGS84Lat.ForeColor = System.Drawing.Color.Black
        Me.TextWGS84Lat.Location = New System.Drawing.Point(179, 53)
        Me.TextWGS84Lat.MaxLength = 0
        Me.TextWGS84Lat.Name = "TextWGS84Lat"
        Me.TextWGS84Lat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWGS84Lat.Size = New System.Drawing.Size(82, 22)
        Me.TextWGS84Lat.TabIndex = 11
        Me.TextWGS84Lat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Coordinate WGS84:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(8, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(389, 78)
        Me.Label2.TabIndex = 13
        Me.Label2.Tag = "Inserisci nome comune, provincia o regione per visualizzare la zona in cui ricade " &
    "il tuo progetto e le relative coordinate WGS84."
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.tb_LungLatoMappa)
        Me.GroupBox2.Controls.Add(Me.Check_GeneraMappa)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.CB_AggiornaCoordinate)
        Me.GroupBox2.Controls.Add(Me.TextZona)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.TextWGS84Long)
        Me.GroupBox2.Controls.Add(Me.TextWGS84Lat)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 293)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.Size = New System.Drawing.Size(405, 239)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "Generazione automatica mappa"
        Me.GroupBox2.Text = "Mappa progetto"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(374, 109)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(16, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "m."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(26, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(123, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Tag = "Lunghezza lato (Minimo 1 metro)"
        Me.Label6.Text = "Lunghezza lato mappa:"
        '
        'tb_LungLatoMappa
        '
        Me.tb_LungLatoMappa.AcceptsReturn = True
        Me.tb_LungLatoMappa.BackColor = System.Drawing.SystemColors.Window
        Me.tb_LungLatoMappa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tb_LungLatoMappa.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.tb_LungLatoMappa.ForeColor = System.Drawing.Color.Black
        Me.tb_LungLatoMappa.Location = New System.Drawing.Point(286, 106)
        Me.tb_LungLatoMappa.MaxLength = 0
        Me.tb_LungLatoMappa.Name = "tb_LungLatoMappa"
        Me.tb_LungLatoMappa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tb_LungLatoMappa.Size = New System.Drawing.Size(82, 22)
        Me.tb_LungLatoMappa.TabIndex = 22
        Me.tb_LungLatoMappa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Check_GeneraMappa
        '
        Me.Check_GeneraMappa.AutoSize = True
        Me.Check_GeneraMappa.Checked = True
        Me.Check_GeneraMappa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check_GeneraMappa.Location = New System.Drawing.Point(8, 81)
        Me.Check_GeneraMappa.Name = "Check_GeneraMappa"
        Me.Check_GeneraMappa.Size = New System.Drawing.Size(228, 19)
        Me.Check_GeneraMappa.TabIndex = 21
        Me.Check_GeneraMappa.Tag = "Genera automaticamente una mappa del progetto dell'area in cui ricadono le coordin" &
    "ate"
        Me.Check_GeneraMappa.Text = "Genera automaticamente mappa del progetto"
        Me.Check_GeneraMappa.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(268, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(10, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = ";"
        '
        'CB_AggiornaCoordinate
        '
        Me.CB_AggiornaCoordinate.AutoSize = True
        Me.CB_AggiornaCoordinate.Checked = True
        Me.CB_AggiornaCoordinate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_AggiornaCoordinate.Location = New System.Drawing.Point(8, 134)
        Me.CB_AggiornaCoordinate.Name = "CB_AggiornaCoordinate"
        Me.CB_AggiornaCoordinate.Size = New System.Drawing.Size(282, 19)
        Me.CB_AggiornaCoordinate.TabIndex = 15
        Me.CB_AggiornaCoordinate.Tag = "Centra i sondaggi nella mappa selezionata"
        Me.CB_AggiornaCoordinate.Text = "Centra sondaggi inseriti nella mappa selezionata"
        Me.CB_AggiornaCoordinate.UseVisualStyleBackColor = True
        '
        'Form_DatiGenerali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 574)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.bOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_DatiGenerali"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form_DatiGenerali"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents GroupBox1 As GroupBox
    Public WithEvents txtNumeroCertificatiAllegati As TextBox
    Public WithEvents txtCodiceComessa As TextBox
    Public WithEvents _txtdatigen_3 As TextBox
    Public WithEvents _txtdatigen_2 As TextBox
    Public WithEvents _txtdatigen_1 As TextBox
    Public WithEvents txtoperatore As TextBox
    Public WithEvents txtdittaesecutrice As TextBox
    Public WithEvents Label3 As Label
    Public WithEvents Label1 As Label
    Public WithEvents _lbl_3 As Label
    Public WithEvents _lbl_2 As Label
    Public WithEvents _lbl_1 As Label
    Public WithEvents _lbl_0 As Label
    Public WithEvents _lbl_4 As Label
    Public WithEvents Label4 As Label
    Friend WithEvents Button1 As Button
    Public WithEvents Command2 As Button
    Public WithEvents bOk As Button
    Public WithEvents TextZona As TextBox
    Public WithEvents TextWGS84Long As TextBox
    Public WithEvents TextWGS84Lat As TextBox
    Public WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CB_AggiornaCoordinate As CheckBox
    Public WithEvents Label7 As Label
    Friend WithEvents Check_GeneraMappa As CheckBox
    Public WithEvents Label8 As Label
    Public WithEvents Label6 As Label
    Public WithEvents tb_LungLatoMappa As TextBox
End Class
