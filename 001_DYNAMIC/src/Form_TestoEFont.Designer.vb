<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_TestoEFont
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
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.B_Font = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.bOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(347, 94)
        Me.TextBox1.TabIndex = 0
        '
        'B_Font
        '
        Me.B_Font.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.B_Font.Location = New System.Drawing.Point(12, 112)
        Me.B_Font.Name = "B_Font"
        Me.B_Font.Size = New System.Drawing.Size(100, 23)
        Me.B_Font.TabIndex = 1
        Me.B_Font.Tag = "2163"
        Me.B_Font.Text = "Font..."
        Me.B_Font.UseVisualStyleBackColor = True
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(273, 112)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(86, 23)
        Me.Command2.TabIndex = 44
        Me.Command2.Tag = "233"
        Me.Command2.Text = "CANCELLA"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'bOk
        '
        Me.bOk.BackColor = System.Drawing.SystemColors.Control
        Me.bOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.bOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bOk.Location = New System.Drawing.Point(187, 112)
        Me.bOk.Name = "bOk"
        Me.bOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bOk.Size = New System.Drawing.Size(80, 23)
        Me.bOk.TabIndex = 43
        Me.bOk.Tag = "2182"
        Me.bOk.Text = "ACCETTA"
        Me.bOk.UseVisualStyleBackColor = False
        '
        'Form_TestoEFont
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 147)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.bOk)
        Me.Controls.Add(Me.B_Font)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_TestoEFont"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "321"
        Me.Text = "Scelta Font dal testo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents B_Font As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents bOk As System.Windows.Forms.Button
End Class
