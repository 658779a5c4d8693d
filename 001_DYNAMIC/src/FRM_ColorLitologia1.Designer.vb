<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_ColorLitologia1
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
	Public WithEvents cmdannulla As System.Windows.Forms.Button
	Public WithEvents cmdok As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_ColorLitologia1))
        Me.cmdannulla = New System.Windows.Forms.Button
        Me.cmdok = New System.Windows.Forms.Button
        Me.FG3_1 = New C1.Win.FlexGrid.C1FlexGrid
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.FG3_2 = New C1.Win.FlexGrid.C1FlexGrid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.FG3_3 = New C1.Win.FlexGrid.C1FlexGrid
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController
        CType(Me.FG3_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.FG3_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.FG3_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdannulla
        '
        Me.cmdannulla.BackColor = System.Drawing.SystemColors.Control
        Me.cmdannulla.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdannulla.Font = New System.Drawing.Font(TRt(30592), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdannulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdannulla.Location = New System.Drawing.Point(409, 283)
        Me.cmdannulla.Name = TRt(30613)
        Me.cmdannulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdannulla.Size = New System.Drawing.Size(79, 23)
        Me.cmdannulla.TabIndex = 1
        Me.cmdannulla.Tag = TRt(30634)
        Me.cmdannulla.Text = TRt(30200)
        Me.cmdannulla.UseVisualStyleBackColor = False
        '
        'cmdok
        '
        Me.cmdok.BackColor = System.Drawing.SystemColors.Control
        Me.cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdok.Font = New System.Drawing.Font(TRt(30592), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdok.Location = New System.Drawing.Point(322, 283)
        Me.cmdok.Name = TRt(31358)
        Me.cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdok.Size = New System.Drawing.Size(80, 23)
        Me.cmdok.TabIndex = 0
        Me.cmdok.Tag = TRt(30777)
        Me.cmdok.Text = TRt(31744)
        Me.cmdok.UseVisualStyleBackColor = False
        '
        'FG3_1
        '
        Me.FG3_1.BackColor = System.Drawing.Color.White
        Me.FG3_1.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FG3_1.ColumnInfo = TRt(31772)
        Me.FG3_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FG3_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG3_1.Location = New System.Drawing.Point(5, 5)
        Me.FG3_1.Name = TRt(31793)
        Me.FG3_1.Rows.Count = 10
        Me.FG3_1.Rows.DefaultSize = 19
        Me.FG3_1.Size = New System.Drawing.Size(467, 233)
        Me.FG3_1.StyleInfo = resources.GetString(TRt(31819))
        Me.FG3_1.TabIndex = 6
        Me.C1ThemeController1.SetTheme(Me.FG3_1, TRt(24957))
        Me.FG3_1.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = TRt(26021)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(485, 269)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.FG3_1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = TRt(27167)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(477, 243)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = TRt(27154)
        Me.TabPage1.Text = TRt(27182)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FG3_2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = TRt(27174)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage2.Size = New System.Drawing.Size(477, 241)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = TRt(27197)
        Me.TabPage2.Text = TRt(27193)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FG3_2
        '
        Me.FG3_2.BackColor = System.Drawing.Color.White
        Me.FG3_2.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FG3_2.ColumnInfo = TRt(27214)
        Me.FG3_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FG3_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG3_2.Location = New System.Drawing.Point(5, 5)
        Me.FG3_2.Name = TRt(27242)
        Me.FG3_2.Rows.Count = 10
        Me.FG3_2.Rows.DefaultSize = 19
        Me.FG3_2.Size = New System.Drawing.Size(467, 231)
        Me.FG3_2.StyleInfo = resources.GetString(TRt(27236))
        Me.FG3_2.TabIndex = 7
        Me.C1ThemeController1.SetTheme(Me.FG3_2, TRt(24957))
        Me.FG3_2.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.FG3_3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = TRt(27252)
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(477, 241)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = TRt(27275)
        Me.TabPage3.Text = TRt(27271)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'FG3_3
        '
        Me.FG3_3.BackColor = System.Drawing.Color.White
        Me.FG3_3.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FG3_3.ColumnInfo = TRt(27293)
        Me.FG3_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FG3_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG3_3.Location = New System.Drawing.Point(5, 5)
        Me.FG3_3.Name = TRt(27321)
        Me.FG3_3.Rows.Count = 10
        Me.FG3_3.Rows.DefaultSize = 19
        Me.FG3_3.Size = New System.Drawing.Size(467, 231)
        Me.FG3_3.StyleInfo = resources.GetString(TRt(27315))
        Me.FG3_3.TabIndex = 7
        Me.C1ThemeController1.SetTheme(Me.FG3_3, TRt(24957))
        Me.FG3_3.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'FRM_ColorLitologia1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(501, 316)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdannulla)
        Me.Controls.Add(Me.cmdok)
        Me.Font = New System.Drawing.Font(TRt(27331), 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = TRt(27350)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = TRt(28249)
        Me.Text = TRt(28242)
        CType(Me.FG3_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FG3_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.FG3_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FG3_1 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents FG3_2 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents FG3_3 As C1.Win.FlexGrid.C1FlexGrid
	Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
#End Region 
End Class
