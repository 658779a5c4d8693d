Partial Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_Correlazioni))
        ToolTip1 = New ToolTip(components)
        MainMenu1 = New MenuStrip()
        mnuexport = New ToolStripMenuItem()
        mnuseleziona = New ToolStripMenuItem()
        mnucopia = New ToolStripMenuItem()
        mnutaglia = New ToolStripMenuItem()
        ToolStripSeparator2 = New ToolStripSeparator()
        mnucalcellatabella = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        mnuannulla = New ToolStripMenuItem()
        mnuripristina = New ToolStripMenuItem()
        ToolStripSeparator3 = New ToolStripSeparator()
        mnustampa = New ToolStripMenuItem()
        ToolStripSeparator5 = New ToolStripSeparator()
        mnuzoomp = New ToolStripMenuItem()
        mnuzoommmeno = New ToolStripMenuItem()
        ToolStripSeparator4 = New ToolStripSeparator()
        mnusalva = New ToolStripMenuItem()
        ToolStripSeparator7 = New ToolStripSeparator()
        Mnupersonalizza = New ToolStripMenuItem()
        EsciToolStripMenuItem = New ToolStripMenuItem()
        mnugestione = New ToolStripMenuItem()
        mnuinviacorrelazione = New ToolStripMenuItem()
        mnurtv = New ToolStripMenuItem()
        mnucomprimi = New ToolStripMenuItem()
        CmDialog1Open = New OpenFileDialog()
        CmDialog1Save = New SaveFileDialog()
        CmDialog1Print = New PrintDialog()
        Textmetodo = New TextBox()
        Txtparent = New TextBox()
        Label2 = New Label()
        Label1 = New Label()
        Trv = New TreeView()
        ImageList1 = New ImageList(components)
        ProgressBar1 = New ProgressBar()
        Label4_panel = New Label()
        FG2 = New C1.Win.FlexGrid.C1FlexGrid()
        TableLayoutPanel1 = New TableLayoutPanel()
        TableLayoutPanel2 = New TableLayoutPanel()
        TXTR = New TXTextControl.TextControl()
        C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        MainMenu1.SuspendLayout()
        CType(FG2, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        CType(C1ThemeController1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' MainMenu1
        ' 
        MainMenu1.Items.AddRange(New ToolStripItem() {mnuexport, mnugestione, mnurtv})
        MainMenu1.Location = New Point(0, 0)
        MainMenu1.Name = resources.GetString("MainMenu1.Name")
        MainMenu1.Size = New Size(1115, 24)
        MainMenu1.TabIndex = 15
        ' 
        ' mnuexport
        ' 
        mnuexport.DropDownItems.AddRange(New ToolStripItem() {mnuseleziona, mnucopia, mnutaglia, ToolStripSeparator2, mnucalcellatabella, ToolStripSeparator1, mnuannulla, mnuripristina, ToolStripSeparator3, mnustampa, ToolStripSeparator5, mnuzoomp, mnuzoommmeno, ToolStripSeparator4, mnusalva, ToolStripSeparator7, Mnupersonalizza, EsciToolStripMenuItem})
        mnuexport.Name = resources.GetString("mnuexport.Name")
        mnuexport.Size = New Size(37, 20)
        mnuexport.Text = resources.GetString("mnuexport.Text")
        ' 
        ' mnuseleziona
        ' 
        mnuseleziona.Name = resources.GetString("mnuseleziona.Name")
        mnuseleziona.Size = New Size(228, 22)
        mnuseleziona.Text = resources.GetString("mnuseleziona.Text")
        ' 
        ' mnucopia
        ' 
        mnucopia.Name = resources.GetString("mnucopia.Name")
        mnucopia.Size = New Size(228, 22)
        mnucopia.Text = resources.GetString("mnucopia.Text")
        ' 
        ' mnutaglia
        ' 
        mnutaglia.Name = resources.GetString("mnutaglia.Name")
        mnutaglia.Size = New Size(228, 22)
        mnutaglia.Text = resources.GetString("mnutaglia.Text")
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = resources.GetString("ToolStripSeparator2.Name")
        ToolStripSeparator2.Size = New Size(225, 6)
        ' 
        ' mnucalcellatabella
        ' 
        mnucalcellatabella.Name = resources.GetString("mnucalcellatabella.Name")
        mnucalcellatabella.Size = New Size(228, 22)
        mnucalcellatabella.Text = resources.GetString("mnucalcellatabella.Text")
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = resources.GetString("ToolStripSeparator1.Name")
        ToolStripSeparator1.Size = New Size(225, 6)
        ' 
        ' mnuannulla
        ' 
        mnuannulla.Name = resources.GetString("mnuannulla.Name")
        mnuannulla.Size = New Size(228, 22)
        mnuannulla.Text = resources.GetString("mnuannulla.Text")
        ' 
        ' mnuripristina
        ' 
        mnuripristina.Name = resources.GetString("mnuripristina.Name")
        mnuripristina.Size = New Size(228, 22)
        mnuripristina.Text = resources.GetString("mnuripristina.Text")
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = resources.GetString("ToolStripSeparator3.Name")
        ToolStripSeparator3.Size = New Size(225, 6)
        ' 
        ' mnustampa
        ' 
        mnustampa.Name = resources.GetString("mnustampa.Name")
        mnustampa.ShortcutKeys = CType(Keys.Control Or Keys.P, Keys)
        mnustampa.Size = New Size(228, 22)
        mnustampa.Text = resources.GetString("mnustampa.Text")
        ' 
        ' ToolStripSeparator5
        ' 
        ToolStripSeparator5.Name = resources.GetString("ToolStripSeparator5.Name")
        ToolStripSeparator5.Size = New Size(225, 6)
        ' 
        ' mnuzoomp
        ' 
        mnuzoomp.Name = resources.GetString("mnuzoomp.Name")
        mnuzoomp.Size = New Size(228, 22)
        mnuzoomp.Text = resources.GetString("mnuzoomp.Text")
        ' 
        ' mnuzoommmeno
        ' 
        mnuzoommmeno.Name = resources.GetString("mnuzoommmeno.Name")
        mnuzoommmeno.Size = New Size(228, 22)
        mnuzoommmeno.Text = resources.GetString("mnuzoommmeno.Text")
        ' 
        ' ToolStripSeparator4
        ' 
        ToolStripSeparator4.Name = resources.GetString("ToolStripSeparator4.Name")
        ToolStripSeparator4.Size = New Size(225, 6)
        ' 
        ' mnusalva
        ' 
        mnusalva.Name = resources.GetString("mnusalva.Name")
        mnusalva.ShortcutKeys = CType(Keys.Control Or Keys.S, Keys)
        mnusalva.Size = New Size(228, 22)
        mnusalva.Text = resources.GetString("mnusalva.Text")
        ' 
        ' ToolStripSeparator7
        ' 
        ToolStripSeparator7.Name = resources.GetString("ToolStripSeparator7.Name")
        ToolStripSeparator7.Size = New Size(225, 6)
        ' 
        ' Mnupersonalizza
        ' 
        Mnupersonalizza.Name = resources.GetString("Mnupersonalizza.Name")
        Mnupersonalizza.Size = New Size(228, 22)
        Mnupersonalizza.Text = resources.GetString("Mnupersonalizza.Text")
        ' 
        ' EsciToolStripMenuItem
        ' 
        EsciToolStripMenuItem.Name = resources.GetString("EsciToolStripMenuItem.Name")
        EsciToolStripMenuItem.Size = New Size(228, 22)
        EsciToolStripMenuItem.Text = resources.GetString("EsciToolStripMenuItem.Text")
        ' 
        ' mnugestione
        ' 
        mnugestione.DropDownItems.AddRange(New ToolStripItem() {mnuinviacorrelazione})
        mnugestione.Name = resources.GetString("mnugestione.Name")
        mnugestione.Size = New Size(86, 20)
        mnugestione.Text = resources.GetString("mnugestione.Text")
        ' 
        ' mnuinviacorrelazione
        ' 
        mnuinviacorrelazione.Name = resources.GetString("mnuinviacorrelazione.Name")
        mnuinviacorrelazione.Size = New Size(288, 22)
        mnuinviacorrelazione.Text = resources.GetString("mnuinviacorrelazione.Text")
        ' 
        ' mnurtv
        ' 
        mnurtv.DropDownItems.AddRange(New ToolStripItem() {mnucomprimi})
        mnurtv.Name = resources.GetString("mnurtv.Name")
        mnurtv.Size = New Size(33, 20)
        mnurtv.Text = resources.GetString("mnurtv.Text")
        mnurtv.Visible = False
        ' 
        ' mnucomprimi
        ' 
        mnucomprimi.Name = resources.GetString("mnucomprimi.Name")
        mnucomprimi.Size = New Size(152, 22)
        mnucomprimi.Text = resources.GetString("mnucomprimi.Text")
        ' 
        ' Textmetodo
        ' 
        Textmetodo.AcceptsReturn = True
        Textmetodo.Anchor = AnchorStyles.Left
        Textmetodo.BackColor = SystemColors.Window
        Textmetodo.Cursor = Cursors.IBeam
        Textmetodo.Enabled = False
        Textmetodo.Font = New Font(resources.GetString("Textmetodo.Font"), 8.25F)
        Textmetodo.ForeColor = Color.Black
        Textmetodo.Location = New Point(184, 3)
        Textmetodo.MaxLength = 0
        Textmetodo.Name = resources.GetString("Textmetodo.Name")
        Textmetodo.ReadOnly = True
        Textmetodo.RightToLeft = RightToLeft.No
        Textmetodo.Size = New Size(52, 22)
        Textmetodo.TabIndex = 7
        ' 
        ' Txtparent
        ' 
        Txtparent.AcceptsReturn = True
        Txtparent.Anchor = AnchorStyles.Left
        Txtparent.BackColor = SystemColors.Window
        Txtparent.Cursor = Cursors.IBeam
        Txtparent.Enabled = False
        Txtparent.Font = New Font(resources.GetString("Txtparent.Font"), 8.25F)
        Txtparent.ForeColor = Color.Black
        Txtparent.Location = New Point(49, 3)
        Txtparent.MaxLength = 0
        Txtparent.Name = resources.GetString("Txtparent.Name")
        Txtparent.ReadOnly = True
        Txtparent.RightToLeft = RightToLeft.No
        Txtparent.Size = New Size(52, 22)
        Txtparent.TabIndex = 5
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left
        Label2.AutoSize = True
        Label2.BackColor = SystemColors.Control
        Label2.Font = New Font(resources.GetString("Label2.Font"), 8.25F)
        Label2.ForeColor = SystemColors.ControlText
        Label2.Location = New Point(130, 7)
        Label2.Name = resources.GetString("Label2.Name")
        Label2.RightToLeft = RightToLeft.No
        Label2.Size = New Size(48, 13)
        Label2.TabIndex = 6
        Label2.Text = resources.GetString("Label2.Text")
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.BackColor = SystemColors.Control
        Label1.Font = New Font(resources.GetString("Label1.Font"), 8.25F)
        Label1.ForeColor = SystemColors.ControlText
        Label1.Location = New Point(3, 7)
        Label1.Name = resources.GetString("Label1.Name")
        Label1.RightToLeft = RightToLeft.No
        Label1.Size = New Size(40, 13)
        Label1.TabIndex = 4
        Label1.Text = resources.GetString("Label1.Text")
        ' 
        ' Trv
        ' 
        Trv.BorderStyle = BorderStyle.None
        Trv.Font = New Font(resources.GetString("Trv.Font"), 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Trv.FullRowSelect = True
        Trv.HideSelection = False
        Trv.ImageIndex = 0
        Trv.ImageList = ImageList1
        Trv.Indent = 43
        Trv.LabelEdit = True
        Trv.Location = New Point(3, 3)
        Trv.Name = resources.GetString("Trv.Name")
        TableLayoutPanel1.SetRowSpan(Trv, 3)
        Trv.SelectedImageIndex = 0
        Trv.Size = New Size(227, 305)
        Trv.TabIndex = 0
        ' 
        ' ImageList1
        ' 
        ImageList1.ColorDepth = ColorDepth.Depth8Bit
        ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), ImageListStreamer)
        ImageList1.TransparentColor = Color.Transparent
        ' 
        ' ProgressBar1
        ' 
        ProgressBar1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ProgressBar1.Location = New Point(362, 382)
        ProgressBar1.Name = resources.GetString("ProgressBar1.Name")
        ProgressBar1.Size = New Size(644, 17)
        ProgressBar1.TabIndex = 11
        ' 
        ' Label4_panel
        ' 
        Label4_panel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label4_panel.BackColor = Color.Gainsboro
        Label4_panel.Font = New Font(resources.GetString("Label4_panel.Font"), 9F)
        Label4_panel.ForeColor = Color.Black
        Label4_panel.Location = New Point(362, 0)
        Label4_panel.Name = resources.GetString("Label4_panel.Name")
        Label4_panel.RightToLeft = RightToLeft.No
        Label4_panel.Size = New Size(644, 17)
        Label4_panel.TabIndex = 2
        Label4_panel.Tag = resources.GetString("Label4_panel.Tag")
        Label4_panel.Text = resources.GetString("Label4_panel.Text")
        ' 
        ' FG2
        ' 
        FG2.BackColor = Color.White
        FG2.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        FG2.ColumnInfo = resources.GetString("FG2.ColumnInfo")
        FG2.ForeColor = Color.FromArgb(CByte(68), CByte(68), CByte(68))
        FG2.Location = New Point(362, 20)
        FG2.Name = resources.GetString("FG2.Name")
        FG2.Rows.Count = 200
        FG2.Rows.DefaultSize = 19
        FG2.Size = New Size(628, 99)
        FG2.StyleInfo = resources.GetString("FG2.StyleInfo")
        FG2.TabIndex = 16
        C1ThemeController1.SetTheme(FG2, resources.GetString("FG2.Theme"))
        FG2.Tree.LineColor = Color.FromArgb(CByte(153), CByte(153), CByte(153))
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35.67639F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 64.32361F))
        TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 3)
        TableLayoutPanel1.Controls.Add(TXTR, 1, 2)
        TableLayoutPanel1.Controls.Add(ProgressBar1, 1, 3)
        TableLayoutPanel1.Controls.Add(Trv, 0, 0)
        TableLayoutPanel1.Controls.Add(FG2, 1, 1)
        TableLayoutPanel1.Controls.Add(Label4_panel, 1, 0)
        TableLayoutPanel1.Location = New Point(12, 27)
        TableLayoutPanel1.Name = resources.GetString("TableLayoutPanel1.Name")
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 17F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 30F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 70F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 32F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.Size = New Size(1009, 412)
        TableLayoutPanel1.TabIndex = 19
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.ColumnCount = 4
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.Controls.Add(Label1, 0, 0)
        TableLayoutPanel2.Controls.Add(Textmetodo, 3, 0)
        TableLayoutPanel2.Controls.Add(Txtparent, 1, 0)
        TableLayoutPanel2.Controls.Add(Label2, 2, 0)
        TableLayoutPanel2.Location = New Point(3, 382)
        TableLayoutPanel2.Name = resources.GetString("TableLayoutPanel2.Name")
        TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Size = New Size(262, 27)
        TableLayoutPanel2.TabIndex = 20
        C1ThemeController1.SetTheme(TableLayoutPanel2, resources.GetString("TableLayoutPanel2.Theme"))
        ' 
        ' TXTR
        ' 
        TXTR.Font = New Font(resources.GetString("TXTR.Font"), 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TXTR.FormattingPrinter = "25540"
        TXTR.Location = New Point(362, 128)
        TXTR.Name = resources.GetString("TXTR.Name")
        TXTR.PageMargins.Bottom = 79.03
        TXTR.PageMargins.Left = 79.03
        TXTR.PageMargins.Right = 79.03
        TXTR.PageMargins.Top = 79.03
        TXTR.Size = New Size(254, 134)
        TXTR.TabIndex = 20
        TXTR.UserNames = Nothing
        ' 
        ' FRM_Correlazioni
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = SystemColors.Control
        ClientSize = New Size(1115, 543)
        Controls.Add(TableLayoutPanel1)
        Controls.Add(MainMenu1)
        Font = New Font(resources.GetString("$this.Font"), 8.25F)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Location = New Point(4, 49)
        Name = resources.GetString("$this.Name")
        RightToLeft = RightToLeft.No
        StartPosition = FormStartPosition.Manual
        Tag = resources.GetString("$this.Tag")
        Text = resources.GetString("$this.Text")
        WindowState = FormWindowState.Maximized
        MainMenu1.ResumeLayout(False)
        MainMenu1.PerformLayout()
        CType(FG2, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        CType(C1ThemeController1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FG2 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TXTR As TXTextControl.TextControl
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents EsciToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
End Class
