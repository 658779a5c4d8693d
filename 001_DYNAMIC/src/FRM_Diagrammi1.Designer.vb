<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Diagrammi1
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents mnuopzioni As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnucc As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnusposta As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnumeno As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnustampa As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnumeno1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnucopia As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnup3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnudxf As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnup4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuesci As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuchart As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuprove_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuprove0_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuopzioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucc = New System.Windows.Forms.ToolStripSeparator()
        Me.mnusposta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumeno = New System.Windows.Forms.ToolStripSeparator()
        Me.mnustampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumeno1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnucopia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnup3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnudxf = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.StampaTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnup4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuesci = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuprove0_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuprove_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VD = New Dormeto.xDirectCad.Canvas()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MainMenu1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuchart, Me._mnuprove0_0})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(1227, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'mnuchart
        '
        Me.mnuchart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuopzioni, Me.mnucc, Me.mnusposta, Me.mnumeno, Me.mnustampa, Me.mnumeno1, Me.mnucopia, Me.mnup3, Me.SalvaToolStripMenuItem, Me.ToolStripSeparator1, Me.mnudxf, Me.CreaPDFToolStripMenuItem, Me.ToolStripSeparator2, Me.StampaTuttoToolStripMenuItem, Me.mnup4, Me.mnuesci})
        Me.mnuchart.Name = "mnuchart"
        Me.mnuchart.Size = New System.Drawing.Size(113, 20)
        Me.mnuchart.Text = "Grafici e Profili"
        '
        'mnuopzioni
        '
        Me.mnuopzioni.Name = "mnuopzioni"
        Me.mnuopzioni.Size = New System.Drawing.Size(211, 22)
        Me.mnuopzioni.Text = "Opzioni Grafico"
        '
        'mnucc
        '
        Me.mnucc.Name = "mnucc"
        Me.mnucc.Size = New System.Drawing.Size(208, 6)
        '
        'mnusposta
        '
        Me.mnusposta.Name = "mnusposta"
        Me.mnusposta.Size = New System.Drawing.Size(211, 22)
        Me.mnusposta.Text = "Sposta"
        '
        'mnumeno
        '
        Me.mnumeno.Name = "mnumeno"
        Me.mnumeno.Size = New System.Drawing.Size(208, 6)
        '
        'mnustampa
        '
        Me.mnustampa.Name = "mnustampa"
        Me.mnustampa.Size = New System.Drawing.Size(211, 22)
        Me.mnustampa.Text = "Stampa"
        '
        'mnumeno1
        '
        Me.mnumeno1.Name = "mnumeno1"
        Me.mnumeno1.Size = New System.Drawing.Size(208, 6)
        '
        'mnucopia
        '
        Me.mnucopia.Name = "mnucopia"
        Me.mnucopia.Size = New System.Drawing.Size(211, 22)
        Me.mnucopia.Text = "Copia Appunti"
        '
        'mnup3
        '
        Me.mnup3.Name = "mnup3"
        Me.mnup3.Size = New System.Drawing.Size(208, 6)
        '
        'SalvaToolStripMenuItem
        '
        Me.SalvaToolStripMenuItem.Name = "SalvaToolStripMenuItem"
        Me.SalvaToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.SalvaToolStripMenuItem.Text = "Salva immagine"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'mnudxf
        '
        Me.mnudxf.Name = "mnudxf"
        Me.mnudxf.Size = New System.Drawing.Size(211, 22)
        Me.mnudxf.Text = "Salva come DXF"
        '
        'CreaPDFToolStripMenuItem
        '
        Me.CreaPDFToolStripMenuItem.Name = "CreaPDFToolStripMenuItem"
        Me.CreaPDFToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CreaPDFToolStripMenuItem.Text = "Crea pdf "
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(208, 6)
        '
        'StampaTuttoToolStripMenuItem
        '
        Me.StampaTuttoToolStripMenuItem.Name = "StampaTuttoToolStripMenuItem"
        Me.StampaTuttoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.StampaTuttoToolStripMenuItem.Text = "Stampa tutto"
        '
        'mnup4
        '
        Me.mnup4.Name = "mnup4"
        Me.mnup4.Size = New System.Drawing.Size(208, 6)
        '
        'mnuesci
        '
        Me.mnuesci.Name = "mnuesci"
        Me.mnuesci.Size = New System.Drawing.Size(211, 22)
        Me.mnuesci.Text = "Esci"
        '
        '_mnuprove0_0
        '
        Me._mnuprove0_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuprove_1})
        Me._mnuprove0_0.Name = "_mnuprove0_0"
        Me._mnuprove0_0.Size = New System.Drawing.Size(68, 20)
        Me._mnuprove0_0.Text = "Risultati"
        '
        '_mnuprove_1
        '
        Me._mnuprove_1.Name = "_mnuprove_1"
        Me._mnuprove_1.Size = New System.Drawing.Size(123, 22)
        Me._mnuprove_1.Text = "Menu prove"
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
        Me.VD.License = "YOUR-DIRECTCAD-LICENSE-KEY"
        Me.VD.Location = New System.Drawing.Point(59, 55)
        Me.VD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VD.Name = "VD"
        Me.VD.Size = New System.Drawing.Size(301, 280)
        Me.VD.TabIndex = 19
        Me.VD.Trial = False
        Me.VD.ZoomRWindow = False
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(401, 67)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(471, 481)
        Me.TableLayoutPanel1.TabIndex = 20
        '
        'FRM_Diagrammi1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1227, 717)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Location = New System.Drawing.Point(11, 37)
        Me.Name = "FRM_Diagrammi1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "MPROVE"
        Me.Text = "Finestra primaria"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VD As Dormeto.xDirectCad.Canvas
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SalvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CreaPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaTuttoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
#End Region
End Class
