<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_PortanzaFondazSup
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
            erroreprovider?.Dispose()
        End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnumetodoselection As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnumetodo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents Trv As System.Windows.Forms.TreeView
    Public WithEvents _Textr1_3 As System.Windows.Forms.TextBox
    Public WithEvents _Textr1_4 As System.Windows.Forms.TextBox
    Public WithEvents _Textr1_2 As System.Windows.Forms.TextBox
    Public WithEvents _Textr1_1 As System.Windows.Forms.TextBox
    Public WithEvents _Textr1_5 As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents _Text1_8 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_7 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_6 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents FG2 As C1.Win.FlexGrid.C1FlexGrid
    Public WithEvents _Command1_2 As System.Windows.Forms.Button
    Public WithEvents _Command1_1 As System.Windows.Forms.Button
    Public WithEvents CmdHelp As System.Windows.Forms.Button
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents lblmetodo_panel As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_PortanzaFondazSup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnumetodo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnumetodoselection = New System.Windows.Forms.ToolStripMenuItem
        Me.Trv = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._Textr1_3 = New System.Windows.Forms.TextBox
        Me._Textr1_4 = New System.Windows.Forms.TextBox
        Me._Textr1_2 = New System.Windows.Forms.TextBox
        Me._Textr1_1 = New System.Windows.Forms.TextBox
        Me._Textr1_5 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._Text1_8 = New System.Windows.Forms.TextBox
        Me._Text1_7 = New System.Windows.Forms.TextBox
        Me._Text1_6 = New System.Windows.Forms.TextBox
        Me._Text1_5 = New System.Windows.Forms.TextBox
        Me._Text1_4 = New System.Windows.Forms.TextBox
        Me._Text1_3 = New System.Windows.Forms.TextBox
        Me._Text1_2 = New System.Windows.Forms.TextBox
        Me._Text1_1 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.FG2 = New C1.Win.FlexGrid.C1FlexGrid
        Me._Command1_2 = New System.Windows.Forms.Button
        Me._Command1_1 = New System.Windows.Forms.Button
        Me.CmdHelp = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblmetodo_panel = New System.Windows.Forms.Label
        Me.PanelPortanza = New System.Windows.Forms.Panel
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController
        Me.MainMenu1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPortanza.SuspendLayout()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnumetodo})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(755, 24)
        Me.MainMenu1.TabIndex = 37
        '
        'mnumetodo
        '
        Me.mnumetodo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnumetodoselection})
        Me.mnumetodo.Name = "mnumetodo"
        Me.mnumetodo.Size = New System.Drawing.Size(61, 20)
        Me.mnumetodo.Text = "Metodo"
        Me.mnumetodo.Visible = False
        '
        'mnumetodoselection
        '
        Me.mnumetodoselection.Name = "mnumetodoselection"
        Me.mnumetodoselection.Size = New System.Drawing.Size(189, 22)
        Me.mnumetodoselection.Text = "Metodo di Calcolo"
        '
        'Trv
        '
        Me.Trv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Trv.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Trv.FullRowSelect = True
        Me.Trv.HideSelection = False
        Me.Trv.HotTracking = True
        Me.Trv.ImageIndex = 0
        Me.Trv.ImageList = Me.ImageList1
        Me.Trv.LabelEdit = True
        Me.Trv.Location = New System.Drawing.Point(12, 12)
        Me.Trv.Name = "Trv"
        Me.Trv.SelectedImageIndex = 0
        Me.Trv.Size = New System.Drawing.Size(256, 458)
        Me.Trv.TabIndex = 35
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._Textr1_3)
        Me.Frame2.Controls.Add(Me._Textr1_4)
        Me.Frame2.Controls.Add(Me._Textr1_2)
        Me.Frame2.Controls.Add(Me._Textr1_1)
        Me.Frame2.Controls.Add(Me._Textr1_5)
        Me.Frame2.Controls.Add(Me.Label14)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(15, 261)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(446, 162)
        Me.Frame2.TabIndex = 20
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "3"
        Me.Frame2.Text = "Risultati"
        '
        '_Textr1_3
        '
        Me._Textr1_3.AcceptsReturn = True
        Me._Textr1_3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Textr1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Textr1_3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Textr1_3.ForeColor = System.Drawing.Color.Black
        Me._Textr1_3.Location = New System.Drawing.Point(312, 102)
        Me._Textr1_3.MaxLength = 0
        Me._Textr1_3.Name = "_Textr1_3"
        Me._Textr1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Textr1_3.Size = New System.Drawing.Size(121, 22)
        Me._Textr1_3.TabIndex = 24
        Me._Textr1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Textr1_4
        '
        Me._Textr1_4.AcceptsReturn = True
        Me._Textr1_4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Textr1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Textr1_4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Textr1_4.ForeColor = System.Drawing.Color.Black
        Me._Textr1_4.Location = New System.Drawing.Point(380, 74)
        Me._Textr1_4.MaxLength = 0
        Me._Textr1_4.Name = "_Textr1_4"
        Me._Textr1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Textr1_4.Size = New System.Drawing.Size(53, 22)
        Me._Textr1_4.TabIndex = 23
        Me._Textr1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Textr1_2
        '
        Me._Textr1_2.AcceptsReturn = True
        Me._Textr1_2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Textr1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Textr1_2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Textr1_2.ForeColor = System.Drawing.Color.Black
        Me._Textr1_2.Location = New System.Drawing.Point(380, 46)
        Me._Textr1_2.MaxLength = 0
        Me._Textr1_2.Name = "_Textr1_2"
        Me._Textr1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Textr1_2.Size = New System.Drawing.Size(53, 22)
        Me._Textr1_2.TabIndex = 22
        Me._Textr1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Textr1_1
        '
        Me._Textr1_1.AcceptsReturn = True
        Me._Textr1_1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Textr1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Textr1_1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Textr1_1.ForeColor = System.Drawing.Color.Black
        Me._Textr1_1.Location = New System.Drawing.Point(380, 18)
        Me._Textr1_1.MaxLength = 0
        Me._Textr1_1.Name = "_Textr1_1"
        Me._Textr1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Textr1_1.Size = New System.Drawing.Size(53, 22)
        Me._Textr1_1.TabIndex = 21
        Me._Textr1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Textr1_5
        '
        Me._Textr1_5.AcceptsReturn = True
        Me._Textr1_5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Textr1_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Textr1_5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Textr1_5.ForeColor = System.Drawing.Color.Black
        Me._Textr1_5.Location = New System.Drawing.Point(380, 130)
        Me._Textr1_5.MaxLength = 0
        Me._Textr1_5.Name = "_Textr1_5"
        Me._Textr1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Textr1_5.Size = New System.Drawing.Size(53, 22)
        Me._Textr1_5.TabIndex = 34
        Me._Textr1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(22, 131)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(150, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Tag = "194"
        Me.Label14.Text = "Tensione Ammis. Sfavorevole (Kn/m§)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(22, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(168, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Tag = "215"
        Me.Label9.Text = "Cedimento Sotto Piano Fondaz (cm)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(22, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(257, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Tag = "8"
        Me.Label10.Text = "Tensione Ammissibile Sullo Strato di Imposta (Kn/m§)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(22, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(137, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Tag = "7"
        Me.Label8.Text = "Kw Falda (Kg/cm 3)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(22, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(185, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Tag = "229"
        Me.Label7.Text = "Coeff Immorsamento Fondazione (Cd)"
        '
        'Frame1
        '
        Me.Frame1.AutoSize = True
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._Text1_8)
        Me.Frame1.Controls.Add(Me._Text1_7)
        Me.Frame1.Controls.Add(Me._Text1_6)
        Me.Frame1.Controls.Add(Me._Text1_5)
        Me.Frame1.Controls.Add(Me._Text1_4)
        Me.Frame1.Controls.Add(Me._Text1_3)
        Me.Frame1.Controls.Add(Me._Text1_2)
        Me.Frame1.Controls.Add(Me._Text1_1)
        Me.Frame1.Controls.Add(Me.Label12)
        Me.Frame1.Controls.Add(Me.Label11)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(449, 253)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        '
        '_Text1_8
        '
        Me._Text1_8.AcceptsReturn = True
        Me._Text1_8.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_8.ForeColor = System.Drawing.Color.Black
        Me._Text1_8.Location = New System.Drawing.Point(383, 213)
        Me._Text1_8.MaxLength = 0
        Me._Text1_8.Name = "_Text1_8"
        Me._Text1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_8.Size = New System.Drawing.Size(53, 22)
        Me._Text1_8.TabIndex = 11
        Me._Text1_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_7
        '
        Me._Text1_7.AcceptsReturn = True
        Me._Text1_7.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_7.ForeColor = System.Drawing.Color.Black
        Me._Text1_7.Location = New System.Drawing.Point(383, 185)
        Me._Text1_7.MaxLength = 0
        Me._Text1_7.Name = "_Text1_7"
        Me._Text1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_7.Size = New System.Drawing.Size(53, 22)
        Me._Text1_7.TabIndex = 10
        Me._Text1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_6
        '
        Me._Text1_6.AcceptsReturn = True
        Me._Text1_6.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_6.ForeColor = System.Drawing.Color.Black
        Me._Text1_6.Location = New System.Drawing.Point(383, 157)
        Me._Text1_6.MaxLength = 0
        Me._Text1_6.Name = "_Text1_6"
        Me._Text1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_6.Size = New System.Drawing.Size(53, 22)
        Me._Text1_6.TabIndex = 9
        Me._Text1_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_5
        '
        Me._Text1_5.AcceptsReturn = True
        Me._Text1_5.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_5.ForeColor = System.Drawing.Color.Black
        Me._Text1_5.Location = New System.Drawing.Point(383, 129)
        Me._Text1_5.MaxLength = 0
        Me._Text1_5.Name = "_Text1_5"
        Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_5.Size = New System.Drawing.Size(53, 22)
        Me._Text1_5.TabIndex = 8
        Me._Text1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_4
        '
        Me._Text1_4.AcceptsReturn = True
        Me._Text1_4.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_4.ForeColor = System.Drawing.Color.Black
        Me._Text1_4.Location = New System.Drawing.Point(383, 101)
        Me._Text1_4.MaxLength = 0
        Me._Text1_4.Name = "_Text1_4"
        Me._Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_4.Size = New System.Drawing.Size(53, 22)
        Me._Text1_4.TabIndex = 7
        Me._Text1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_3
        '
        Me._Text1_3.AcceptsReturn = True
        Me._Text1_3.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_3.ForeColor = System.Drawing.Color.Black
        Me._Text1_3.Location = New System.Drawing.Point(383, 73)
        Me._Text1_3.MaxLength = 0
        Me._Text1_3.Name = "_Text1_3"
        Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_3.Size = New System.Drawing.Size(53, 22)
        Me._Text1_3.TabIndex = 6
        Me._Text1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_2
        '
        Me._Text1_2.AcceptsReturn = True
        Me._Text1_2.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_2.ForeColor = System.Drawing.Color.Black
        Me._Text1_2.Location = New System.Drawing.Point(383, 45)
        Me._Text1_2.MaxLength = 0
        Me._Text1_2.Name = "_Text1_2"
        Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_2.Size = New System.Drawing.Size(53, 22)
        Me._Text1_2.TabIndex = 5
        Me._Text1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_1
        '
        Me._Text1_1.AcceptsReturn = True
        Me._Text1_1.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Text1_1.ForeColor = System.Drawing.Color.Black
        Me._Text1_1.Location = New System.Drawing.Point(383, 17)
        Me._Text1_1.MaxLength = 0
        Me._Text1_1.Name = "_Text1_1"
        Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_1.Size = New System.Drawing.Size(53, 22)
        Me._Text1_1.TabIndex = 4
        Me._Text1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(3, 216)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(257, 13)
        Me.Label12.TabIndex = 19
        Me.Label12.Tag = "8"
        Me.Label12.Text = "Tensione Ammissibile Sullo Strato di Imposta (Kn/m§)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(3, 188)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(194, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Tag = "241"
        Me.Label11.Text = "Quota Riferimento if Valori Nspt (cm)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(3, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(254, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Tag = "11"
        Me.Label6.Text = "Pressione Ammissibile Sub-Verticale (Kn/m§)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(3, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(242, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Tag = "21"
        Me.Label5.Text = "Spessore Strato Comprimibile Sotto Fondazione (Hc)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(144, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Tag = "10"
        Me.Label4.Text = "Valore Medio Nspt (Colpi/30cm)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(279, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Tag = "36"
        Me.Label3.Text = "Sovrac.Medio Conglom.Su Piano Fondaz. (Kn/m§)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(3, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(223, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Tag = "1"
        Me.Label2.Text = "Immorsamento Laterale Fondazione (cm)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(154, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Tag = "0"
        Me.Label1.Text = "Larghezza Fondazione (cm)"
        '
        'FG2
        '
        Me.FG2.BackColor = System.Drawing.Color.White
        Me.FG2.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FG2.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FG2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG2.Location = New System.Drawing.Point(784, 44)
        Me.FG2.Name = "FG2"
        Me.FG2.Rows.DefaultSize = 19
        Me.FG2.Size = New System.Drawing.Size(464, 426)
        Me.FG2.StyleInfo = resources.GetString("FG2.StyleInfo")
        Me.FG2.TabIndex = 1
        Me.C1ThemeController1.SetTheme(Me.FG2, "(default)")
        Me.FG2.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        '_Command1_2
        '
        Me._Command1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._Command1_2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Command1_2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Command1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Command1_2.Location = New System.Drawing.Point(616, 476)
        Me._Command1_2.Name = "_Command1_2"
        Me._Command1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_2.Size = New System.Drawing.Size(73, 23)
        Me._Command1_2.TabIndex = 31
        Me._Command1_2.Tag = "19"
        Me._Command1_2.Text = "&Annulla"
        Me._Command1_2.UseVisualStyleBackColor = False
        '
        '_Command1_1
        '
        Me._Command1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Command1_1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Command1_1.Location = New System.Drawing.Point(544, 476)
        Me._Command1_1.Name = "_Command1_1"
        Me._Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_1.Size = New System.Drawing.Size(66, 23)
        Me._Command1_1.TabIndex = 30
        Me._Command1_1.Tag = "342"
        Me._Command1_1.Text = "&Calcola"
        Me._Command1_1.UseVisualStyleBackColor = False
        '
        'CmdHelp
        '
        Me.CmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.CmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmdHelp.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdHelp.Location = New System.Drawing.Point(695, 476)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdHelp.Size = New System.Drawing.Size(52, 23)
        Me.CmdHelp.TabIndex = 32
        Me.CmdHelp.Text = "&?"
        Me.CmdHelp.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label13.Location = New System.Drawing.Point(12, 481)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(296, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Tag = "279"
        Me.Label13.Text = "Nota: Caricare i valori con pressione Ammissibile Sub-Verticale"
        '
        'lblmetodo_panel
        '
        Me.lblmetodo_panel.BackColor = System.Drawing.Color.Gainsboro
        Me.lblmetodo_panel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblmetodo_panel.ForeColor = System.Drawing.Color.Black
        Me.lblmetodo_panel.Location = New System.Drawing.Point(274, 12)
        Me.lblmetodo_panel.Name = "lblmetodo_panel"
        Me.lblmetodo_panel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmetodo_panel.Size = New System.Drawing.Size(501, 19)
        Me.lblmetodo_panel.TabIndex = 0
        Me.lblmetodo_panel.Tag = "903"
        Me.lblmetodo_panel.Text = "Terzaghi-Peck"
        Me.lblmetodo_panel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelPortanza
        '
        Me.PanelPortanza.Controls.Add(Me.Frame1)
        Me.PanelPortanza.Controls.Add(Me.Frame2)
        Me.PanelPortanza.Location = New System.Drawing.Point(277, 38)
        Me.PanelPortanza.Name = "PanelPortanza"
        Me.PanelPortanza.Size = New System.Drawing.Size(470, 432)
        Me.PanelPortanza.TabIndex = 38
        '
        'FRM_PortanzaFondazSup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me._Command1_2
        Me.ClientSize = New System.Drawing.Size(755, 508)
        Me.Controls.Add(Me.PanelPortanza)
        Me.Controls.Add(Me.Trv)
        Me.Controls.Add(Me.FG2)
        Me.Controls.Add(Me._Command1_2)
        Me.Controls.Add(Me._Command1_1)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblmetodo_panel)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(10, 8)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_PortanzaFondazSup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1001"
        Me.Text = "Terzaghi-Peck"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPortanza.ResumeLayout(False)
        Me.PanelPortanza.PerformLayout()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelPortanza As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
#End Region
End Class
