<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Riempimento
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Riempimento))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.B_Color = New System.Windows.Forms.Button()
        Me.B_File = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.B_Color, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.B_File, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(150, 150)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'B_Color
        '
        Me.B_Color.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.B_Color.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Color.Image = CType(resources.GetObject("B_Color.Image"), System.Drawing.Image)
        Me.B_Color.Location = New System.Drawing.Point(3, 16)
        Me.B_Color.Name = "B_Color"
        Me.B_Color.Size = New System.Drawing.Size(69, 117)
        Me.B_Color.TabIndex = 0
        Me.B_Color.Tag = "2080"
        Me.B_Color.Text = "Colore"
        Me.B_Color.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Color.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.B_Color.UseVisualStyleBackColor = False
        '
        'B_File
        '
        Me.B_File.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.B_File.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_File.Image = CType(resources.GetObject("B_File.Image"), System.Drawing.Image)
        Me.B_File.Location = New System.Drawing.Point(78, 16)
        Me.B_File.Name = "B_File"
        Me.B_File.Size = New System.Drawing.Size(69, 117)
        Me.B_File.TabIndex = 2
        Me.B_File.Tag = "2079"
        Me.B_File.Text = "File"
        Me.B_File.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_File.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.B_File.UseVisualStyleBackColor = False
        '
        'Form_Riempimento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(170, 171)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Riempimento"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "731"
        Me.Text = "Form_Riempimento"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents B_Color As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents B_File As System.Windows.Forms.Button
End Class
