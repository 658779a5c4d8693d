<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_InfoProva
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.L_Titolo = New System.Windows.Forms.Label
        Me.Check_InclusaStampe = New System.Windows.Forms.CheckBox
        Me.P_Colore = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tb_Note = New System.Windows.Forms.TextBox
        Me.tb_z = New System.Windows.Forms.TextBox
        Me.tb_y = New System.Windows.Forms.TextBox
        Me.tb_x = New System.Windows.Forms.TextBox
        Me.tb_SiglaProva = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'L_Titolo
        '
        Me.L_Titolo.BackColor = System.Drawing.Color.Gainsboro
        Me.L_Titolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.L_Titolo.ForeColor = System.Drawing.Color.Black
        Me.L_Titolo.Location = New System.Drawing.Point(0, 0)
        Me.L_Titolo.Name = "L_Titolo"
        Me.L_Titolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.L_Titolo.Size = New System.Drawing.Size(256, 21)
        Me.L_Titolo.TabIndex = 95
        Me.L_Titolo.Tag = "GlobalLanguage"
        Me.L_Titolo.Text = "Informazioni prova"
        Me.L_Titolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Check_InclusaStampe
        '
        Me.Check_InclusaStampe.AutoSize = True
        Me.Check_InclusaStampe.BackColor = System.Drawing.Color.Transparent
        Me.Check_InclusaStampe.Enabled = False
        Me.Check_InclusaStampe.Location = New System.Drawing.Point(8, 142)
        Me.Check_InclusaStampe.Name = "Check_InclusaStampe"
        Me.Check_InclusaStampe.Size = New System.Drawing.Size(166, 19)
        Me.Check_InclusaStampe.TabIndex = 105
        Me.Check_InclusaStampe.Text = "Inclusa nelle stampe"
        Me.Check_InclusaStampe.UseVisualStyleBackColor = False
        '
        'P_Colore
        '
        Me.P_Colore.BackColor = System.Drawing.Color.White
        Me.P_Colore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Colore.Location = New System.Drawing.Point(114, 111)
        Me.P_Colore.Name = "P_Colore"
        Me.P_Colore.Size = New System.Drawing.Size(40, 23)
        Me.P_Colore.TabIndex = 107
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(65, 15)
        Me.Label9.TabIndex = 110
        Me.Label9.Tag = "GlobalLanguage1"
        Me.Label9.Text = "Sigla prova"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(56, 15)
        Me.Label10.TabIndex = 112
        Me.Label10.Tag = "GlobalLanguage2"
        Me.Label10.Text = "Profondità"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(33, 15)
        Me.Label11.TabIndex = 113
        Me.Label11.Tag = "GlobalLanguage3"
        Me.Label11.Text = "Note:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(75, 15)
        Me.Label6.TabIndex = 114
        Me.Label6.Tag = "GlobalLanguage4"
        Me.Label6.Text = "Colore punto"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Note
        '
        Me.tb_Note.BackColor = System.Drawing.SystemColors.Window
        Me.tb_Note.Location = New System.Drawing.Point(114, 82)
        Me.tb_Note.Name = "tb_Note"
        Me.tb_Note.ReadOnly = True
        Me.tb_Note.Size = New System.Drawing.Size(132, 23)
        Me.tb_Note.TabIndex = 115
        '
        'tb_z
        '
        Me.tb_z.BackColor = System.Drawing.SystemColors.Window
        Me.tb_z.Location = New System.Drawing.Point(206, 53)
        Me.tb_z.Name = "tb_z"
        Me.tb_z.ReadOnly = True
        Me.tb_z.Size = New System.Drawing.Size(40, 23)
        Me.tb_z.TabIndex = 116
        '
        'tb_y
        '
        Me.tb_y.BackColor = System.Drawing.SystemColors.Window
        Me.tb_y.Location = New System.Drawing.Point(160, 53)
        Me.tb_y.Name = "tb_y"
        Me.tb_y.ReadOnly = True
        Me.tb_y.Size = New System.Drawing.Size(40, 23)
        Me.tb_y.TabIndex = 117
        '
        'tb_x
        '
        Me.tb_x.BackColor = System.Drawing.SystemColors.Window
        Me.tb_x.Location = New System.Drawing.Point(114, 53)
        Me.tb_x.Name = "tb_x"
        Me.tb_x.ReadOnly = True
        Me.tb_x.Size = New System.Drawing.Size(40, 23)
        Me.tb_x.TabIndex = 118
        '
        'tb_SiglaProva
        '
        Me.tb_SiglaProva.BackColor = System.Drawing.SystemColors.Window
        Me.tb_SiglaProva.Location = New System.Drawing.Point(114, 24)
        Me.tb_SiglaProva.Name = "tb_SiglaProva"
        Me.tb_SiglaProva.ReadOnly = True
        Me.tb_SiglaProva.Size = New System.Drawing.Size(132, 23)
        Me.tb_SiglaProva.TabIndex = 119
        '
        'UC_InfoProva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.tb_SiglaProva)
        Me.Controls.Add(Me.tb_x)
        Me.Controls.Add(Me.tb_y)
        Me.Controls.Add(Me.tb_z)
        Me.Controls.Add(Me.tb_Note)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.P_Colore)
        Me.Controls.Add(Me.Check_InclusaStampe)
        Me.Controls.Add(Me.L_Titolo)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "UC_InfoProva"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(254, 171)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents L_Titolo As System.Windows.Forms.Label
    Friend WithEvents Check_InclusaStampe As System.Windows.Forms.CheckBox
    Friend WithEvents P_Colore As System.Windows.Forms.Panel
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tb_Note As System.Windows.Forms.TextBox
    Friend WithEvents tb_z As System.Windows.Forms.TextBox
    Friend WithEvents tb_y As System.Windows.Forms.TextBox
    Friend WithEvents tb_x As System.Windows.Forms.TextBox
    Friend WithEvents tb_SiglaProva As System.Windows.Forms.TextBox
End Class
