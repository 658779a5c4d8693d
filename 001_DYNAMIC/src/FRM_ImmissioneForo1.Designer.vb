<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_ImmissioneForo1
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
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents FG3 As C1.Win.FlexGrid.C1FlexGrid
	Public WithEvents FGStrati As C1.Win.FlexGrid.C1FlexGrid
	Public WithEvents _CmdHelp_0 As System.Windows.Forms.Button
	Public WithEvents cmdok As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_ImmissioneForo1))
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.FG3 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.FGStrati = New C1.Win.FlexGrid.C1FlexGrid()
        Me._CmdHelp_0 = New System.Windows.Forms.Button()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.FG3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FGStrati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Check1
        '
        Me.Check1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Check1.AutoSize = True
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(203, 404)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(155, 18)
        Me.Check1.TabIndex = 2
        Me.Check1.Tag = "514"
        Me.Check1.Text = "Bonifica dei valori di Gamma"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'FG3
        '
        Me.FG3.BackColor = System.Drawing.Color.White
        Me.FG3.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FG3.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.FG3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FG3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG3.Location = New System.Drawing.Point(3, 3)
        Me.FG3.Name = "FG3"
        Me.FG3.Rows.Count = 100
        Me.FG3.Rows.DefaultSize = 19
        Me.FG3.Size = New System.Drawing.Size(194, 395)
        Me.FG3.StyleInfo = resources.GetString("FG3.StyleInfo")
        Me.FG3.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.FG3, "(default)")
        Me.FG3.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'FGStrati
        '
        Me.FGStrati.BackColor = System.Drawing.Color.White
        Me.FGStrati.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FGStrati.ColumnInfo = "13,1,0,0,0,105,Columns:"
        Me.FGStrati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FGStrati.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FGStrati.Location = New System.Drawing.Point(203, 3)
        Me.FGStrati.Name = "FGStrati"
        Me.FGStrati.Rows.DefaultSize = 19
        Me.FGStrati.Size = New System.Drawing.Size(578, 395)
        Me.FGStrati.StyleInfo = resources.GetString("FGStrati.StyleInfo")
        Me.FGStrati.TabIndex = 1
        Me.C1ThemeController1.SetTheme(Me.FGStrati, "(default)")
        Me.FGStrati.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        '_CmdHelp_0
        '
        Me._CmdHelp_0.BackColor = System.Drawing.SystemColors.Control
        Me._CmdHelp_0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._CmdHelp_0.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._CmdHelp_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CmdHelp_0.Location = New System.Drawing.Point(523, 3)
        Me._CmdHelp_0.Name = "_CmdHelp_0"
        Me._CmdHelp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CmdHelp_0.Size = New System.Drawing.Size(52, 23)
        Me._CmdHelp_0.TabIndex = 3
        Me._CmdHelp_0.Text = "?"
        Me._CmdHelp_0.UseVisualStyleBackColor = False
        '
        'cmdok
        '
        Me.cmdok.BackColor = System.Drawing.SystemColors.Control
        Me.cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdok.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdok.Location = New System.Drawing.Point(437, 3)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdok.Size = New System.Drawing.Size(80, 23)
        Me.cmdok.TabIndex = 4
        Me.cmdok.Tag = "900"
        Me.cmdok.Text = "OK"
        Me.cmdok.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(3, 406)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FGStrati, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Check1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FG3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(784, 461)
        Me.TableLayoutPanel1.TabIndex = 6
        Me.C1ThemeController1.SetTheme(Me.TableLayoutPanel1, "(none)")
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me._CmdHelp_0)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdok)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(203, 428)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(578, 30)
        Me.FlowLayoutPanel1.TabIndex = 6
        Me.C1ThemeController1.SetTheme(Me.FlowLayoutPanel1, "(none)")
        '
        'FRM_ImmissioneForo1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 500)
        Me.Name = "FRM_ImmissioneForo1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "213"
        Me.Text = "Immissione Prove Penivetriche con foro"
        CType(Me.FG3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FGStrati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
#End Region
End Class
