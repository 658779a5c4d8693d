<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GCadPrint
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GCadPrint))
        Me.Shadow = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.L_Trial = New System.Windows.Forms.Label()
        Me.GB_Multipage = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.RB_AllMultipage = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.RB_PagesMultipage = New System.Windows.Forms.RadioButton()
        Me.TB_Multipage = New System.Windows.Forms.TextBox()
        Me.PB_info = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.L_Printer = New System.Windows.Forms.Label()
        Me.pageInfo = New System.Windows.Forms.Label()
        Me.CB_PrintersList = New System.Windows.Forms.ComboBox()
        Me.L_Page = New System.Windows.Forms.Label()
        Me.L_Copies = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TB_Copies = New System.Windows.Forms.TextBox()
        Me.B_PageSetting = New System.Windows.Forms.Button()
        Me.GB_DocSettings = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CB_Position = New System.Windows.Forms.ComboBox()
        Me.L_Position = New System.Windows.Forms.Label()
        Me.L_DrawMU = New System.Windows.Forms.Label()
        Me.CB_MeasureUnit = New System.Windows.Forms.ComboBox()
        Me.L_Ratio = New System.Windows.Forms.Label()
        Me.L_ConstK = New System.Windows.Forms.Label()
        Me.TB_ConversionK = New System.Windows.Forms.TextBox()
        Me.L_Zoom = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TB_ScaleRatio = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CB_Zoom = New System.Windows.Forms.ComboBox()
        Me.TB_CustomZoom = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.B_Print = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.PPCanvas = New Canvas()
        Me.PageCounter = New System.Windows.Forms.Label()
        Me.TT_Multipage = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GB_Multipage.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.PB_info, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.GB_DocSettings.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Shadow
        '
        Me.Shadow.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Shadow.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Shadow.Location = New System.Drawing.Point(240, 164)
        Me.Shadow.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Shadow.Name = "Shadow"
        Me.Shadow.Size = New System.Drawing.Size(299, 423)
        Me.Shadow.TabIndex = 4
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 12)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(12)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.L_Trial)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GB_Multipage)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GB_DocSettings)
        Me.SplitContainer1.Panel1.Controls.Add(Me.B_Print)
        Me.SplitContainer1.Panel1MinSize = 200
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.SplitContainer1.Panel2.Controls.Add(Me.NextButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BackButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PPCanvas)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PageCounter)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Shadow)
        Me.SplitContainer1.Panel2MinSize = 300
        Me.SplitContainer1.Size = New System.Drawing.Size(1167, 762)
        Me.SplitContainer1.SplitterDistance = 414
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 6
        '
        'L_Trial
        '
        Me.L_Trial.AutoSize = True
        Me.L_Trial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_Trial.ForeColor = System.Drawing.SystemColors.GrayText
        Me.L_Trial.Location = New System.Drawing.Point(168, 472)
        Me.L_Trial.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_Trial.Name = "L_Trial"
        Me.L_Trial.Size = New System.Drawing.Size(65, 13)
        Me.L_Trial.TabIndex = 12
        Me.L_Trial.Text = "TRIAL VERSION"
        Me.L_Trial.Visible = False
        '
        'GB_Multipage
        '
        Me.GB_Multipage.Controls.Add(Me.TableLayoutPanel3)
        Me.GB_Multipage.Location = New System.Drawing.Point(10, 105)
        Me.GB_Multipage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GB_Multipage.Name = "GB_Multipage"
        Me.GB_Multipage.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GB_Multipage.Size = New System.Drawing.Size(400, 114)
        Me.GB_Multipage.TabIndex = 11
        Me.GB_Multipage.TabStop = False
        Me.GB_Multipage.Text = "Multipage"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 19)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(6, 3, 4, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(392, 92)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.Controls.Add(Me.RB_AllMultipage)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(10, 3)
        Me.FlowLayoutPanel5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(378, 30)
        Me.FlowLayoutPanel5.TabIndex = 12
        '
        'RB_AllMultipage
        '
        Me.RB_AllMultipage.AutoSize = True
        Me.RB_AllMultipage.Checked = True
        Me.RB_AllMultipage.Location = New System.Drawing.Point(4, 3)
        Me.RB_AllMultipage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RB_AllMultipage.Name = "RB_AllMultipage"
        Me.RB_AllMultipage.Size = New System.Drawing.Size(39, 19)
        Me.RB_AllMultipage.TabIndex = 0
        Me.RB_AllMultipage.TabStop = True
        Me.RB_AllMultipage.Text = "All"
        Me.RB_AllMultipage.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.RB_PagesMultipage, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TB_Multipage, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PB_info, 2, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 39)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(378, 50)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'RB_PagesMultipage
        '
        Me.RB_PagesMultipage.AutoSize = True
        Me.RB_PagesMultipage.Enabled = False
        Me.RB_PagesMultipage.Location = New System.Drawing.Point(4, 3)
        Me.RB_PagesMultipage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RB_PagesMultipage.Name = "RB_PagesMultipage"
        Me.RB_PagesMultipage.Size = New System.Drawing.Size(61, 19)
        Me.RB_PagesMultipage.TabIndex = 0
        Me.RB_PagesMultipage.TabStop = True
        Me.RB_PagesMultipage.Text = "Pages"
        Me.RB_PagesMultipage.UseVisualStyleBackColor = True
        '
        'TB_Multipage
        '
        Me.TB_Multipage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TB_Multipage.Enabled = False
        Me.TB_Multipage.Location = New System.Drawing.Point(73, 3)
        Me.TB_Multipage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TB_Multipage.Name = "TB_Multipage"
        Me.TB_Multipage.Size = New System.Drawing.Size(266, 23)
        Me.TB_Multipage.TabIndex = 1
        '
        'PB_info
        '
        Me.PB_info.Image = CType(resources.GetObject("PB_info.Image"), System.Drawing.Image)
        Me.PB_info.Location = New System.Drawing.Point(347, 6)
        Me.PB_info.Margin = New System.Windows.Forms.Padding(4, 6, 4, 3)
        Me.PB_info.Name = "PB_info"
        Me.PB_info.Size = New System.Drawing.Size(27, 20)
        Me.PB_info.TabIndex = 2
        Me.PB_info.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.L_Printer, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pageInfo, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CB_PrintersList, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.L_Page, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.L_Copies, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 3)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(406, 95)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'L_Printer
        '
        Me.L_Printer.AutoSize = True
        Me.L_Printer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_Printer.Location = New System.Drawing.Point(4, 0)
        Me.L_Printer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_Printer.Name = "L_Printer"
        Me.L_Printer.Size = New System.Drawing.Size(46, 29)
        Me.L_Printer.TabIndex = 2
        Me.L_Printer.Text = "Printer"
        Me.L_Printer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pageInfo
        '
        Me.pageInfo.AutoSize = True
        Me.pageInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pageInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pageInfo.Location = New System.Drawing.Point(58, 67)
        Me.pageInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.pageInfo.Name = "pageInfo"
        Me.pageInfo.Size = New System.Drawing.Size(344, 28)
        Me.pageInfo.TabIndex = 9
        Me.pageInfo.Text = "Page info"
        Me.pageInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CB_PrintersList
        '
        Me.CB_PrintersList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_PrintersList.FormattingEnabled = True
        Me.CB_PrintersList.Location = New System.Drawing.Point(58, 3)
        Me.CB_PrintersList.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CB_PrintersList.Name = "CB_PrintersList"
        Me.CB_PrintersList.Size = New System.Drawing.Size(266, 23)
        Me.CB_PrintersList.TabIndex = 3
        '
        'L_Page
        '
        Me.L_Page.AutoSize = True
        Me.L_Page.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_Page.Location = New System.Drawing.Point(4, 67)
        Me.L_Page.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_Page.Name = "L_Page"
        Me.L_Page.Size = New System.Drawing.Size(46, 28)
        Me.L_Page.TabIndex = 8
        Me.L_Page.Text = "Page"
        Me.L_Page.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_Copies
        '
        Me.L_Copies.AutoSize = True
        Me.L_Copies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_Copies.Location = New System.Drawing.Point(4, 29)
        Me.L_Copies.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_Copies.Name = "L_Copies"
        Me.L_Copies.Size = New System.Drawing.Size(46, 38)
        Me.L_Copies.TabIndex = 4
        Me.L_Copies.Text = "Copies"
        Me.L_Copies.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.TB_Copies)
        Me.FlowLayoutPanel1.Controls.Add(Me.B_PageSetting)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(58, 32)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(344, 32)
        Me.FlowLayoutPanel1.TabIndex = 5
        '
        'TB_Copies
        '
        Me.TB_Copies.Location = New System.Drawing.Point(4, 3)
        Me.TB_Copies.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TB_Copies.Name = "TB_Copies"
        Me.TB_Copies.Size = New System.Drawing.Size(46, 23)
        Me.TB_Copies.TabIndex = 5
        '
        'B_PageSetting
        '
        Me.B_PageSetting.AutoSize = True
        Me.B_PageSetting.FlatAppearance.BorderSize = 0
        Me.B_PageSetting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.B_PageSetting.ForeColor = System.Drawing.Color.Transparent
        Me.B_PageSetting.Location = New System.Drawing.Point(58, 3)
        Me.B_PageSetting.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.B_PageSetting.Name = "B_PageSetting"
        Me.B_PageSetting.Size = New System.Drawing.Size(131, 28)
        Me.B_PageSetting.TabIndex = 6
        Me.B_PageSetting.Text = "Page Setting..."
        Me.B_PageSetting.UseVisualStyleBackColor = False
        '
        'GB_DocSettings
        '
        Me.GB_DocSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB_DocSettings.AutoSize = True
        Me.GB_DocSettings.Controls.Add(Me.TableLayoutPanel2)
        Me.GB_DocSettings.Location = New System.Drawing.Point(10, 223)
        Me.GB_DocSettings.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GB_DocSettings.Name = "GB_DocSettings"
        Me.GB_DocSettings.Padding = New System.Windows.Forms.Padding(6)
        Me.GB_DocSettings.Size = New System.Drawing.Size(401, 201)
        Me.GB_DocSettings.TabIndex = 7
        Me.GB_DocSettings.TabStop = False
        Me.GB_DocSettings.Text = "Document Settings"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.CB_Position, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.L_Position, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.L_DrawMU, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CB_MeasureUnit, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.L_Ratio, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.L_ConstK, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TB_ConversionK, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.L_Zoom, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 1, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 22)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(389, 173)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'CB_Position
        '
        Me.CB_Position.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CB_Position.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Position.FormattingEnabled = True
        Me.CB_Position.Location = New System.Drawing.Point(91, 143)
        Me.CB_Position.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CB_Position.Name = "CB_Position"
        Me.CB_Position.Size = New System.Drawing.Size(198, 23)
        Me.CB_Position.TabIndex = 13
        '
        'L_Position
        '
        Me.L_Position.AutoSize = True
        Me.L_Position.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_Position.Location = New System.Drawing.Point(4, 136)
        Me.L_Position.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_Position.Name = "L_Position"
        Me.L_Position.Size = New System.Drawing.Size(79, 37)
        Me.L_Position.TabIndex = 11
        Me.L_Position.Text = "Drawing position"
        Me.L_Position.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_DrawMU
        '
        Me.L_DrawMU.AutoSize = True
        Me.L_DrawMU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_DrawMU.Location = New System.Drawing.Point(4, 0)
        Me.L_DrawMU.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_DrawMU.Name = "L_DrawMU"
        Me.L_DrawMU.Size = New System.Drawing.Size(79, 29)
        Me.L_DrawMU.TabIndex = 1
        Me.L_DrawMU.Text = "Drawing MU"
        Me.L_DrawMU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_MeasureUnit
        '
        Me.CB_MeasureUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_MeasureUnit.FormattingEnabled = True
        Me.CB_MeasureUnit.Location = New System.Drawing.Point(91, 3)
        Me.CB_MeasureUnit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CB_MeasureUnit.Name = "CB_MeasureUnit"
        Me.CB_MeasureUnit.Size = New System.Drawing.Size(198, 23)
        Me.CB_MeasureUnit.TabIndex = 0
        '
        'L_Ratio
        '
        Me.L_Ratio.AutoSize = True
        Me.L_Ratio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_Ratio.Location = New System.Drawing.Point(4, 58)
        Me.L_Ratio.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_Ratio.Name = "L_Ratio"
        Me.L_Ratio.Size = New System.Drawing.Size(79, 37)
        Me.L_Ratio.TabIndex = 8
        Me.L_Ratio.Text = "Ratio"
        Me.L_Ratio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_ConstK
        '
        Me.L_ConstK.AutoSize = True
        Me.L_ConstK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_ConstK.Location = New System.Drawing.Point(4, 29)
        Me.L_ConstK.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_ConstK.Name = "L_ConstK"
        Me.L_ConstK.Size = New System.Drawing.Size(79, 29)
        Me.L_ConstK.TabIndex = 7
        Me.L_ConstK.Text = "K"
        Me.L_ConstK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_ConversionK
        '
        Me.TB_ConversionK.Enabled = False
        Me.TB_ConversionK.Location = New System.Drawing.Point(91, 32)
        Me.TB_ConversionK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TB_ConversionK.Name = "TB_ConversionK"
        Me.TB_ConversionK.Size = New System.Drawing.Size(107, 23)
        Me.TB_ConversionK.TabIndex = 6
        '
        'L_Zoom
        '
        Me.L_Zoom.AutoSize = True
        Me.L_Zoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_Zoom.Location = New System.Drawing.Point(4, 95)
        Me.L_Zoom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_Zoom.Name = "L_Zoom"
        Me.L_Zoom.Size = New System.Drawing.Size(79, 41)
        Me.L_Zoom.TabIndex = 2
        Me.L_Zoom.Text = "Zoom %"
        Me.L_Zoom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.Label8)
        Me.FlowLayoutPanel2.Controls.Add(Me.TB_ScaleRatio)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(91, 61)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(294, 31)
        Me.FlowLayoutPanel2.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 0)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 29)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "1 : "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TB_ScaleRatio
        '
        Me.TB_ScaleRatio.Location = New System.Drawing.Point(38, 3)
        Me.TB_ScaleRatio.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TB_ScaleRatio.Name = "TB_ScaleRatio"
        Me.TB_ScaleRatio.Size = New System.Drawing.Size(96, 23)
        Me.TB_ScaleRatio.TabIndex = 10
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.CB_Zoom)
        Me.FlowLayoutPanel3.Controls.Add(Me.TB_CustomZoom)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(91, 98)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(217, 35)
        Me.FlowLayoutPanel3.TabIndex = 10
        '
        'CB_Zoom
        '
        Me.CB_Zoom.DropDownHeight = 130
        Me.CB_Zoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Zoom.FormattingEnabled = True
        Me.CB_Zoom.IntegralHeight = False
        Me.CB_Zoom.Location = New System.Drawing.Point(4, 3)
        Me.CB_Zoom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CB_Zoom.Name = "CB_Zoom"
        Me.CB_Zoom.Size = New System.Drawing.Size(84, 23)
        Me.CB_Zoom.TabIndex = 3
        '
        'TB_CustomZoom
        '
        Me.TB_CustomZoom.Enabled = False
        Me.TB_CustomZoom.Location = New System.Drawing.Point(96, 3)
        Me.TB_CustomZoom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TB_CustomZoom.Name = "TB_CustomZoom"
        Me.TB_CustomZoom.Size = New System.Drawing.Size(80, 23)
        Me.TB_CustomZoom.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(184, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 29)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "%"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_Print
        '
        Me.B_Print.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.B_Print.FlatAppearance.BorderSize = 0
        Me.B_Print.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.B_Print.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.B_Print.Location = New System.Drawing.Point(127, 435)
        Me.B_Print.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.B_Print.Name = "B_Print"
        Me.B_Print.Size = New System.Drawing.Size(162, 27)
        Me.B_Print.TabIndex = 1
        Me.B_Print.Text = "Print..."
        Me.B_Print.UseVisualStyleBackColor = False
        '
        'NextButton
        '
        Me.NextButton.BackColor = System.Drawing.Color.SteelBlue
        Me.NextButton.FlatAppearance.BorderSize = 0
        Me.NextButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NextButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.ForeColor = System.Drawing.Color.White
        Me.NextButton.Location = New System.Drawing.Point(614, 354)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(42, 42)
        Me.NextButton.TabIndex = 13
        Me.NextButton.Text = ">"
        Me.NextButton.UseVisualStyleBackColor = False
        Me.NextButton.Visible = False
        '
        'BackButton
        '
        Me.BackButton.BackColor = System.Drawing.Color.DimGray
        Me.BackButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BackButton.Enabled = False
        Me.BackButton.FlatAppearance.BorderSize = 0
        Me.BackButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackButton.ForeColor = System.Drawing.Color.White
        Me.BackButton.Location = New System.Drawing.Point(46, 344)
        Me.BackButton.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(42, 42)
        Me.BackButton.TabIndex = 12
        Me.BackButton.Text = "<"
        Me.BackButton.UseVisualStyleBackColor = False
        Me.BackButton.Visible = False
        '
        'PPCanvas
        '
        Me.PPCanvas.AllowMouseFunct = True
        Me.PPCanvas.AngleDistance = "955"
        Me.PPCanvas.BackColor = System.Drawing.Color.White
        Me.PPCanvas.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PPCanvas.DrawColor = System.Drawing.Color.Black
        Me.PPCanvas.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.PPCanvas.DrawStyle = Dormeto.xDirectCad.DormeToCad.Objects.ClassEnum.EnumLineStyle.LineStyleSolid
        Me.PPCanvas.ForeColor = System.Drawing.Color.Black
        Me.PPCanvas.GuideLines = False
        Me.PPCanvas.License = ""
        Me.PPCanvas.Location = New System.Drawing.Point(132, 74)
        Me.PPCanvas.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.PPCanvas.Name = "PPCanvas"
        Me.PPCanvas.Size = New System.Drawing.Size(328, 423)
        Me.PPCanvas.TabIndex = 5
        Me.PPCanvas.Trial = False
        Me.PPCanvas.ZoomRWindow = False
        '
        'PageCounter
        '
        Me.PageCounter.AutoSize = True
        Me.PageCounter.BackColor = System.Drawing.Color.White
        Me.PageCounter.Location = New System.Drawing.Point(310, 697)
        Me.PageCounter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PageCounter.MinimumSize = New System.Drawing.Size(58, 12)
        Me.PageCounter.Name = "PageCounter"
        Me.PageCounter.Size = New System.Drawing.Size(58, 15)
        Me.PageCounter.TabIndex = 14
        Me.PageCounter.Text = "1 of 1"
        Me.PageCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PageCounter.Visible = False
        '
        'GCadPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1191, 786)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimumSize = New System.Drawing.Size(1192, 825)
        Me.Name = "GCadPrint"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GCadPrint"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GB_Multipage.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.PB_info, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.GB_DocSettings.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Shadow As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents B_Print As System.Windows.Forms.Button
    Friend WithEvents CB_PrintersList As System.Windows.Forms.ComboBox
    Friend WithEvents L_Printer As System.Windows.Forms.Label
    Friend WithEvents TB_Copies As System.Windows.Forms.TextBox
    Friend WithEvents L_Copies As System.Windows.Forms.Label
    Friend WithEvents B_PageSetting As System.Windows.Forms.Button
    Friend WithEvents GB_DocSettings As System.Windows.Forms.GroupBox
    Friend WithEvents L_DrawMU As System.Windows.Forms.Label
    Friend WithEvents CB_MeasureUnit As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Zoom As System.Windows.Forms.ComboBox
    Friend WithEvents L_Zoom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TB_CustomZoom As System.Windows.Forms.TextBox
    Friend WithEvents L_ConstK As System.Windows.Forms.Label
    Friend WithEvents TB_ConversionK As System.Windows.Forms.TextBox
    Friend WithEvents PPCanvas As Canvas
    Friend WithEvents TB_ScaleRatio As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents L_Page As System.Windows.Forms.Label
    Friend WithEvents pageInfo As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents L_Ratio As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents PageCounter As System.Windows.Forms.Label
    Friend WithEvents GB_Multipage As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RB_AllMultipage As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RB_PagesMultipage As System.Windows.Forms.RadioButton
    Friend WithEvents TB_Multipage As System.Windows.Forms.TextBox
    Friend WithEvents TT_Multipage As System.Windows.Forms.ToolTip
    Friend WithEvents PB_info As System.Windows.Forms.PictureBox
    Friend WithEvents L_Trial As Label
    Friend WithEvents CB_Position As ComboBox
    Friend WithEvents L_Position As Label
End Class
