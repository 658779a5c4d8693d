<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class  FRM_OPZS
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Cmdok As System.Windows.Forms.Button
	Public WithEvents CmdApplica As System.Windows.Forms.Button
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents _Text1_12 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_9 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_10 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_11 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_8 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_6 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_7 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents _lbl_11 As System.Windows.Forms.Label
	Public WithEvents _lbl_10 As System.Windows.Forms.Label
	Public WithEvents _lbl_9 As System.Windows.Forms.Label
	Public WithEvents _lbl_8 As System.Windows.Forms.Label
	Public WithEvents _lbl_7 As System.Windows.Forms.Label
	Public WithEvents _lbl_6 As System.Windows.Forms.Label
	Public WithEvents _lbl_4 As System.Windows.Forms.Label
	Public WithEvents _lbl_3 As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lbl_1 As System.Windows.Forms.Label
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
	Public WithEvents _lbl_5 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
  Me.components = New System.ComponentModel.Container()
  Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
  Me.Cmdok = New System.Windows.Forms.Button
  Me.CmdApplica = New System.Windows.Forms.Button
  Me.Check1 = New System.Windows.Forms.CheckBox
  Me.Label1 = New System.Windows.Forms.Label
  Me.Frame1 = New System.Windows.Forms.GroupBox
  Me._Text1_12 = New System.Windows.Forms.TextBox
  Me._Text1_9 = New System.Windows.Forms.TextBox
  Me._Text1_10 = New System.Windows.Forms.TextBox
  Me._Text1_11 = New System.Windows.Forms.TextBox
  Me._Text1_8 = New System.Windows.Forms.TextBox
  Me._Text1_5 = New System.Windows.Forms.TextBox
  Me._Text1_6 = New System.Windows.Forms.TextBox
  Me._Text1_7 = New System.Windows.Forms.TextBox
  Me._Text1_4 = New System.Windows.Forms.TextBox
  Me._Text1_1 = New System.Windows.Forms.TextBox
  Me._Text1_2 = New System.Windows.Forms.TextBox
  Me._Text1_3 = New System.Windows.Forms.TextBox
  Me.Label4 = New System.Windows.Forms.Label
  Me._lbl_11 = New System.Windows.Forms.Label
  Me._lbl_10 = New System.Windows.Forms.Label
  Me._lbl_9 = New System.Windows.Forms.Label
  Me._lbl_8 = New System.Windows.Forms.Label
  Me._lbl_7 = New System.Windows.Forms.Label
  Me._lbl_6 = New System.Windows.Forms.Label
  Me._lbl_4 = New System.Windows.Forms.Label
  Me._lbl_3 = New System.Windows.Forms.Label
  Me._lbl_2 = New System.Windows.Forms.Label
  Me._lbl_1 = New System.Windows.Forms.Label
  Me._lbl_0 = New System.Windows.Forms.Label
  Me._lbl_5 = New System.Windows.Forms.Label
  Me.Frame1.SuspendLayout()
  Me.SuspendLayout()
  '
  'Cmdok
  '
  Me.Cmdok.BackColor = System.Drawing.SystemColors.Control
  Me.Cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.Cmdok.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me.Cmdok.ForeColor = System.Drawing.SystemColors.ControlText
  Me.Cmdok.Location = New System.Drawing.Point(257, 210)
  Me.Cmdok.Name = ax.ir(26176)
  Me.Cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.Cmdok.Size = New System.Drawing.Size(75, 23)
  Me.Cmdok.TabIndex = 29
  Me.Cmdok.Tag = ax.ir(27354)
  Me.Cmdok.Text = ax.ir(27362)
  Me.Cmdok.UseVisualStyleBackColor = False
  '
  'CmdApplica
  '
  Me.CmdApplica.BackColor = System.Drawing.SystemColors.Control
  Me.CmdApplica.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.CmdApplica.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me.CmdApplica.ForeColor = System.Drawing.SystemColors.ControlText
  Me.CmdApplica.Location = New System.Drawing.Point(176, 210)
  Me.CmdApplica.Name = ax.ir(27662)
  Me.CmdApplica.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.CmdApplica.Size = New System.Drawing.Size(75, 23)
  Me.CmdApplica.TabIndex = 28
  Me.CmdApplica.Text = ax.ir(27672)
  Me.CmdApplica.UseVisualStyleBackColor = False
  '
  'Check1
  '
  Me.Check1.AutoSize = True
  Me.Check1.BackColor = System.Drawing.SystemColors.Control
  Me.Check1.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.Check1.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
  Me.Check1.Location = New System.Drawing.Point(8, 214)
  Me.Check1.Name = ax.ir(27700)
  Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.Check1.Size = New System.Drawing.Size(126, 18)
  Me.Check1.TabIndex = 13
  Me.Check1.Text = ax.ir(27717)
  Me.Check1.UseVisualStyleBackColor = False
  '
  'Label1
  '
  Me.Label1.BackColor = System.Drawing.SystemColors.Window
  Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
  Me.Label1.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
  Me.Label1.Location = New System.Drawing.Point(8, 5)
  Me.Label1.Name = ax.ir(27766)
  Me.Label1.Padding = New System.Windows.Forms.Padding(5)
  Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.Label1.Size = New System.Drawing.Size(324, 55)
  Me.Label1.TabIndex = 27
  Me.Label1.Text = ax.ir(27797)
  Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
  '
  'Frame1
  '
  Me.Frame1.BackColor = System.Drawing.SystemColors.Control
  Me.Frame1.Controls.Add(Me._Text1_12)
  Me.Frame1.Controls.Add(Me._Text1_9)
  Me.Frame1.Controls.Add(Me._Text1_10)
  Me.Frame1.Controls.Add(Me._Text1_11)
  Me.Frame1.Controls.Add(Me._Text1_8)
  Me.Frame1.Controls.Add(Me._Text1_5)
  Me.Frame1.Controls.Add(Me._Text1_6)
  Me.Frame1.Controls.Add(Me._Text1_7)
  Me.Frame1.Controls.Add(Me._Text1_4)
  Me.Frame1.Controls.Add(Me._Text1_1)
  Me.Frame1.Controls.Add(Me._Text1_2)
  Me.Frame1.Controls.Add(Me._Text1_3)
  Me.Frame1.Controls.Add(Me.Label4)
  Me.Frame1.Controls.Add(Me._lbl_11)
  Me.Frame1.Controls.Add(Me._lbl_10)
  Me.Frame1.Controls.Add(Me._lbl_9)
  Me.Frame1.Controls.Add(Me._lbl_8)
  Me.Frame1.Controls.Add(Me._lbl_7)
  Me.Frame1.Controls.Add(Me._lbl_6)
  Me.Frame1.Controls.Add(Me._lbl_4)
  Me.Frame1.Controls.Add(Me._lbl_3)
  Me.Frame1.Controls.Add(Me._lbl_2)
  Me.Frame1.Controls.Add(Me._lbl_1)
  Me.Frame1.Controls.Add(Me._lbl_0)
  Me.Frame1.Controls.Add(Me._lbl_5)
  Me.Frame1.Font = New System.Drawing.Font(ax.ir(27920), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
  Me.Frame1.Location = New System.Drawing.Point(8, 63)
  Me.Frame1.Name = ax.ir(27993)
  Me.Frame1.Padding = New System.Windows.Forms.Padding(5)
  Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.Frame1.Size = New System.Drawing.Size(324, 141)
  Me.Frame1.TabIndex = 0
  Me.Frame1.TabStop = False
  '
  '_Text1_12
  '
  Me._Text1_12.AcceptsReturn = True
  Me._Text1_12.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_12.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_12.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_12.ForeColor = System.Drawing.Color.Black
  Me._Text1_12.Location = New System.Drawing.Point(268, 106)
  Me._Text1_12.MaxLength = 0
  Me._Text1_12.Name = ax.ir(28021)
  Me._Text1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_12.Size = New System.Drawing.Size(46, 22)
  Me._Text1_12.TabIndex = 12
  '
  '_Text1_9
  '
  Me._Text1_9.AcceptsReturn = True
  Me._Text1_9.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_9.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_9.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_9.ForeColor = System.Drawing.Color.Black
  Me._Text1_9.Location = New System.Drawing.Point(268, 22)
  Me._Text1_9.MaxLength = 0
  Me._Text1_9.Name = ax.ir(28034)
  Me._Text1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_9.Size = New System.Drawing.Size(46, 22)
  Me._Text1_9.TabIndex = 9
  '
  '_Text1_10
  '
  Me._Text1_10.AcceptsReturn = True
  Me._Text1_10.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_10.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_10.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_10.ForeColor = System.Drawing.Color.Black
  Me._Text1_10.Location = New System.Drawing.Point(268, 50)
  Me._Text1_10.MaxLength = 0
  Me._Text1_10.Name = ax.ir(4869)
  Me._Text1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_10.Size = New System.Drawing.Size(46, 22)
  Me._Text1_10.TabIndex = 10
  '
  '_Text1_11
  '
  Me._Text1_11.AcceptsReturn = True
  Me._Text1_11.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_11.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_11.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_11.ForeColor = System.Drawing.Color.Black
  Me._Text1_11.Location = New System.Drawing.Point(268, 78)
  Me._Text1_11.MaxLength = 0
  Me._Text1_11.Name = ax.ir(4891)
  Me._Text1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_11.Size = New System.Drawing.Size(46, 22)
  Me._Text1_11.TabIndex = 11
  '
  '_Text1_8
  '
  Me._Text1_8.AcceptsReturn = True
  Me._Text1_8.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_8.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_8.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_8.ForeColor = System.Drawing.Color.Black
  Me._Text1_8.Location = New System.Drawing.Point(144, 106)
  Me._Text1_8.MaxLength = 0
  Me._Text1_8.Name = ax.ir(4906)
  Me._Text1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_8.Size = New System.Drawing.Size(46, 22)
  Me._Text1_8.TabIndex = 8
  '
  '_Text1_5
  '
  Me._Text1_5.AcceptsReturn = True
  Me._Text1_5.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_5.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_5.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_5.ForeColor = System.Drawing.Color.Black
  Me._Text1_5.Location = New System.Drawing.Point(144, 22)
  Me._Text1_5.MaxLength = 0
  Me._Text1_5.Name = ax.ir(4929)
  Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_5.Size = New System.Drawing.Size(46, 22)
  Me._Text1_5.TabIndex = 5
  '
  '_Text1_6
  '
  Me._Text1_6.AcceptsReturn = True
  Me._Text1_6.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_6.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_6.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_6.ForeColor = System.Drawing.Color.Black
  Me._Text1_6.Location = New System.Drawing.Point(144, 50)
  Me._Text1_6.MaxLength = 0
  Me._Text1_6.Name = ax.ir(4968)
  Me._Text1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_6.Size = New System.Drawing.Size(46, 22)
  Me._Text1_6.TabIndex = 6
  '
  '_Text1_7
  '
  Me._Text1_7.AcceptsReturn = True
  Me._Text1_7.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_7.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_7.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_7.ForeColor = System.Drawing.Color.Black
  Me._Text1_7.Location = New System.Drawing.Point(144, 78)
  Me._Text1_7.MaxLength = 0
  Me._Text1_7.Name = ax.ir(4982)
  Me._Text1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_7.Size = New System.Drawing.Size(46, 22)
  Me._Text1_7.TabIndex = 7
  '
  '_Text1_4
  '
  Me._Text1_4.AcceptsReturn = True
  Me._Text1_4.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_4.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_4.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_4.ForeColor = System.Drawing.Color.Black
  Me._Text1_4.Location = New System.Drawing.Point(31, 106)
  Me._Text1_4.MaxLength = 0
  Me._Text1_4.Name = ax.ir(5023)
  Me._Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_4.Size = New System.Drawing.Size(46, 22)
  Me._Text1_4.TabIndex = 4
  '
  '_Text1_1
  '
  Me._Text1_1.AcceptsReturn = True
  Me._Text1_1.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_1.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_1.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_1.ForeColor = System.Drawing.Color.Black
  Me._Text1_1.Location = New System.Drawing.Point(31, 22)
  Me._Text1_1.MaxLength = 0
  Me._Text1_1.Name = ax.ir(5053)
  Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_1.Size = New System.Drawing.Size(46, 22)
  Me._Text1_1.TabIndex = 1
  '
  '_Text1_2
  '
  Me._Text1_2.AcceptsReturn = True
  Me._Text1_2.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_2.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_2.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_2.ForeColor = System.Drawing.Color.Black
  Me._Text1_2.Location = New System.Drawing.Point(31, 50)
  Me._Text1_2.MaxLength = 0
  Me._Text1_2.Name = ax.ir(5932)
  Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_2.Size = New System.Drawing.Size(46, 22)
  Me._Text1_2.TabIndex = 2
  '
  '_Text1_3
  '
  Me._Text1_3.AcceptsReturn = True
  Me._Text1_3.BackColor = System.Drawing.SystemColors.Window
  Me._Text1_3.Cursor = System.Windows.Forms.Cursors.IBeam
  Me._Text1_3.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._Text1_3.ForeColor = System.Drawing.Color.Black
  Me._Text1_3.Location = New System.Drawing.Point(31, 78)
  Me._Text1_3.MaxLength = 0
  Me._Text1_3.Name = ax.ir(5938)
  Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._Text1_3.Size = New System.Drawing.Size(46, 22)
  Me._Text1_3.TabIndex = 3
  '
  'Label4
  '
  Me.Label4.BackColor = System.Drawing.Color.Gainsboro
  Me.Label4.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me.Label4.ForeColor = System.Drawing.Color.Black
  Me.Label4.Location = New System.Drawing.Point(0, 0)
  Me.Label4.Name = ax.ir(5953)
  Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.Label4.Size = New System.Drawing.Size(325, 16)
  Me.Label4.TabIndex = 30
  Me.Label4.Tag = ax.ir(5975)
  Me.Label4.Text = ax.ir(5985)
  '
  '_lbl_11
  '
  Me._lbl_11.AutoSize = True
  Me._lbl_11.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_11.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_11.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_11.Location = New System.Drawing.Point(239, 81)
  Me._lbl_11.Name = ax.ir(6021)
  Me._lbl_11.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_11.Size = New System.Drawing.Size(23, 13)
  Me._lbl_11.TabIndex = 25
  Me._lbl_11.Text = ax.ir(7230)
  '
  '_lbl_10
  '
  Me._lbl_10.AutoSize = True
  Me._lbl_10.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_10.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_10.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_10.Location = New System.Drawing.Point(239, 53)
  Me._lbl_10.Name = ax.ir(902)
  Me._lbl_10.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_10.Size = New System.Drawing.Size(23, 13)
  Me._lbl_10.TabIndex = 24
  Me._lbl_10.Text = ax.ir(922)
  '
  '_lbl_9
  '
  Me._lbl_9.AutoSize = True
  Me._lbl_9.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_9.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_9.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_9.Location = New System.Drawing.Point(245, 25)
  Me._lbl_9.Name = ax.ir(928)
  Me._lbl_9.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_9.Size = New System.Drawing.Size(17, 13)
  Me._lbl_9.TabIndex = 23
  Me._lbl_9.Text = ax.ir(953)
  '
  '_lbl_8
  '
  Me._lbl_8.AutoSize = True
  Me._lbl_8.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_8.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_8.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_8.Location = New System.Drawing.Point(239, 109)
  Me._lbl_8.Name = ax.ir(27)
  Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_8.Size = New System.Drawing.Size(23, 13)
  Me._lbl_8.TabIndex = 22
  Me._lbl_8.Text = ax.ir(106)
  '
  '_lbl_7
  '
  Me._lbl_7.AutoSize = True
  Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_7.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_7.Location = New System.Drawing.Point(121, 81)
  Me._lbl_7.Name = ax.ir(101)
  Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_7.Size = New System.Drawing.Size(17, 13)
  Me._lbl_7.TabIndex = 21
  Me._lbl_7.Text = ax.ir(333)
  '
  '_lbl_6
  '
  Me._lbl_6.AutoSize = True
  Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_6.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_6.Location = New System.Drawing.Point(121, 53)
  Me._lbl_6.Name = ax.ir(349)
  Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_6.Size = New System.Drawing.Size(17, 13)
  Me._lbl_6.TabIndex = 20
  Me._lbl_6.Text = ax.ir(379)
  '
  '_lbl_4
  '
  Me._lbl_4.AutoSize = True
  Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_4.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_4.Location = New System.Drawing.Point(121, 25)
  Me._lbl_4.Name = ax.ir(397)
  Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_4.Size = New System.Drawing.Size(17, 13)
  Me._lbl_4.TabIndex = 19
  Me._lbl_4.Text = ax.ir(412)
  '
  '_lbl_3
  '
  Me._lbl_3.AutoSize = True
  Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_3.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_3.Location = New System.Drawing.Point(121, 109)
  Me._lbl_3.Name = ax.ir(437)
  Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_3.Size = New System.Drawing.Size(17, 13)
  Me._lbl_3.TabIndex = 18
  Me._lbl_3.Text = ax.ir(490)
  '
  '_lbl_2
  '
  Me._lbl_2.AutoSize = True
  Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_2.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_2.Location = New System.Drawing.Point(8, 81)
  Me._lbl_2.Name = ax.ir(1543)
  Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_2.Size = New System.Drawing.Size(17, 13)
  Me._lbl_2.TabIndex = 17
  Me._lbl_2.Text = ax.ir(3838)
  '
  '_lbl_1
  '
  Me._lbl_1.AutoSize = True
  Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_1.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_1.Location = New System.Drawing.Point(8, 53)
  Me._lbl_1.Name = ax.ir(3868)
  Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_1.Size = New System.Drawing.Size(17, 13)
  Me._lbl_1.TabIndex = 16
  Me._lbl_1.Text = ax.ir(3895)
  '
  '_lbl_0
  '
  Me._lbl_0.AutoSize = True
  Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_0.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_0.Location = New System.Drawing.Point(8, 25)
  Me._lbl_0.Name = ax.ir(3925)
  Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_0.Size = New System.Drawing.Size(17, 13)
  Me._lbl_0.TabIndex = 15
  Me._lbl_0.Text = ax.ir(3952)
  '
  '_lbl_5
  '
  Me._lbl_5.AutoSize = True
  Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
  Me._lbl_5.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
  Me._lbl_5.Location = New System.Drawing.Point(8, 109)
  Me._lbl_5.Name = ax.ir(13331)
  Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me._lbl_5.Size = New System.Drawing.Size(17, 13)
  Me._lbl_5.TabIndex = 14
  Me._lbl_5.Text = ax.ir(13362)
  '
  'FRM_OPZS
  '
  Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.BackColor = System.Drawing.SystemColors.Control
  Me.ClientSize = New System.Drawing.Size(344, 242)
  Me.Controls.Add(Me.Label1)
  Me.Controls.Add(Me.Cmdok)
  Me.Controls.Add(Me.CmdApplica)
  Me.Controls.Add(Me.Check1)
  Me.Controls.Add(Me.Frame1)
  Me.Font = New System.Drawing.Font(ax.ir(26112), 8.25!)
  Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
  Me.Location = New System.Drawing.Point(3, 29)
  Me.MaximizeBox = False
  Me.MinimizeBox = False
  Me.Name = ax.ir(13422)
  Me.Padding = New System.Windows.Forms.Padding(5)
  Me.RightToLeft = System.Windows.Forms.RightToLeft.No
  Me.ShowInTaskbar = False
  Me.Text = ax.ir(13432)
  Me.Frame1.ResumeLayout(False)
  Me.Frame1.PerformLayout()
  Me.ResumeLayout(False)
  Me.PerformLayout()

End Sub
#End Region 
End Class
