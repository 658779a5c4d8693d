Imports DYNAMIC
Namespace Global.RenbeRel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FRM_ACTIVATION
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        AddHandler Me.ChkProxy.CheckStateChanged, AddressOf Me.ChkProxy_CheckStateChanged
        AddHandler Me.BtnDeActive.Click, AddressOf Me.BtnDeActive_Click
        AddHandler Me.BtnActive.Click, AddressOf Me.BtnActive_Click
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents ChkProxy As System.Windows.Forms.CheckBox
    Public WithEvents TbEmail As System.Windows.Forms.TextBox
    Public WithEvents BtnDeActive As System.Windows.Forms.Button
    Public WithEvents BtnTrial As System.Windows.Forms.Button
    Public WithEvents btnCgeckUpdates As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents TBNameUser As System.Windows.Forms.TextBox
    Public WithEvents TBProxyAdress As System.Windows.Forms.TextBox
    Public WithEvents TBProxyPort As System.Windows.Forms.TextBox
    Public WithEvents TBProxyUser As System.Windows.Forms.TextBox
    Public WithEvents TBProxyPassword As System.Windows.Forms.TextBox
    Public WithEvents BtnActive As System.Windows.Forms.Button
    Public WithEvents TbLicense As System.Windows.Forms.TextBox
    Public WithEvents PushButton1 As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents LabelName As System.Windows.Forms.Label
    Public WithEvents LabelInfoX As System.Windows.Forms.Label
    Public WithEvents ImageOpen As System.Windows.Forms.PictureBox
    Public WithEvents ImgRegNoOk As System.Windows.Forms.PictureBox
    Public WithEvents ImgRegOk As System.Windows.Forms.PictureBox
    Public WithEvents ImgReg1 As System.Windows.Forms.PictureBox
    Public WithEvents ImgRegCloseWindow As System.Windows.Forms.PictureBox
    Public WithEvents AlphaImgCtl1 As System.Windows.Forms.PictureBox
    Public WithEvents ImageClose As System.Windows.Forms.PictureBox
    Public WithEvents LblCodiceArt As System.Windows.Forms.Label
    Public WithEvents LmblLogActivation As System.Windows.Forms.Label
    Public WithEvents LblNota As System.Windows.Forms.Label
    Public WithEvents LblSoftwareVersion As System.Windows.Forms.Label
    Public WithEvents LblSoftwareTitle As System.Windows.Forms.Label
    Public WithEvents LblLicensekey As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents LblMessage1 As System.Windows.Forms.Label
    Public WithEvents LblActivation As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_ACTIVATION))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkProxy = New System.Windows.Forms.CheckBox()
        Me.TbEmail = New System.Windows.Forms.TextBox()
        Me.BtnDeActive = New System.Windows.Forms.Button()
        Me.BtnTrial = New System.Windows.Forms.Button()
        Me.btnCgeckUpdates = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TBNameUser = New System.Windows.Forms.TextBox()
        Me.TBProxyAdress = New System.Windows.Forms.TextBox()
        Me.TBProxyPort = New System.Windows.Forms.TextBox()
        Me.TBProxyUser = New System.Windows.Forms.TextBox()
        Me.TBProxyPassword = New System.Windows.Forms.TextBox()
        Me.BtnActive = New System.Windows.Forms.Button()
        Me.TbLicense = New System.Windows.Forms.TextBox()
        Me.PushButton1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.LabelInfoX = New System.Windows.Forms.Label()
        Me.LblCodiceArt = New System.Windows.Forms.Label()
        Me.LmblLogActivation = New System.Windows.Forms.Label()
        Me.LblNota = New System.Windows.Forms.Label()
        Me.LblSoftwareVersion = New System.Windows.Forms.Label()
        Me.LblSoftwareTitle = New System.Windows.Forms.Label()
        Me.LblLicensekey = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblMessage1 = New System.Windows.Forms.Label()
        Me.LblActivation = New System.Windows.Forms.Label()
        Me.ImageOpen = New System.Windows.Forms.PictureBox()
        Me.ImgRegNoOk = New System.Windows.Forms.PictureBox()
        Me.ImgRegOk = New System.Windows.Forms.PictureBox()
        Me.ImgReg1 = New System.Windows.Forms.PictureBox()
        Me.ImgRegCloseWindow = New System.Windows.Forms.PictureBox()
        Me.AlphaImgCtl1 = New System.Windows.Forms.PictureBox()
        Me.ImageClose = New System.Windows.Forms.PictureBox()
        Me.CB_Licenza = New System.Windows.Forms.CheckBox()
        Me.LL_Licenza = New System.Windows.Forms.LinkLabel()
        CType(Me.ImageOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRegNoOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRegOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgReg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRegCloseWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlphaImgCtl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChkProxy
        '
        Me.ChkProxy.BackColor = System.Drawing.Color.Transparent
        Me.ChkProxy.Font = New System.Drawing.Font(ax.ir(75876), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkProxy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkProxy.Location = New System.Drawing.Point(220, 482)
        Me.ChkProxy.Name = ax.ir(119650)
        Me.ChkProxy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkProxy.Size = New System.Drawing.Size(19, 19)
        Me.ChkProxy.TabIndex = 21
        Me.ChkProxy.UseVisualStyleBackColor = False
        '
        'TbEmail
        '
        Me.TbEmail.AcceptsReturn = True
        Me.TbEmail.BackColor = System.Drawing.Color.White
        Me.TbEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TbEmail.Font = New System.Drawing.Font(ax.ir(119771), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.TbEmail.Location = New System.Drawing.Point(570, 270)
        Me.TbEmail.MaxLength = 0
        Me.TbEmail.Name = ax.ir(119780)
        Me.TbEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TbEmail.Size = New System.Drawing.Size(256, 26)
        Me.TbEmail.TabIndex = 2
        Me.TbEmail.Text = ax.ir(119804)
        '
        'BtnDeActive
        '
        Me.BtnDeActive.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDeActive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnDeActive.Font = New System.Drawing.Font(ax.ir(119771), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDeActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnDeActive.Location = New System.Drawing.Point(638, 421)
        Me.BtnDeActive.Name = ax.ir(118831)
        Me.BtnDeActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnDeActive.Size = New System.Drawing.Size(91, 31)
        Me.BtnDeActive.TabIndex = 8
        Me.BtnDeActive.Text = ax.ir(118819)
        Me.BtnDeActive.UseVisualStyleBackColor = False
        '
        'BtnTrial
        '
        Me.BtnTrial.BackColor = System.Drawing.SystemColors.Control
        Me.BtnTrial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnTrial.Font = New System.Drawing.Font(ax.ir(119771), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTrial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnTrial.Location = New System.Drawing.Point(735, 421)
        Me.BtnTrial.Name = ax.ir(118842)
        Me.BtnTrial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnTrial.Size = New System.Drawing.Size(91, 31)
        Me.BtnTrial.TabIndex = 9
        Me.BtnTrial.Text = ax.ir(118833)
        Me.BtnTrial.UseVisualStyleBackColor = False
        '
        'btnCgeckUpdates
        '
        Me.btnCgeckUpdates.BackColor = System.Drawing.SystemColors.Control
        Me.btnCgeckUpdates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCgeckUpdates.Font = New System.Drawing.Font(ax.ir(119771), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCgeckUpdates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCgeckUpdates.Location = New System.Drawing.Point(60, 450)
        Me.btnCgeckUpdates.Name = ax.ir(118856)
        Me.btnCgeckUpdates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCgeckUpdates.Size = New System.Drawing.Size(91, 31)
        Me.btnCgeckUpdates.TabIndex = 11
        Me.btnCgeckUpdates.Text = ax.ir(118893)
        Me.btnCgeckUpdates.UseVisualStyleBackColor = False
        Me.btnCgeckUpdates.Visible = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Font = New System.Drawing.Font(ax.ir(119771), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(735, 384)
        Me.btnClose.Name = ax.ir(118911)
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(91, 31)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = ax.ir(118902)
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'TBNameUser
        '
        Me.TBNameUser.AcceptsReturn = True
        Me.TBNameUser.BackColor = System.Drawing.Color.White
        Me.TBNameUser.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBNameUser.Font = New System.Drawing.Font(ax.ir(119771), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBNameUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.TBNameUser.Location = New System.Drawing.Point(220, 270)
        Me.TBNameUser.MaxLength = 0
        Me.TBNameUser.Name = ax.ir(118896)
        Me.TBNameUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBNameUser.Size = New System.Drawing.Size(336, 26)
        Me.TBNameUser.TabIndex = 15
        Me.TBNameUser.Text = ax.ir(119804)
        '
        'TBProxyAdress
        '
        Me.TBProxyAdress.AcceptsReturn = True
        Me.TBProxyAdress.BackColor = System.Drawing.Color.White
        Me.TBProxyAdress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBProxyAdress.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBProxyAdress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.TBProxyAdress.Location = New System.Drawing.Point(335, 510)
        Me.TBProxyAdress.MaxLength = 0
        Me.TBProxyAdress.Name = ax.ir(118917)
        Me.TBProxyAdress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBProxyAdress.Size = New System.Drawing.Size(146, 22)
        Me.TBProxyAdress.TabIndex = 18
        '
        'TBProxyPort
        '
        Me.TBProxyPort.AcceptsReturn = True
        Me.TBProxyPort.BackColor = System.Drawing.Color.White
        Me.TBProxyPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBProxyPort.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBProxyPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.TBProxyPort.Location = New System.Drawing.Point(585, 510)
        Me.TBProxyPort.MaxLength = 0
        Me.TBProxyPort.Name = ax.ir(118935)
        Me.TBProxyPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBProxyPort.Size = New System.Drawing.Size(116, 22)
        Me.TBProxyPort.TabIndex = 20
        '
        'TBProxyUser
        '
        Me.TBProxyUser.AcceptsReturn = True
        Me.TBProxyUser.BackColor = System.Drawing.Color.White
        Me.TBProxyUser.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBProxyUser.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBProxyUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.TBProxyUser.Location = New System.Drawing.Point(335, 545)
        Me.TBProxyUser.MaxLength = 0
        Me.TBProxyUser.Name = ax.ir(120923)
        Me.TBProxyUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBProxyUser.Size = New System.Drawing.Size(146, 22)
        Me.TBProxyUser.TabIndex = 24
        '
        'TBProxyPassword
        '
        Me.TBProxyPassword.AcceptsReturn = True
        Me.TBProxyPassword.BackColor = System.Drawing.Color.White
        Me.TBProxyPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TBProxyPassword.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBProxyPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.TBProxyPassword.Location = New System.Drawing.Point(585, 545)
        Me.TBProxyPassword.MaxLength = 0
        Me.TBProxyPassword.Name = ax.ir(120952)
        Me.TBProxyPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TBProxyPassword.Size = New System.Drawing.Size(116, 22)
        Me.TBProxyPassword.TabIndex = 26
        '
        'BtnActive
        '
        Me.BtnActive.BackColor = System.Drawing.SystemColors.Control
        Me.BtnActive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnActive.Font = New System.Drawing.Font(ax.ir(119771), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnActive.Location = New System.Drawing.Point(541, 421)
        Me.BtnActive.Name = ax.ir(121027)
        Me.BtnActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnActive.Size = New System.Drawing.Size(91, 31)
        Me.BtnActive.TabIndex = 27
        Me.BtnActive.Text = ax.ir(121049)
        Me.BtnActive.UseVisualStyleBackColor = False
        '
        'TbLicense
        '
        Me.TbLicense.AcceptsReturn = True
        Me.TbLicense.BackColor = System.Drawing.Color.White
        Me.TbLicense.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TbLicense.Font = New System.Drawing.Font(ax.ir(119771), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbLicense.ForeColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.TbLicense.Location = New System.Drawing.Point(220, 345)
        Me.TbLicense.MaxLength = 0
        Me.TbLicense.Name = ax.ir(121059)
        Me.TbLicense.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TbLicense.Size = New System.Drawing.Size(606, 26)
        Me.TbLicense.TabIndex = 28
        '
        'PushButton1
        '
        Me.PushButton1.BackColor = System.Drawing.SystemColors.Control
        Me.PushButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButton1.Font = New System.Drawing.Font(ax.ir(119771), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PushButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButton1.Location = New System.Drawing.Point(835, 420)
        Me.PushButton1.Name = ax.ir(121076)
        Me.PushButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton1.Size = New System.Drawing.Size(41, 31)
        Me.PushButton1.TabIndex = 29
        Me.PushButton1.Text = ax.ir(121096)
        Me.PushButton1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(520, 553)
        Me.Label6.Name = ax.ir(121109)
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(66, 14)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = ax.ir(121127)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(275, 553)
        Me.Label5.Name = ax.ir(121182)
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(35, 14)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = ax.ir(121168)
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(245, 480)
        Me.Label4.Name = ax.ir(121190)
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(161, 21)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = ax.ir(121215)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(520, 518)
        Me.Label2.Name = ax.ir(121216)
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(38, 14)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = ax.ir(121259)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font(ax.ir(119771), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(275, 518)
        Me.Label1.Name = ax.ir(121252)
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(58, 14)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = ax.ir(121293)
        '
        'LabelName
        '
        Me.LabelName.BackColor = System.Drawing.Color.Transparent
        Me.LabelName.Font = New System.Drawing.Font(ax.ir(119771), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelName.ForeColor = System.Drawing.Color.White
        Me.LabelName.Location = New System.Drawing.Point(220, 240)
        Me.LabelName.Name = ax.ir(121323)
        Me.LabelName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelName.Size = New System.Drawing.Size(199, 24)
        Me.LabelName.TabIndex = 16
        Me.LabelName.Text = ax.ir(121340)
        '
        'LabelInfoX
        '
        Me.LabelInfoX.AutoSize = True
        Me.LabelInfoX.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoX.Font = New System.Drawing.Font(ax.ir(75876), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoX.ForeColor = System.Drawing.SystemColors.Control
        Me.LabelInfoX.Location = New System.Drawing.Point(15, 455)
        Me.LabelInfoX.Name = ax.ir(122373)
        Me.LabelInfoX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelInfoX.Size = New System.Drawing.Size(13, 14)
        Me.LabelInfoX.TabIndex = 14
        Me.LabelInfoX.Text = ax.ir(122233)
        '
        'LblCodiceArt
        '
        Me.LblCodiceArt.BackColor = System.Drawing.Color.Transparent
        Me.LblCodiceArt.Font = New System.Drawing.Font(ax.ir(119771), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCodiceArt.ForeColor = System.Drawing.Color.White
        Me.LblCodiceArt.Location = New System.Drawing.Point(25, 340)
        Me.LblCodiceArt.Name = ax.ir(122227)
        Me.LblCodiceArt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCodiceArt.Size = New System.Drawing.Size(151, 18)
        Me.LblCodiceArt.TabIndex = 13
        Me.LblCodiceArt.Text = ax.ir(122246)
        Me.LblCodiceArt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LmblLogActivation
        '
        Me.LmblLogActivation.BackColor = System.Drawing.Color.Transparent
        Me.LmblLogActivation.Font = New System.Drawing.Font(ax.ir(119771), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LmblLogActivation.ForeColor = System.Drawing.SystemColors.InactiveBorder
        Me.LmblLogActivation.Location = New System.Drawing.Point(36, 11)
        Me.LmblLogActivation.Name = ax.ir(122258)
        Me.LmblLogActivation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LmblLogActivation.Size = New System.Drawing.Size(488, 30)
        Me.LmblLogActivation.TabIndex = 10
        Me.LmblLogActivation.Text = ax.ir(122272)
        '
        'LblNota
        '
        Me.LblNota.BackColor = System.Drawing.Color.Transparent
        Me.LblNota.Font = New System.Drawing.Font(ax.ir(119771), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNota.ForeColor = System.Drawing.Color.White
        Me.LblNota.Location = New System.Drawing.Point(220, 380)
        Me.LblNota.Name = ax.ir(122291)
        Me.LblNota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblNota.Size = New System.Drawing.Size(604, 69)
        Me.LblNota.TabIndex = 7
        Me.LblNota.Text = ax.ir(122311)
        '
        'LblSoftwareVersion
        '
        Me.LblSoftwareVersion.BackColor = System.Drawing.Color.Transparent
        Me.LblSoftwareVersion.Font = New System.Drawing.Font(ax.ir(119771), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSoftwareVersion.ForeColor = System.Drawing.Color.White
        Me.LblSoftwareVersion.Location = New System.Drawing.Point(25, 310)
        Me.LblSoftwareVersion.Name = ax.ir(115210)
        Me.LblSoftwareVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblSoftwareVersion.Size = New System.Drawing.Size(162, 25)
        Me.LblSoftwareVersion.TabIndex = 6
        Me.LblSoftwareVersion.Text = ax.ir(115246)
        Me.LblSoftwareVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblSoftwareTitle
        '
        Me.LblSoftwareTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblSoftwareTitle.Font = New System.Drawing.Font(ax.ir(119771), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSoftwareTitle.ForeColor = System.Drawing.Color.White
        Me.LblSoftwareTitle.Location = New System.Drawing.Point(25, 276)
        Me.LblSoftwareTitle.Name = ax.ir(115256)
        Me.LblSoftwareTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblSoftwareTitle.Size = New System.Drawing.Size(162, 25)
        Me.LblSoftwareTitle.TabIndex = 5
        Me.LblSoftwareTitle.Text = ax.ir(115271)
        Me.LblSoftwareTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblLicensekey
        '
        Me.LblLicensekey.BackColor = System.Drawing.Color.Transparent
        Me.LblLicensekey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblLicensekey.Font = New System.Drawing.Font(ax.ir(119771), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLicensekey.ForeColor = System.Drawing.Color.White
        Me.LblLicensekey.Location = New System.Drawing.Point(220, 315)
        Me.LblLicensekey.Name = ax.ir(115310)
        Me.LblLicensekey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblLicensekey.Size = New System.Drawing.Size(598, 23)
        Me.LblLicensekey.TabIndex = 4
        Me.LblLicensekey.Text = ax.ir(115296)
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font(ax.ir(119771), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(571, 240)
        Me.Label3.Name = ax.ir(115357)
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(109, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = ax.ir(115390)
        '
        'LblMessage1
        '
        Me.LblMessage1.BackColor = System.Drawing.Color.Transparent
        Me.LblMessage1.Font = New System.Drawing.Font(ax.ir(119771), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage1.ForeColor = System.Drawing.Color.White
        Me.LblMessage1.Location = New System.Drawing.Point(220, 130)
        Me.LblMessage1.Name = ax.ir(116337)
        Me.LblMessage1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblMessage1.Size = New System.Drawing.Size(616, 86)
        Me.LblMessage1.TabIndex = 1
        Me.LblMessage1.Text = ax.ir(116393)
        '
        'LblActivation
        '
        Me.LblActivation.AutoSize = True
        Me.LblActivation.BackColor = System.Drawing.Color.Transparent
        Me.LblActivation.Font = New System.Drawing.Font(ax.ir(119771), 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActivation.ForeColor = System.Drawing.Color.White
        Me.LblActivation.Location = New System.Drawing.Point(220, 80)
        Me.LblActivation.Name = ax.ir(116500)
        Me.LblActivation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblActivation.Size = New System.Drawing.Size(155, 39)
        Me.LblActivation.TabIndex = 0
        Me.LblActivation.Text = ax.ir(116531)
        '
        'ImageOpen
        '
        Me.ImageOpen.BackColor = System.Drawing.Color.Transparent
        Me.ImageOpen.Image = CType(resources.GetObject(ax.ir(116552)), System.Drawing.Image)
        Me.ImageOpen.Location = New System.Drawing.Point(1085, 50)
        Me.ImageOpen.Name = ax.ir(116634)
        Me.ImageOpen.Size = New System.Drawing.Size(155, 166)
        Me.ImageOpen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImageOpen.TabIndex = 30
        Me.ImageOpen.TabStop = False
        '
        'ImgRegNoOk
        '
        Me.ImgRegNoOk.Image = CType(resources.GetObject(ax.ir(116666)), System.Drawing.Image)
        Me.ImgRegNoOk.Location = New System.Drawing.Point(868, 510)
        Me.ImgRegNoOk.Name = ax.ir(116681)
        Me.ImgRegNoOk.Size = New System.Drawing.Size(39, 34)
        Me.ImgRegNoOk.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImgRegNoOk.TabIndex = 31
        Me.ImgRegNoOk.TabStop = False
        Me.ImgRegNoOk.Visible = False
        '
        'ImgRegOk
        '
        Me.ImgRegOk.Image = CType(resources.GetObject(ax.ir(116702)), System.Drawing.Image)
        Me.ImgRegOk.Location = New System.Drawing.Point(1180, 270)
        Me.ImgRegOk.Name = ax.ir(116712)
        Me.ImgRegOk.Size = New System.Drawing.Size(31, 31)
        Me.ImgRegOk.TabIndex = 32
        Me.ImgRegOk.TabStop = False
        '
        'ImgReg1
        '
        Me.ImgReg1.BackColor = System.Drawing.Color.Transparent
        Me.ImgReg1.Image = CType(resources.GetObject(ax.ir(116731)), System.Drawing.Image)
        Me.ImgReg1.Location = New System.Drawing.Point(866, 345)
        Me.ImgReg1.Name = ax.ir(115725)
        Me.ImgReg1.Size = New System.Drawing.Size(41, 26)
        Me.ImgReg1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImgReg1.TabIndex = 33
        Me.ImgReg1.TabStop = False
        '
        'ImgRegCloseWindow
        '
        Me.ImgRegCloseWindow.BackColor = System.Drawing.Color.Transparent
        Me.ImgRegCloseWindow.Image = CType(resources.GetObject(ax.ir(115731)), System.Drawing.Image)
        Me.ImgRegCloseWindow.Location = New System.Drawing.Point(866, 10)
        Me.ImgRegCloseWindow.Name = ax.ir(115806)
        Me.ImgRegCloseWindow.Size = New System.Drawing.Size(38, 31)
        Me.ImgRegCloseWindow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImgRegCloseWindow.TabIndex = 34
        Me.ImgRegCloseWindow.TabStop = False
        '
        'AlphaImgCtl1
        '
        Me.AlphaImgCtl1.BackColor = System.Drawing.Color.Transparent
        Me.AlphaImgCtl1.Image = CType(resources.GetObject(ax.ir(115839)), System.Drawing.Image)
        Me.AlphaImgCtl1.Location = New System.Drawing.Point(540, 12)
        Me.AlphaImgCtl1.Name = ax.ir(115866)
        Me.AlphaImgCtl1.Size = New System.Drawing.Size(264, 79)
        Me.AlphaImgCtl1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AlphaImgCtl1.TabIndex = 35
        Me.AlphaImgCtl1.TabStop = False
        '
        'ImageClose
        '
        Me.ImageClose.BackColor = System.Drawing.Color.Transparent
        Me.ImageClose.Image = CType(resources.GetObject(ax.ir(115899)), System.Drawing.Image)
        Me.ImageClose.Location = New System.Drawing.Point(20, 75)
        Me.ImageClose.Name = ax.ir(115950)
        Me.ImageClose.Size = New System.Drawing.Size(156, 191)
        Me.ImageClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImageClose.TabIndex = 36
        Me.ImageClose.TabStop = False
        '
        'CB_Licenza
        '
        Me.CB_Licenza.AutoSize = True
        Me.CB_Licenza.BackColor = System.Drawing.Color.Transparent
        Me.CB_Licenza.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CB_Licenza.Font = New System.Drawing.Font(ax.ir(115981), 8.0!)
        Me.CB_Licenza.Location = New System.Drawing.Point(220, 427)
        Me.CB_Licenza.Name = ax.ir(115972)
        Me.CB_Licenza.Size = New System.Drawing.Size(35, 18)
        Me.CB_Licenza.TabIndex = 37
        Me.CB_Licenza.Text = ax.ir(117307)
        Me.CB_Licenza.UseVisualStyleBackColor = False
        '
        'LL_Licenza
        '
        Me.LL_Licenza.AutoSize = True
        Me.LL_Licenza.BackColor = System.Drawing.Color.Transparent
        Me.LL_Licenza.Font = New System.Drawing.Font(ax.ir(115981), 8.0!)
        Me.LL_Licenza.Location = New System.Drawing.Point(245, 429)
        Me.LL_Licenza.Name = ax.ir(117302)
        Me.LL_Licenza.Size = New System.Drawing.Size(179, 13)
        Me.LL_Licenza.TabIndex = 38
        Me.LL_Licenza.TabStop = True
        Me.LL_Licenza.Text = ax.ir(117319)
        '
        'FRM_ACTIVATION
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject(ax.ir(117375)), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(940, 581)
        Me.Controls.Add(Me.LL_Licenza)
        Me.Controls.Add(Me.CB_Licenza)
        Me.Controls.Add(Me.ChkProxy)
        Me.Controls.Add(Me.TbEmail)
        Me.Controls.Add(Me.BtnDeActive)
        Me.Controls.Add(Me.BtnTrial)
        Me.Controls.Add(Me.btnCgeckUpdates)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TBNameUser)
        Me.Controls.Add(Me.TBProxyAdress)
        Me.Controls.Add(Me.TBProxyPort)
        Me.Controls.Add(Me.TBProxyUser)
        Me.Controls.Add(Me.TBProxyPassword)
        Me.Controls.Add(Me.BtnActive)
        Me.Controls.Add(Me.TbLicense)
        Me.Controls.Add(Me.PushButton1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.LabelInfoX)
        Me.Controls.Add(Me.ImageOpen)
        Me.Controls.Add(Me.ImgRegNoOk)
        Me.Controls.Add(Me.ImgRegOk)
        Me.Controls.Add(Me.ImgReg1)
        Me.Controls.Add(Me.ImgRegCloseWindow)
        Me.Controls.Add(Me.AlphaImgCtl1)
        Me.Controls.Add(Me.ImageClose)
        Me.Controls.Add(Me.LblCodiceArt)
        Me.Controls.Add(Me.LmblLogActivation)
        Me.Controls.Add(Me.LblNota)
        Me.Controls.Add(Me.LblSoftwareVersion)
        Me.Controls.Add(Me.LblSoftwareTitle)
        Me.Controls.Add(Me.LblLicensekey)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LblMessage1)
        Me.Controls.Add(Me.LblActivation)
        Me.Font = New System.Drawing.Font(ax.ir(119771), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ax.ir(117380)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ax.ir(117397)
        CType(Me.ImageOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRegNoOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRegOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgReg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRegCloseWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlphaImgCtl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents CB_Licenza As CheckBox
    Friend WithEvents LL_Licenza As LinkLabel
End Class
End Namespace
