<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Diagrammi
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Diagrammi))
        Me.cbProve = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaVistaCorrenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaTutteLeProveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaDxfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomLarghezzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniGraficoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.check_Istogrammi = New System.Windows.Forms.CheckBox()
        Me.Canvas1 = New Dormeto.xDirectCad.Canvas()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.checkSovrapposti = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbProve
        '
        Me.cbProve.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbProve.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProve.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbProve.FormattingEnabled = True
        Me.cbProve.Location = New System.Drawing.Point(46, 3)
        Me.cbProve.Name = "cbProve"
        Me.cbProve.Size = New System.Drawing.Size(200, 23)
        Me.cbProve.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "5003"
        Me.Label1.Text = "Prove: "
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StampaToolStripMenuItem, Me.CopiaToolStripMenuItem, Me.EsportaDxfToolStripMenuItem, Me.ToolStripMenuItem2, Me.ZoomTuttoToolStripMenuItem, Me.ZoomLarghezzaToolStripMenuItem, Me.ToolStripMenuItem1, Me.OpzioniGraficoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StampaVistaCorrenteToolStripMenuItem, Me.StampaTutteLeProveToolStripMenuItem})
        Me.StampaToolStripMenuItem.Image = CType(resources.GetObject("StampaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.StampaToolStripMenuItem.Tag = "5009"
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'StampaVistaCorrenteToolStripMenuItem
        '
        Me.StampaVistaCorrenteToolStripMenuItem.Name = "StampaVistaCorrenteToolStripMenuItem"
        Me.StampaVistaCorrenteToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.StampaVistaCorrenteToolStripMenuItem.Tag = "5017"
        Me.StampaVistaCorrenteToolStripMenuItem.Text = "Vista corrente"
        '
        'StampaTutteLeProveToolStripMenuItem
        '
        Me.StampaTutteLeProveToolStripMenuItem.Name = "StampaTutteLeProveToolStripMenuItem"
        Me.StampaTutteLeProveToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.StampaTutteLeProveToolStripMenuItem.Tag = "15000"
        Me.StampaTutteLeProveToolStripMenuItem.Text = "Stampa tutte le prove"
        '
        'CopiaToolStripMenuItem
        '
        Me.CopiaToolStripMenuItem.Image = CType(resources.GetObject("CopiaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopiaToolStripMenuItem.Name = "CopiaToolStripMenuItem"
        Me.CopiaToolStripMenuItem.Size = New System.Drawing.Size(123, 20)
        Me.CopiaToolStripMenuItem.Tag = "0"
        Me.CopiaToolStripMenuItem.Text = "Copia BitMap"
        '
        'EsportaDxfToolStripMenuItem
        '
        Me.EsportaDxfToolStripMenuItem.Image = CType(resources.GetObject("EsportaDxfToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EsportaDxfToolStripMenuItem.Name = "EsportaDxfToolStripMenuItem"
        Me.EsportaDxfToolStripMenuItem.Size = New System.Drawing.Size(94, 20)
        Me.EsportaDxfToolStripMenuItem.Tag = "15105"
        Me.EsportaDxfToolStripMenuItem.Text = "Esporta Dxf"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(22, 20)
        Me.ToolStripMenuItem2.Text = "|"
        '
        'ZoomTuttoToolStripMenuItem
        '
        Me.ZoomTuttoToolStripMenuItem.Name = "ZoomTuttoToolStripMenuItem"
        Me.ZoomTuttoToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ZoomTuttoToolStripMenuItem.Tag = "10005"
        Me.ZoomTuttoToolStripMenuItem.Text = "Zoom tutto"
        '
        'ZoomLarghezzaToolStripMenuItem
        '
        Me.ZoomLarghezzaToolStripMenuItem.Name = "ZoomLarghezzaToolStripMenuItem"
        Me.ZoomLarghezzaToolStripMenuItem.Size = New System.Drawing.Size(103, 20)
        Me.ZoomLarghezzaToolStripMenuItem.Tag = "10151"
        Me.ZoomLarghezzaToolStripMenuItem.Text = "Zoom larghezza"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(22, 20)
        Me.ToolStripMenuItem1.Text = "|"
        '
        'OpzioniGraficoToolStripMenuItem
        '
        Me.OpzioniGraficoToolStripMenuItem.Name = "OpzioniGraficoToolStripMenuItem"
        Me.OpzioniGraficoToolStripMenuItem.Size = New System.Drawing.Size(100, 20)
        Me.OpzioniGraficoToolStripMenuItem.Tag = "12010"
        Me.OpzioniGraficoToolStripMenuItem.Text = "Opzioni grafico"
        '
        'check_Istogrammi
        '
        Me.check_Istogrammi.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.check_Istogrammi.AutoSize = True
        Me.check_Istogrammi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.check_Istogrammi.Location = New System.Drawing.Point(252, 4)
        Me.check_Istogrammi.Name = "check_Istogrammi"
        Me.check_Istogrammi.Size = New System.Drawing.Size(93, 20)
        Me.check_Istogrammi.TabIndex = 2
        Me.check_Istogrammi.Text = "Istogrammi"
        Me.check_Istogrammi.UseVisualStyleBackColor = True
        '
        'Canvas1
        '
        Me.Canvas1.AllowMouseFunct = True
        Me.Canvas1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.Canvas1, 5)
        Me.Canvas1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Canvas1.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.Canvas1.ForeColor = System.Drawing.Color.Black
        Me.Canvas1.GuideLines = False
        Me.Canvas1.License = "YOUR_CANVAS_LICENSE_KEY"
        Me.Canvas1.Location = New System.Drawing.Point(4, 39)
        Me.Canvas1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Canvas1.Name = "Canvas1"
        Me.Canvas1.Size = New System.Drawing.Size(792, 350)
        Me.Canvas1.TabIndex = 3
        Me.Canvas1.Trial = False
        Me.Canvas1.ZoomRWindow = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbProve)
        Me.FlowLayoutPanel1.Controls.Add(Me.check_Istogrammi)
        Me.FlowLayoutPanel1.Controls.Add(Me.checkSovrapposti)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(794, 30)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'checkSovrapposti
        '
        Me.checkSovrapposti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkSovrapposti.AutoSize = True
        Me.checkSovrapposti.Checked = True
        Me.checkSovrapposti.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkSovrapposti.Location = New System.Drawing.Point(351, 5)
        Me.checkSovrapposti.Name = "checkSovrapposti"
        Me.checkSovrapposti.Size = New System.Drawing.Size(124, 19)
        Me.checkSovrapposti.TabIndex = 3
        Me.checkSovrapposti.Tag = "11898"
        Me.checkSovrapposti.Text = "Curve sovrapposte"
        Me.checkSovrapposti.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Canvas1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(800, 437)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(3, 392)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(794, 45)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "1124"
        Me.Label2.Text = "LanguageString{NOTE_DISCLAIMER}"
        '
        'Form_Diagrammi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 461)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 500)
        Me.Name = "Form_Diagrammi"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "5000"
        Me.Text = "Diagrammi"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cbProve As ComboBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents StampaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopiaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EsportaDxfToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents check_Istogrammi As CheckBox
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents OpzioniGraficoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Canvas1 As Dormeto.xDirectCad.Canvas
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents checkSovrapposti As CheckBox
    Friend WithEvents StampaVistaCorrenteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StampaTutteLeProveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ZoomTuttoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoomLarghezzaToolStripMenuItem As ToolStripMenuItem
End Class
