<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_COMPARE
#Region "Codice generato da Progettazione Windows Form "
	Inherits System.Windows.Forms.Form
	
	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer
	Public WithEvents mnusposta As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnustampa As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnucopia As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnudxf As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnubmp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnu_histogram As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuthicklines As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuesci As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuchart As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuprove_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuprove0_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents canvas As System.Windows.Forms.PictureBox
	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata utilizzando Progettazione Windows Form.
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusposta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucopia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudxf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_histogram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuthicklines = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuesci = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuprove0_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuprove_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.VD = New Dormeto.xDirectCad.Canvas()
        Me.MainMenu1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuchart, Me._mnuprove0_0})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(767, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'mnuchart
        '
        Me.mnuchart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnusposta, Me.mnustampa, Me.mnucopia, Me.mnudxf, Me.mnubmp, Me.mnu_histogram, Me.mnuthicklines, Me.mnuesci})
        Me.mnuchart.Name = "mnuchart"
        Me.mnuchart.Size = New System.Drawing.Size(116, 20)
        Me.mnuchart.Text = "mnuChart"
        '
        'mnusposta
        '
        Me.mnusposta.Name = "mnusposta"
        Me.mnusposta.Size = New System.Drawing.Size(215, 22)
        Me.mnusposta.Text = "Sposta"
        '
        'mnustampa
        '
        Me.mnustampa.Name = "mnustampa"
        Me.mnustampa.Size = New System.Drawing.Size(215, 22)
        Me.mnustampa.Text = "Stampa"
        '
        'mnucopia
        '
        Me.mnucopia.Name = "mnucopia"
        Me.mnucopia.Size = New System.Drawing.Size(215, 22)
        Me.mnucopia.Text = "Copia negli appunti"
        '
        'mnudxf
        '
        Me.mnudxf.Name = "mnudxf"
        Me.mnudxf.Size = New System.Drawing.Size(215, 22)
        Me.mnudxf.Text = "Esporta dxf"
        '
        'mnubmp
        '
        Me.mnubmp.Name = "mnubmp"
        Me.mnubmp.Size = New System.Drawing.Size(215, 22)
        Me.mnubmp.Text = "Esporta come immagine"
        '
        'mnu_histogram
        '
        Me.mnu_histogram.Name = "mnu_histogram"
        Me.mnu_histogram.Size = New System.Drawing.Size(215, 22)
        Me.mnu_histogram.Text = "Istogramma (default lineare)"
        '
        'mnuthicklines
        '
        Me.mnuthicklines.Name = "mnuthicklines"
        Me.mnuthicklines.Size = New System.Drawing.Size(215, 22)
        Me.mnuthicklines.Text = "Linee in ordine di spessore"
        '
        'mnuesci
        '
        Me.mnuesci.Name = "mnuesci"
        Me.mnuesci.Size = New System.Drawing.Size(215, 22)
        Me.mnuesci.Text = "Esci"
        '
        '_mnuprove0_0
        '
        Me._mnuprove0_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuprove_1})
        Me._mnuprove0_0.Name = "_mnuprove0_0"
        Me._mnuprove0_0.Size = New System.Drawing.Size(70, 20)
        Me._mnuprove0_0.Text = "Analysis"
        '
        '_mnuprove_1
        '
        Me._mnuprove_1.Name = "_mnuprove_1"
        Me._mnuprove_1.Size = New System.Drawing.Size(180, 22)
        Me._mnuprove_1.Text = "Cambio unità di misura"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.VD, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(112, 83)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(430, 464)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'VD
        '
        Me.VD.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.VD.AllowDrop = True
        Me.VD.AllowMouseFunct = True
        Me.VD.BackColor = System.Drawing.Color.White
        Me.VD.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.VD.ForeColor = System.Drawing.Color.Black
        Me.VD.GuideLines = False
        Me.VD.License = "YOUR_LICENSE_KEY"
        Me.VD.Location = New System.Drawing.Point(59, 55)
        Me.VD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VD.Name = "VD"
        Me.VD.Size = New System.Drawing.Size(301, 280)
        Me.VD.TabIndex = 19
        Me.VD.Trial = False
        Me.VD.ZoomRWindow = False
        '
        'FRM_COMPARE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(767, 675)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("MS Sans Serif", 8.25!)
        Me.Location = New System.Drawing.Point(11, 37)
        Me.Name = "FRM_COMPARE"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "NOEXIT"
        Me.Text = "VIEW GRAPHICS COMPARISONS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents VD As Dormeto.xDirectCad.Canvas
#End Region 
End Class
