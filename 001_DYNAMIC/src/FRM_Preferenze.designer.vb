<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FRM_Preferenze
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

#Region " Codice generato da Progettazione Windows Form "
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Friend WithEvents USER_OPZ As USC_PREFER
    'Metodo NECESSARIO per Progettazione Windows Form
    'Può essere modificato mediante Progettazione Windows Form.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.USER_OPZ = New USC_PREFER()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(634, 471)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Tag = "1"
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(720, 471)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(100, 23)
        Me.Command2.TabIndex = 0
        Me.Command2.Tag = "2"
        Me.Command2.Text = "Annulla"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'USER_OPZ
        '
        Me.USER_OPZ.Autorizzazione = ""
        Me.USER_OPZ.DatiSRow1 = ""
        Me.USER_OPZ.DatiSRow2 = ""
        Me.USER_OPZ.DatiSRow3 = ""
        Me.USER_OPZ.DatiSRow4 = ""
        Me.USER_OPZ.EscsludiConnessioniInternet = False
        Me.USER_OPZ.Firma1 = ""
        Me.USER_OPZ.Firma2 = ""
        Me.USER_OPZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.USER_OPZ.GraficaDimAsseCursone = CType(30, Single)
        Me.USER_OPZ.HelpLocale = False
        Me.USER_OPZ.HelpOnline = False
        Me.USER_OPZ.Location = New System.Drawing.Point(-2, -8)
        Me.USER_OPZ.Logo = ""
        Me.USER_OPZ.LogoAut = ""
        Me.USER_OPZ.Name = "USER_OPZ"
        Me.USER_OPZ.Padding = New System.Windows.Forms.Padding(5)
        Me.USER_OPZ.ReportInclusioneTeoria = False
        Me.USER_OPZ.ReportIntestazione = ""
        Me.USER_OPZ.ReportMargineDestro = CType(0, Single)
        Me.USER_OPZ.ReportMargineInferiore = CType(0, Single)
        Me.USER_OPZ.ReportMargineSinistro = CType(0, Single)
        Me.USER_OPZ.ReportMargineSuperiore = CType(0, Single)
        Me.USER_OPZ.ReportTabelleBordo = False
        Me.USER_OPZ.ReportTabelleColoreIntestazione = System.Drawing.SystemColors.Window
        Me.USER_OPZ.ReportTabelleColoreSfondo = System.Drawing.SystemColors.Window
        Me.USER_OPZ.Size = New System.Drawing.Size(837, 473)
        Me.USER_OPZ.TabIndex = 2
        Me.USER_OPZ.TextureAltri = ""
        Me.USER_OPZ.TextureCoesivi = ""
        Me.USER_OPZ.TextureEditor = ""
        Me.USER_OPZ.TextureHatchPatterns = ""
        Me.USER_OPZ.TextureIncoerenti = ""
        Me.USER_OPZ.TextureRocce = ""
        Me.USER_OPZ.UmMKS = False
        Me.USER_OPZ.UmSI = False
        '
        'FRM_Preferenze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Command2
        Me.ClientSize = New System.Drawing.Size(832, 504)
        Me.Controls.Add(Me.USER_OPZ)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Command2)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_Preferenze"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "20"
        Me.Text = "Preferenze"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
