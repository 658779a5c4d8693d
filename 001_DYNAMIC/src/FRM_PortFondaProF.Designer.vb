<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_PortFondaProF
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
	Public WithEvents _Text1_6 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_7 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_8 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
	Public WithEvents _lbl_4 As System.Windows.Forms.Label
	Public WithEvents _lbl_6 As System.Windows.Forms.Label
	Public WithEvents _lbl_7 As System.Windows.Forms.Label
	Public WithEvents _lbl_5 As System.Windows.Forms.Label
	Public WithEvents _lbl_3 As System.Windows.Forms.Label
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
	Public WithEvents _lbl_1 As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lab_3 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents cmdok As System.Windows.Forms.Button
	Public WithEvents CmdHelp As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me._Text1_6 = New System.Windows.Forms.TextBox
		Me._Text1_7 = New System.Windows.Forms.TextBox
		Me._Text1_8 = New System.Windows.Forms.TextBox
		Me._Text1_5 = New System.Windows.Forms.TextBox
		Me._Text1_4 = New System.Windows.Forms.TextBox
		Me._Text1_0 = New System.Windows.Forms.TextBox
		Me._Text1_3 = New System.Windows.Forms.TextBox
		Me._Text1_2 = New System.Windows.Forms.TextBox
		Me._Text1_1 = New System.Windows.Forms.TextBox
		Me._lbl_4 = New System.Windows.Forms.Label
		Me._lbl_6 = New System.Windows.Forms.Label
		Me._lbl_7 = New System.Windows.Forms.Label
		Me._lbl_5 = New System.Windows.Forms.Label
		Me._lbl_3 = New System.Windows.Forms.Label
		Me._lbl_0 = New System.Windows.Forms.Label
		Me._lbl_1 = New System.Windows.Forms.Label
		Me._lbl_2 = New System.Windows.Forms.Label
		Me._lab_3 = New System.Windows.Forms.Label
		Me.Command1 = New System.Windows.Forms.Button
		Me.cmdok = New System.Windows.Forms.Button
		Me.CmdHelp = New System.Windows.Forms.Button
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(_Text1_6)
		Me.Frame1.Controls.Add(_Text1_7)
		Me.Frame1.Controls.Add(_Text1_8)
		Me.Frame1.Controls.Add(_Text1_5)
		Me.Frame1.Controls.Add(_Text1_4)
		Me.Frame1.Controls.Add(_Text1_0)
		Me.Frame1.Controls.Add(_Text1_3)
		Me.Frame1.Controls.Add(_Text1_2)
		Me.Frame1.Controls.Add(_Text1_1)
		Me.Frame1.Controls.Add(_lbl_4)
		Me.Frame1.Controls.Add(_lbl_6)
		Me.Frame1.Controls.Add(_lbl_7)
		Me.Frame1.Controls.Add(_lbl_5)
		Me.Frame1.Controls.Add(_lbl_3)
		Me.Frame1.Controls.Add(_lbl_0)
		Me.Frame1.Controls.Add(_lbl_1)
		Me.Frame1.Controls.Add(_lbl_2)
		Me.Frame1.Controls.Add(_lab_3)
		Me.Frame1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Frame1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(340, 285)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me._Text1_6.AcceptsReturn = True
		Me._Text1_6.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_6.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_6.ForeColor = System.Drawing.Color.Black
		Me._Text1_6.Location = New System.Drawing.Point(269, 124)
		Me._Text1_6.MaxLength = 0
		Me._Text1_6.Name = "_Text1_6"
		Me._Text1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_6.Size = New System.Drawing.Size(62, 23)
		Me._Text1_6.TabIndex = 5
		Me._Text1_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_7.AcceptsReturn = True
		Me._Text1_7.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_7.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_7.ForeColor = System.Drawing.Color.Black
		Me._Text1_7.Location = New System.Drawing.Point(269, 153)
		Me._Text1_7.MaxLength = 0
		Me._Text1_7.Name = "_Text1_7"
		Me._Text1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_7.Size = New System.Drawing.Size(62, 23)
		Me._Text1_7.TabIndex = 6
		Me._Text1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_8.AcceptsReturn = True
		Me._Text1_8.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me._Text1_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_8.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_8.ForeColor = System.Drawing.Color.Black
		Me._Text1_8.Location = New System.Drawing.Point(269, 248)
		Me._Text1_8.MaxLength = 0
		Me._Text1_8.Name = "_Text1_8"
		Me._Text1_8.ReadOnly = True
		Me._Text1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_8.Size = New System.Drawing.Size(62, 23)
		Me._Text1_8.TabIndex = 9
		Me._Text1_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_5.AcceptsReturn = True
		Me._Text1_5.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me._Text1_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_5.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_5.ForeColor = System.Drawing.Color.Black
		Me._Text1_5.Location = New System.Drawing.Point(269, 221)
		Me._Text1_5.MaxLength = 0
		Me._Text1_5.Name = "_Text1_5"
		Me._Text1_5.ReadOnly = True
		Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_5.Size = New System.Drawing.Size(62, 23)
		Me._Text1_5.TabIndex = 8
		Me._Text1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_4.AcceptsReturn = True
		Me._Text1_4.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me._Text1_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_4.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_4.ForeColor = System.Drawing.Color.Black
		Me._Text1_4.Location = New System.Drawing.Point(269, 196)
		Me._Text1_4.MaxLength = 0
		Me._Text1_4.Name = "_Text1_4"
		Me._Text1_4.ReadOnly = True
		Me._Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_4.Size = New System.Drawing.Size(62, 23)
		Me._Text1_4.TabIndex = 7
		Me._Text1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_0.AcceptsReturn = True
		Me._Text1_0.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_0.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_0.ForeColor = System.Drawing.Color.Black
		Me._Text1_0.Location = New System.Drawing.Point(268, 16)
		Me._Text1_0.MaxLength = 0
		Me._Text1_0.Name = "_Text1_0"
		Me._Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_0.Size = New System.Drawing.Size(62, 23)
		Me._Text1_0.TabIndex = 1
		Me._Text1_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_3.AcceptsReturn = True
		Me._Text1_3.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_3.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_3.ForeColor = System.Drawing.Color.Black
		Me._Text1_3.Location = New System.Drawing.Point(269, 98)
		Me._Text1_3.MaxLength = 0
		Me._Text1_3.Name = "_Text1_3"
		Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_3.Size = New System.Drawing.Size(62, 23)
		Me._Text1_3.TabIndex = 4
		Me._Text1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_2.AcceptsReturn = True
		Me._Text1_2.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_2.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_2.ForeColor = System.Drawing.Color.Black
		Me._Text1_2.Location = New System.Drawing.Point(269, 71)
		Me._Text1_2.MaxLength = 0
		Me._Text1_2.Name = "_Text1_2"
		Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_2.Size = New System.Drawing.Size(62, 23)
		Me._Text1_2.TabIndex = 3
		Me._Text1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Text1_1.AcceptsReturn = True
		Me._Text1_1.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text1_1.ForeColor = System.Drawing.Color.Black
		Me._Text1_1.Location = New System.Drawing.Point(269, 44)
		Me._Text1_1.MaxLength = 0
		Me._Text1_1.Name = "_Text1_1"
		Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_1.Size = New System.Drawing.Size(62, 23)
		Me._Text1_1.TabIndex = 2
		Me._Text1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lbl_4.AutoSize = True
		Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_4.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_4.Location = New System.Drawing.Point(12, 161)
		Me._lbl_4.Name = "_lbl_4"
		Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_4.Size = New System.Drawing.Size(231, 15)
		Me._lbl_4.TabIndex = 6
		Me._lbl_4.Tag = "8978"
		Me._lbl_4.Text = "Fattore adimensionato con punta per sabbia"
		Me._lbl_6.AutoSize = True
		Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_6.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_6.Location = New System.Drawing.Point(12, 132)
		Me._lbl_6.Name = "_lbl_6"
		Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_6.Size = New System.Drawing.Size(217, 15)
		Me._lbl_6.TabIndex = 5
		Me._lbl_6.Tag = "8977"
		Me._lbl_6.Text = "Fattore adimensionato con punta per argille"
		Me._lbl_7.AutoSize = True
		Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_7.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_7.Location = New System.Drawing.Point(12, 256)
		Me._lbl_7.Name = "_lbl_7"
		Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_7.Size = New System.Drawing.Size(157, 15)
		Me._lbl_7.TabIndex = 9
		Me._lbl_7.Tag = "8980"
		Me._lbl_7.Text = "Portanza Ammissibile (kN)"
		Me._lbl_5.AutoSize = True
		Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_5.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_5.Location = New System.Drawing.Point(12, 204)
		Me._lbl_5.Name = "_lbl_5"
		Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_5.Size = New System.Drawing.Size(157, 15)
		Me._lbl_5.TabIndex = 7
		Me._lbl_5.Tag = "8974"
		Me._lbl_5.Text = "Portanza Laterale (kN)"
		Me._lbl_3.AutoSize = True
		Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_3.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_3.Location = New System.Drawing.Point(12, 229)
		Me._lbl_3.Name = "_lbl_3"
		Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_3.Size = New System.Drawing.Size(163, 15)
		Me._lbl_3.TabIndex = 8
		Me._lbl_3.Tag = "8979"
		Me._lbl_3.Text = "Portanza in Punta (kN)"
		Me._lbl_0.AutoSize = True
		Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_0.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_0.Location = New System.Drawing.Point(12, 52)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(122, 15)
		Me._lbl_0.TabIndex = 11
		Me._lbl_0.Tag = "8973"
		Me._lbl_0.Text = "Lunghezza fondazione (m)"
		Me._lbl_1.AutoSize = True
		Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_1.Location = New System.Drawing.Point(12, 79)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(125, 15)
		Me._lbl_1.TabIndex = 12
		Me._lbl_1.Tag = "8972"
		Me._lbl_1.Text = "Numero di colpi in punta:"
		Me._lbl_2.AutoSize = True
		Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_2.Location = New System.Drawing.Point(12, 106)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(108, 15)
		Me._lbl_2.TabIndex = 4
		Me._lbl_2.Tag = "7851"
		Me._lbl_2.Text = "Numero colpi lateralei:"
		Me._lab_3.AutoSize = True
		Me._lab_3.BackColor = System.Drawing.SystemColors.Control
		Me._lab_3.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lab_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lab_3.Location = New System.Drawing.Point(12, 25)
		Me._lab_3.Name = "_lab_3"
		Me._lab_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lab_3.Size = New System.Drawing.Size(118, 15)
		Me._lab_3.TabIndex = 10
		Me._lab_3.Tag = "511"
		Me._lab_3.Text = "Diametro Fondazione:"
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Command1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Command1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(220, 302)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(67, 23)
		Me.Command1.TabIndex = 1
		Me.Command1.Tag = "3001"
		Me.Command1.Text = "Annulla"
		Me.Command1.UseVisualStyleBackColor = False
		Me.cmdok.BackColor = System.Drawing.SystemColors.Control
		Me.cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdok.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdok.Location = New System.Drawing.Point(148, 302)
		Me.cmdok.Name = "cmdok"
		Me.cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdok.Size = New System.Drawing.Size(67, 23)
		Me.cmdok.TabIndex = 0
		Me.cmdok.Tag = "1"
		Me.cmdok.Text = "OK"
		Me.cmdok.UseVisualStyleBackColor = False
		Me.CmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.CmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdHelp.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdHelp.Location = New System.Drawing.Point(292, 302)
		Me.CmdHelp.Name = "CmdHelp"
		Me.CmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdHelp.Size = New System.Drawing.Size(47, 23)
		Me.CmdHelp.TabIndex = 2
		Me.CmdHelp.Text = "Help"
		Me.CmdHelp.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.Command1
		Me.ClientSize = New System.Drawing.Size(356, 338)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(Command1)
		Me.Controls.Add(cmdok)
		Me.Controls.Add(CmdHelp)
		Me.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FRM_PortFondaProF"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = "8981"
		Me.Text = "Portanza Fondazioni Profonde"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
