<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class USR_FONTDIALOG
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(USR_FONTDIALOG))
        Me.Cmbsize = New System.Windows.Forms.ComboBox()
        Me.CMBFONT = New System.Windows.Forms.ComboBox()
        Me.LbLFont = New System.Windows.Forms.Label()
        Me.LblAltezza = New System.Windows.Forms.Label()
        Me.LblColor = New System.Windows.Forms.Label()
        Me.ChkBold = New System.Windows.Forms.CheckBox()
        Me.ChkItalic = New System.Windows.Forms.CheckBox()
        Me.ChkSottolineato = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PicColore = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicColore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cmbsize
        '
        Me.Cmbsize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cmbsize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cmbsize.FormattingEnabled = True
        Me.Cmbsize.Location = New System.Drawing.Point(8, 32)
        Me.Cmbsize.Name = "Cmbsize"
        Me.Cmbsize.Size = New System.Drawing.Size(90, 21)
        Me.Cmbsize.TabIndex = 15
        '
        'CMBFONT
        '
        Me.CMBFONT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CMBFONT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CMBFONT.FormattingEnabled = True
        Me.CMBFONT.Location = New System.Drawing.Point(8, 8)
        Me.CMBFONT.Name = "CMBFONT"
        Me.CMBFONT.Size = New System.Drawing.Size(192, 21)
        Me.CMBFONT.TabIndex = 14
        '
        'LbLFont
        '
        Me.LbLFont.AutoSize = True
        Me.LbLFont.Location = New System.Drawing.Point(168, 265)
        Me.LbLFont.Name = "LbLFont"
        Me.LbLFont.Size = New System.Drawing.Size(29, 13)
        Me.LbLFont.TabIndex = 17
        Me.LbLFont.Text = "Font"
        '
        'LblAltezza
        '
        Me.LblAltezza.AutoSize = True
        Me.LblAltezza.Location = New System.Drawing.Point(168, 304)
        Me.LblAltezza.Name = "LblAltezza"
        Me.LblAltezza.Size = New System.Drawing.Size(133, 13)
        Me.LblAltezza.TabIndex = 18
        Me.LblAltezza.Text = "Altezza(cm)-Spessore(mm)"
        '
        'LblColor
        '
        Me.LblColor.AutoSize = True
        Me.LblColor.Location = New System.Drawing.Point(168, 343)
        Me.LblColor.Name = "LblColor"
        Me.LblColor.Size = New System.Drawing.Size(38, 13)
        Me.LblColor.TabIndex = 19
        Me.LblColor.Text = "Colore"
        '
        'ChkBold
        '
        Me.ChkBold.AutoSize = True
        Me.ChkBold.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChkBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ChkBold.Location = New System.Drawing.Point(8, 59)
        Me.ChkBold.Name = "ChkBold"
        Me.ChkBold.Size = New System.Drawing.Size(81, 18)
        Me.ChkBold.TabIndex = 20
        Me.ChkBold.Tag = "46406"
        Me.ChkBold.Text = "Grassetto"
        Me.ChkBold.UseVisualStyleBackColor = True
        '
        'ChkItalic
        '
        Me.ChkItalic.AutoSize = True
        Me.ChkItalic.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChkItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ChkItalic.Location = New System.Drawing.Point(8, 83)
        Me.ChkItalic.Name = "ChkItalic"
        Me.ChkItalic.Size = New System.Drawing.Size(70, 18)
        Me.ChkItalic.TabIndex = 21
        Me.ChkItalic.Tag = "47230"
        Me.ChkItalic.Text = "Corsivo"
        Me.ChkItalic.UseVisualStyleBackColor = True
        '
        'ChkSottolineato
        '
        Me.ChkSottolineato.AutoSize = True
        Me.ChkSottolineato.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChkSottolineato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ChkSottolineato.Location = New System.Drawing.Point(8, 107)
        Me.ChkSottolineato.Name = "ChkSottolineato"
        Me.ChkSottolineato.Size = New System.Drawing.Size(96, 18)
        Me.ChkSottolineato.TabIndex = 22
        Me.ChkSottolineato.Tag = "47252"
        Me.ChkSottolineato.Text = "Sottolineato"
        Me.ChkSottolineato.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(221, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'PicColore
        '
        Me.PicColore.BackColor = System.Drawing.Color.Black
        Me.PicColore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicColore.Location = New System.Drawing.Point(179, 35)
        Me.PicColore.Name = "PicColore"
        Me.PicColore.Size = New System.Drawing.Size(21, 21)
        Me.PicColore.TabIndex = 16
        Me.PicColore.TabStop = False
        '
        'USR_FONTDIALOG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ChkSottolineato)
        Me.Controls.Add(Me.ChkItalic)
        Me.Controls.Add(Me.ChkBold)
        Me.Controls.Add(Me.LblColor)
        Me.Controls.Add(Me.LblAltezza)
        Me.Controls.Add(Me.LbLFont)
        Me.Controls.Add(Me.PicColore)
        Me.Controls.Add(Me.Cmbsize)
        Me.Controls.Add(Me.CMBFONT)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "USR_FONTDIALOG"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(246, 135)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicColore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicColore As PictureBox
    Friend WithEvents Cmbsize As ComboBox
    Friend WithEvents CMBFONT As ComboBox
    Friend WithEvents LbLFont As Label
    Friend WithEvents LblAltezza As Label
    Friend WithEvents LblColor As Label
    Friend WithEvents ChkBold As CheckBox
    Friend WithEvents ChkItalic As CheckBox
    Friend WithEvents ChkSottolineato As CheckBox
    Friend WithEvents PictureBox1 As PictureBox
End Class
