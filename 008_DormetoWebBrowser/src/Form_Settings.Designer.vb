<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_Settings
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.CB_SpessoreLinea = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.B_SelectFont = New System.Windows.Forms.Button()
        Me.B_ColoreLinea = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_FontInfo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.B_ColoreSfondo = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CB_Trasparenza = New System.Windows.Forms.ComboBox()
        Me.B_Cancel = New System.Windows.Forms.Button()
        Me.B_Ok = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CB_SpessoreLinea
        '
        Me.CB_SpessoreLinea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_SpessoreLinea.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CB_SpessoreLinea.FormattingEnabled = True
        Me.CB_SpessoreLinea.Location = New System.Drawing.Point(119, 12)
        Me.CB_SpessoreLinea.Name = "CB_SpessoreLinea"
        Me.CB_SpessoreLinea.Size = New System.Drawing.Size(100, 21)
        Me.CB_SpessoreLinea.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "107"
        Me.Label1.Text = "Spessore linea"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "113"
        Me.Label2.Text = "Font"
        '
        'B_SelectFont
        '
        Me.B_SelectFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.B_SelectFont.Location = New System.Drawing.Point(225, 39)
        Me.B_SelectFont.Name = "B_SelectFont"
        Me.B_SelectFont.Size = New System.Drawing.Size(32, 23)
        Me.B_SelectFont.TabIndex = 3
        Me.B_SelectFont.Text = "..."
        Me.B_SelectFont.UseVisualStyleBackColor = True
        '
        'B_ColoreLinea
        '
        Me.B_ColoreLinea.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_ColoreLinea.Location = New System.Drawing.Point(119, 68)
        Me.B_ColoreLinea.Name = "B_ColoreLinea"
        Me.B_ColoreLinea.Size = New System.Drawing.Size(32, 23)
        Me.B_ColoreLinea.TabIndex = 5
        Me.B_ColoreLinea.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Tag = "108"
        Me.Label4.Text = "Colore linea"
        '
        'TB_FontInfo
        '
        Me.TB_FontInfo.Location = New System.Drawing.Point(119, 39)
        Me.TB_FontInfo.Name = "TB_FontInfo"
        Me.TB_FontInfo.ReadOnly = True
        Me.TB_FontInfo.Size = New System.Drawing.Size(100, 22)
        Me.TB_FontInfo.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Tag = "109"
        Me.Label3.Text = "Colore sfondo"
        '
        'B_ColoreSfondo
        '
        Me.B_ColoreSfondo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_ColoreSfondo.Location = New System.Drawing.Point(119, 97)
        Me.B_ColoreSfondo.Name = "B_ColoreSfondo"
        Me.B_ColoreSfondo.Size = New System.Drawing.Size(32, 23)
        Me.B_ColoreSfondo.TabIndex = 8
        Me.B_ColoreSfondo.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Tag = "110"
        Me.Label5.Text = "Trasparenza"
        '
        'CB_Trasparenza
        '
        Me.CB_Trasparenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Trasparenza.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CB_Trasparenza.FormattingEnabled = True
        Me.CB_Trasparenza.Location = New System.Drawing.Point(119, 126)
        Me.CB_Trasparenza.Name = "CB_Trasparenza"
        Me.CB_Trasparenza.Size = New System.Drawing.Size(100, 21)
        Me.CB_Trasparenza.TabIndex = 10
        '
        'B_Cancel
        '
        Me.B_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.B_Cancel.Location = New System.Drawing.Point(182, 165)
        Me.B_Cancel.Name = "B_Cancel"
        Me.B_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.B_Cancel.TabIndex = 12
        Me.B_Cancel.Tag = "115"
        Me.B_Cancel.Text = "Annulla"
        Me.B_Cancel.UseVisualStyleBackColor = True
        '
        'B_Ok
        '
        Me.B_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.B_Ok.Location = New System.Drawing.Point(101, 165)
        Me.B_Ok.Name = "B_Ok"
        Me.B_Ok.Size = New System.Drawing.Size(75, 23)
        Me.B_Ok.TabIndex = 13
        Me.B_Ok.Tag = "114"
        Me.B_Ok.Text = "Ok"
        Me.B_Ok.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(225, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "%"
        '
        'Form_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(269, 198)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.B_Ok)
        Me.Controls.Add(Me.B_Cancel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CB_Trasparenza)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.B_ColoreSfondo)
        Me.Controls.Add(Me.TB_FontInfo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.B_ColoreLinea)
        Me.Controls.Add(Me.B_SelectFont)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_SpessoreLinea)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Settings"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "112"
        Me.Text = "Opzioni"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CB_SpessoreLinea As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents B_SelectFont As Button
    Friend WithEvents B_ColoreLinea As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents TB_FontInfo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents B_ColoreSfondo As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents CB_Trasparenza As ComboBox
    Friend WithEvents B_Cancel As Button
    Friend WithEvents B_Ok As Button
    Friend WithEvents Label6 As Label
End Class
