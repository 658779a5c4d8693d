<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USC_PD
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents TxtIndiceProva As TextBox
    Public WithEvents Txtinfo As TextBox
    Public WithEvents Label1 As Label
    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TxtIndiceProva = New System.Windows.Forms.TextBox()
        Me.Txtinfo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Frmelaborazione = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtNumeroCertificatiAllegati = New System.Windows.Forms.TextBox()
        Me.txtCodiceComessa = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TBContraente_generale = New System.Windows.Forms.TextBox()
        Me.LblDatiSocieta = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me._lab_3 = New System.Windows.Forms.Label()
        Me.TBOperatore_prova = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TBDescrizione = New System.Windows.Forms.TextBox()
        Me.TBLocalità = New System.Windows.Forms.TextBox()
        Me.TBCommittente = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CmbStampe = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Piccolore = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TBNote = New System.Windows.Forms.TextBox()
        Me.TBX = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TBSigla_prova = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TBZ = New System.Windows.Forms.TextBox()
        Me.TBY = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TBFont1 = New System.Windows.Forms.ComboBox()
        Me.CMBCaratteristicheStrumentali = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CMBTipo_stampa = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CMBData = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CMBNote = New System.Windows.Forms.ComboBox()
        Me.CMBVista_dinamica = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Piccolore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtIndiceProva
        '
        Me.TxtIndiceProva.AcceptsReturn = True
        Me.TxtIndiceProva.BackColor = System.Drawing.SystemColors.Window
        Me.TxtIndiceProva.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtIndiceProva.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TxtIndiceProva.ForeColor = System.Drawing.Color.Black
        Me.TxtIndiceProva.Location = New System.Drawing.Point(306, 759)
        Me.TxtIndiceProva.MaxLength = 0
        Me.TxtIndiceProva.Name = "TxtIndiceProva"
        Me.TxtIndiceProva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtIndiceProva.Size = New System.Drawing.Size(41, 23)
        Me.TxtIndiceProva.TabIndex = 3
        Me.TxtIndiceProva.Visible = False
        '
        'Txtinfo
        '
        Me.Txtinfo.AcceptsReturn = True
        Me.Txtinfo.BackColor = System.Drawing.Color.White
        Me.Txtinfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txtinfo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txtinfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txtinfo.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Txtinfo.ForeColor = System.Drawing.Color.Black
        Me.Txtinfo.Location = New System.Drawing.Point(6, 655)
        Me.Txtinfo.Margin = New System.Windows.Forms.Padding(6)
        Me.Txtinfo.MaxLength = 0
        Me.Txtinfo.Multiline = True
        Me.Txtinfo.Name = "Txtinfo"
        Me.Txtinfo.ReadOnly = True
        Me.Txtinfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txtinfo.Size = New System.Drawing.Size(333, 72)
        Me.Txtinfo.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 762)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Indice di prova:"
        Me.Label1.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Txtinfo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Frmelaborazione, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.MinimumSize = New System.Drawing.Size(0, 726)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 649.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.655174!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.344828!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(345, 753)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'Frmelaborazione
        '
        Me.Frmelaborazione.Location = New System.Drawing.Point(3, 736)
        Me.Frmelaborazione.Name = "Frmelaborazione"
        Me.Frmelaborazione.Size = New System.Drawing.Size(329, 3)
        Me.Frmelaborazione.TabIndex = 54
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(339, 643)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtNumeroCertificatiAllegati)
        Me.Panel2.Controls.Add(Me.txtCodiceComessa)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.TBContraente_generale)
        Me.Panel2.Controls.Add(Me.LblDatiSocieta)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me._lab_3)
        Me.Panel2.Controls.Add(Me.TBOperatore_prova)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TBDescrizione)
        Me.Panel2.Controls.Add(Me.TBLocalità)
        Me.Panel2.Controls.Add(Me.TBCommittente)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(7, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(322, 234)
        Me.Panel2.TabIndex = 48
        '
        'txtNumeroCertificatiAllegati
        '
        Me.txtNumeroCertificatiAllegati.AcceptsReturn = True
        Me.txtNumeroCertificatiAllegati.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroCertificatiAllegati.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroCertificatiAllegati.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.txtNumeroCertificatiAllegati.ForeColor = System.Drawing.Color.Black
        Me.txtNumeroCertificatiAllegati.Location = New System.Drawing.Point(166, 199)
        Me.txtNumeroCertificatiAllegati.MaxLength = 0
        Me.txtNumeroCertificatiAllegati.Name = "txtNumeroCertificatiAllegati"
        Me.txtNumeroCertificatiAllegati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroCertificatiAllegati.Size = New System.Drawing.Size(147, 23)
        Me.txtNumeroCertificatiAllegati.TabIndex = 97
        Me.txtNumeroCertificatiAllegati.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCodiceComessa
        '
        Me.txtCodiceComessa.AcceptsReturn = True
        Me.txtCodiceComessa.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodiceComessa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodiceComessa.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.txtCodiceComessa.ForeColor = System.Drawing.Color.Black
        Me.txtCodiceComessa.Location = New System.Drawing.Point(166, 170)
        Me.txtCodiceComessa.MaxLength = 0
        Me.txtCodiceComessa.Name = "txtCodiceComessa"
        Me.txtCodiceComessa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodiceComessa.Size = New System.Drawing.Size(147, 23)
        Me.txtCodiceComessa.TabIndex = 96
        Me.txtCodiceComessa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(3, 201)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(144, 15)
        Me.Label7.TabIndex = 99
        Me.Label7.Tag = "0013024"
        Me.Label7.Text = "Numero certificati/allegati:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(3, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(104, 15)
        Me.Label8.TabIndex = 98
        Me.Label8.Tag = "0013032"
        Me.Label8.Text = "Codice comessa:"
        '
        'TBContraente_generale
        '
        Me.TBContraente_generale.AcceptsReturn = True
        Me.TBContraente_generale.BackColor = System.Drawing.SystemColors.Window
        Me.TBContraente_generale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBContraente_generale.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBContraente_generale.ForeColor = System.Drawing.Color.Black
        Me.TBContraente_generale.Location = New System.Drawing.Point(166, 141)
        Me.TBContraente_generale.MaxLength = 0
        Me.TBContraente_generale.Name = "TBContraente_generale"
        Me.TBContraente_generale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBContraente_generale.Size = New System.Drawing.Size(147, 23)
        Me.TBContraente_generale.TabIndex = 40
        '
        'LblDatiSocieta
        '
        Me.LblDatiSocieta.BackColor = System.Drawing.Color.Gainsboro
        Me.LblDatiSocieta.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.LblDatiSocieta.ForeColor = System.Drawing.Color.Black
        Me.LblDatiSocieta.Location = New System.Drawing.Point(3, 0)
        Me.LblDatiSocieta.Name = "LblDatiSocieta"
        Me.LblDatiSocieta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblDatiSocieta.Size = New System.Drawing.Size(326, 21)
        Me.LblDatiSocieta.TabIndex = 95
        Me.LblDatiSocieta.Tag = "0014562"
        Me.LblDatiSocieta.Text = "Dati della Prova:"
        Me.LblDatiSocieta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(3, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(114, 15)
        Me.Label5.TabIndex = 41
        Me.Label5.Tag = "0014721"
        Me.Label5.Text = "Contraente generale:"
        '
        '_lab_3
        '
        Me._lab_3.AutoSize = True
        Me._lab_3.BackColor = System.Drawing.SystemColors.Control
        Me._lab_3.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me._lab_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lab_3.Location = New System.Drawing.Point(3, 27)
        Me._lab_3.Name = "_lab_3"
        Me._lab_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lab_3.Size = New System.Drawing.Size(78, 15)
        Me._lab_3.TabIndex = 33
        Me._lab_3.Tag = "0014754"
        Me._lab_3.Text = "Committente:"
        '
        'TBOperatore_prova
        '
        Me.TBOperatore_prova.AcceptsReturn = True
        Me.TBOperatore_prova.BackColor = System.Drawing.SystemColors.Window
        Me.TBOperatore_prova.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBOperatore_prova.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBOperatore_prova.ForeColor = System.Drawing.Color.Black
        Me.TBOperatore_prova.Location = New System.Drawing.Point(166, 112)
        Me.TBOperatore_prova.MaxLength = 0
        Me.TBOperatore_prova.Name = "TBOperatore_prova"
        Me.TBOperatore_prova.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBOperatore_prova.Size = New System.Drawing.Size(147, 23)
        Me.TBOperatore_prova.TabIndex = 38
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(3, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 35
        Me.Label2.Tag = "0014788"
        Me.Label2.Text = "Descrizione:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 15)
        Me.Label4.TabIndex = 39
        Me.Label4.Tag = "0000014"
        Me.Label4.Text = "Registrato da:"
        '
        'TBDescrizione
        '
        Me.TBDescrizione.AcceptsReturn = True
        Me.TBDescrizione.BackColor = System.Drawing.SystemColors.Window
        Me.TBDescrizione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBDescrizione.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBDescrizione.ForeColor = System.Drawing.Color.Black
        Me.TBDescrizione.Location = New System.Drawing.Point(166, 54)
        Me.TBDescrizione.MaxLength = 0
        Me.TBDescrizione.Name = "TBDescrizione"
        Me.TBDescrizione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBDescrizione.Size = New System.Drawing.Size(147, 23)
        Me.TBDescrizione.TabIndex = 34
        '
        'TBLocalità
        '
        Me.TBLocalità.AcceptsReturn = True
        Me.TBLocalità.BackColor = System.Drawing.SystemColors.Window
        Me.TBLocalità.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBLocalità.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBLocalità.ForeColor = System.Drawing.Color.Black
        Me.TBLocalità.Location = New System.Drawing.Point(166, 83)
        Me.TBLocalità.MaxLength = 0
        Me.TBLocalità.Name = "TBLocalità"
        Me.TBLocalità.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBLocalità.Size = New System.Drawing.Size(147, 23)
        Me.TBLocalità.TabIndex = 36
        '
        'TBCommittente
        '
        Me.TBCommittente.AcceptsReturn = True
        Me.TBCommittente.BackColor = System.Drawing.SystemColors.Window
        Me.TBCommittente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBCommittente.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBCommittente.ForeColor = System.Drawing.Color.Black
        Me.TBCommittente.Location = New System.Drawing.Point(166, 25)
        Me.TBCommittente.MaxLength = 0
        Me.TBCommittente.Name = "TBCommittente"
        Me.TBCommittente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBCommittente.Size = New System.Drawing.Size(147, 23)
        Me.TBCommittente.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(48, 15)
        Me.Label3.TabIndex = 37
        Me.Label3.Tag = "0001037"
        Me.Label3.Text = "Località:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CmbStampe)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Piccolore)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.TBNote)
        Me.Panel3.Controls.Add(Me.TBX)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.TBSigla_prova)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.TBZ)
        Me.Panel3.Controls.Add(Me.TBY)
        Me.Panel3.Location = New System.Drawing.Point(8, 246)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(321, 174)
        Me.Panel3.TabIndex = 49
        '
        'CmbStampe
        '
        Me.CmbStampe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStampe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbStampe.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.CmbStampe.FormattingEnabled = True
        Me.CmbStampe.Items.AddRange(New Object() {"Senza griglia", "Con griglia"})
        Me.CmbStampe.Location = New System.Drawing.Point(165, 140)
        Me.CmbStampe.Name = "CmbStampe"
        Me.CmbStampe.Size = New System.Drawing.Size(147, 23)
        Me.CmbStampe.TabIndex = 47
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Gainsboro
        Me.Label20.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(326, 21)
        Me.Label20.TabIndex = 96
        Me.Label20.Tag = "0008359"
        Me.Label20.Text = "Stampe"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Piccolore
        '
        Me.Piccolore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Piccolore.Location = New System.Drawing.Point(268, 111)
        Me.Piccolore.Name = "Piccolore"
        Me.Piccolore.Size = New System.Drawing.Size(44, 23)
        Me.Piccolore.TabIndex = 46
        Me.Piccolore.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(2, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(65, 15)
        Me.Label9.TabIndex = 33
        Me.Label9.Tag = "0008256"
        Me.Label9.Text = "Descriz. Y:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(3, 143)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(147, 15)
        Me.Label12.TabIndex = 45
        Me.Label12.Tag = "0013674"
        Me.Label12.Text = "Aspetto pagina stampato:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(3, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(56, 15)
        Me.Label10.TabIndex = 35
        Me.Label10.Tag = "0018251"
        Me.Label10.Text = "Coord. X:"
        '
        'TBNote
        '
        Me.TBNote.AcceptsReturn = True
        Me.TBNote.BackColor = System.Drawing.SystemColors.Window
        Me.TBNote.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBNote.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBNote.ForeColor = System.Drawing.Color.Black
        Me.TBNote.Location = New System.Drawing.Point(95, 82)
        Me.TBNote.MaxLength = 0
        Me.TBNote.Name = "TBNote"
        Me.TBNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBNote.Size = New System.Drawing.Size(217, 23)
        Me.TBNote.TabIndex = 42
        '
        'TBX
        '
        Me.TBX.AcceptsReturn = True
        Me.TBX.BackColor = System.Drawing.SystemColors.Window
        Me.TBX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBX.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBX.ForeColor = System.Drawing.Color.Black
        Me.TBX.Location = New System.Drawing.Point(165, 53)
        Me.TBX.MaxLength = 0
        Me.TBX.Name = "TBX"
        Me.TBX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBX.Size = New System.Drawing.Size(44, 23)
        Me.TBX.TabIndex = 34
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(3, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(33, 15)
        Me.Label11.TabIndex = 43
        Me.Label11.Tag = "0008264"
        Me.Label11.Text = "Note:"
        '
        'TBSigla_prova
        '
        Me.TBSigla_prova.AcceptsReturn = True
        Me.TBSigla_prova.BackColor = System.Drawing.SystemColors.Window
        Me.TBSigla_prova.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBSigla_prova.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBSigla_prova.ForeColor = System.Drawing.Color.Black
        Me.TBSigla_prova.Location = New System.Drawing.Point(165, 24)
        Me.TBSigla_prova.MaxLength = 0
        Me.TBSigla_prova.Name = "TBSigla_prova"
        Me.TBSigla_prova.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBSigla_prova.Size = New System.Drawing.Size(147, 23)
        Me.TBSigla_prova.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(3, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(75, 15)
        Me.Label6.TabIndex = 41
        Me.Label6.Tag = "0001034"
        Me.Label6.Text = "Dimensioni:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TBZ
        '
        Me.TBZ.AcceptsReturn = True
        Me.TBZ.BackColor = System.Drawing.SystemColors.Window
        Me.TBZ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBZ.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBZ.ForeColor = System.Drawing.Color.Black
        Me.TBZ.Location = New System.Drawing.Point(268, 53)
        Me.TBZ.MaxLength = 0
        Me.TBZ.Name = "TBZ"
        Me.TBZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBZ.Size = New System.Drawing.Size(44, 23)
        Me.TBZ.TabIndex = 38
        '
        'TBY
        '
        Me.TBY.AcceptsReturn = True
        Me.TBY.BackColor = System.Drawing.SystemColors.Window
        Me.TBY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBY.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBY.ForeColor = System.Drawing.Color.Black
        Me.TBY.Location = New System.Drawing.Point(216, 53)
        Me.TBY.MaxLength = 0
        Me.TBY.Name = "TBY"
        Me.TBY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBY.Size = New System.Drawing.Size(44, 23)
        Me.TBY.TabIndex = 36
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TBFont1)
        Me.Panel4.Controls.Add(Me.CMBCaratteristicheStrumentali)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.CMBTipo_stampa)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Location = New System.Drawing.Point(8, 426)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(321, 115)
        Me.Panel4.TabIndex = 50
        '
        'TBFont1
        '
        Me.TBFont1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TBFont1.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.TBFont1.FormattingEnabled = True
        Me.TBFont1.Items.AddRange(New Object() {"Senza griglia", "Con griglia"})
        Me.TBFont1.Location = New System.Drawing.Point(165, 82)
        Me.TBFont1.Name = "TBFont1"
        Me.TBFont1.Size = New System.Drawing.Size(147, 23)
        Me.TBFont1.TabIndex = 97
        '
        'CMBCaratteristicheStrumentali
        '
        Me.CMBCaratteristicheStrumentali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBCaratteristicheStrumentali.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CMBCaratteristicheStrumentali.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.CMBCaratteristicheStrumentali.FormattingEnabled = True
        Me.CMBCaratteristicheStrumentali.Items.AddRange(New Object() {"Senza griglia", "Con griglia"})
        Me.CMBCaratteristicheStrumentali.Location = New System.Drawing.Point(165, 53)
        Me.CMBCaratteristicheStrumentali.Name = "CMBCaratteristicheStrumentali"
        Me.CMBCaratteristicheStrumentali.Size = New System.Drawing.Size(147, 23)
        Me.CMBCaratteristicheStrumentali.TabIndex = 47
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Gainsboro
        Me.Label21.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(3, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(326, 21)
        Me.Label21.TabIndex = 96
        Me.Label21.Tag = "0014806"
        Me.Label21.Text = "Caratteristiche Strumentali:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(3, 85)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(101, 15)
        Me.Label13.TabIndex = 33
        Me.Label13.Tag = "0013019"
        Me.Label13.Text = "Font Principale:"
        '
        'CMBTipo_stampa
        '
        Me.CMBTipo_stampa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBTipo_stampa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CMBTipo_stampa.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.CMBTipo_stampa.FormattingEnabled = True
        Me.CMBTipo_stampa.Items.AddRange(New Object() {"Senza griglia", "Con griglia"})
        Me.CMBTipo_stampa.Location = New System.Drawing.Point(165, 24)
        Me.CMBTipo_stampa.Name = "CMBTipo_stampa"
        Me.CMBTipo_stampa.Size = New System.Drawing.Size(147, 23)
        Me.CMBTipo_stampa.TabIndex = 46
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(3, 27)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(86, 15)
        Me.Label18.TabIndex = 33
        Me.Label18.Tag = "0013146"
        Me.Label18.Text = "Tipo di stampa:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(3, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(146, 15)
        Me.Label19.TabIndex = 35
        Me.Label19.Tag = "0014830"
        Me.Label19.Text = "Riscrizione automatica card:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.CMBData)
        Me.Panel5.Controls.Add(Me.Label22)
        Me.Panel5.Controls.Add(Me.CMBNote)
        Me.Panel5.Controls.Add(Me.CMBVista_dinamica)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Location = New System.Drawing.Point(8, 547)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(321, 87)
        Me.Panel5.TabIndex = 51
        '
        'CMBData
        '
        Me.CMBData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CMBData.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.CMBData.FormattingEnabled = True
        Me.CMBData.Location = New System.Drawing.Point(165, 24)
        Me.CMBData.Name = "CMBData"
        Me.CMBData.Size = New System.Drawing.Size(147, 23)
        Me.CMBData.TabIndex = 49
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Gainsboro
        Me.Label22.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(-1, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(326, 21)
        Me.Label22.TabIndex = 96
        Me.Label22.Tag = "0007302"
        Me.Label22.Text = "Visualizzazione:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CMBNote
        '
        Me.CMBNote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CMBNote.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.CMBNote.FormattingEnabled = True
        Me.CMBNote.Location = New System.Drawing.Point(165, 53)
        Me.CMBNote.Name = "CMBNote"
        Me.CMBNote.Size = New System.Drawing.Size(70, 23)
        Me.CMBNote.TabIndex = 48
        '
        'CMBVista_dinamica
        '
        Me.CMBVista_dinamica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBVista_dinamica.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CMBVista_dinamica.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.CMBVista_dinamica.FormattingEnabled = True
        Me.CMBVista_dinamica.Location = New System.Drawing.Point(241, 53)
        Me.CMBVista_dinamica.Name = "CMBVista_dinamica"
        Me.CMBVista_dinamica.Size = New System.Drawing.Size(70, 23)
        Me.CMBVista_dinamica.TabIndex = 47
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(3, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(31, 15)
        Me.Label15.TabIndex = 33
        Me.Label15.Tag = "0007304"
        Me.Label15.Text = "Data:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Font = New System.Drawing.Font("MS Sans Serif", 9.0!)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(3, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(33, 15)
        Me.Label16.TabIndex = 35
        Me.Label16.Tag = "0008264"
        Me.Label16.Text = "Note:"
        '
        'USC_PD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TxtIndiceProva)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "USC_PD"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(350, 790)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.Piccolore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents TBCommittente As TextBox
    Public WithEvents _lab_3 As Label
    Public WithEvents TBDescrizione As TextBox
    Public WithEvents Label2 As Label
    Public WithEvents TBLocalità As TextBox
    Public WithEvents Label3 As Label
    Public WithEvents TBContraente_generale As TextBox
    Public WithEvents Label5 As Label
    Public WithEvents TBOperatore_prova As TextBox
    Public WithEvents Label4 As Label
    Public WithEvents Label12 As Label
    Public WithEvents TBNote As TextBox
    Public WithEvents Label11 As Label
    Public WithEvents Label6 As Label
    Public WithEvents TBZ As TextBox
    Public WithEvents TBY As TextBox
    Public WithEvents TBSigla_prova As TextBox
    Public WithEvents TBX As TextBox
    Public WithEvents Label9 As Label
    Public WithEvents Label10 As Label
    Friend WithEvents CMBTipo_stampa As ComboBox
    Public WithEvents Label18 As Label
    Public WithEvents Label19 As Label
    Public WithEvents Label13 As Label
    Friend WithEvents CMBData As ComboBox
    Friend WithEvents CMBNote As ComboBox
    Friend WithEvents CMBVista_dinamica As ComboBox
    Public WithEvents Label15 As Label
    Public WithEvents Label16 As Label
    Friend WithEvents CMBCaratteristicheStrumentali As ComboBox
    Friend WithEvents Piccolore As PictureBox
    Friend WithEvents CmbStampe As ComboBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Public WithEvents LblDatiSocieta As Label
    Public WithEvents Label20 As Label
    Public WithEvents Label21 As Label
    Public WithEvents Label22 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Frmelaborazione As Panel
    Friend WithEvents TBFont1 As ComboBox
    Public WithEvents txtNumeroCertificatiAllegati As TextBox
    Public WithEvents txtCodiceComessa As TextBox
    Public WithEvents Label7 As Label
    Public WithEvents Label8 As Label
End Class
