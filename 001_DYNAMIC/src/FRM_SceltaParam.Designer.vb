<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FRM_SceltaParam
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer


    Public WithEvents chkqcincoerenti As System.Windows.Forms.CheckBox
    Public WithEvents IGammaSaturo As System.Windows.Forms.CheckBox
    Public WithEvents Idr As System.Windows.Forms.CheckBox
    Public WithEvents Ifi As System.Windows.Forms.CheckBox
    Public WithEvents IEy As System.Windows.Forms.CheckBox
    Public WithEvents IEd As System.Windows.Forms.CheckBox
    Public WithEvents IAGI As System.Windows.Forms.CheckBox
    Public WithEvents IGamma As System.Windows.Forms.CheckBox
    Public WithEvents Ipoisson As System.Windows.Forms.CheckBox
    Public WithEvents IG As System.Windows.Forms.CheckBox
    Public WithEvents Ionde As System.Windows.Forms.CheckBox
    Public WithEvents ILiquefazione As System.Windows.Forms.CheckBox
    Public WithEvents IKo As System.Windows.Forms.CheckBox
    Public WithEvents lBLiNCOERENTI_PANEL As System.Windows.Forms.Label
    Public WithEvents Frame22 As System.Windows.Forms.GroupBox
    Public WithEvents Chkqc As System.Windows.Forms.CheckBox
    Public WithEvents CGammaSaturo As System.Windows.Forms.CheckBox
    Public WithEvents Ccu As System.Windows.Forms.CheckBox
    Public WithEvents CEy As System.Windows.Forms.CheckBox
    Public WithEvents CEd As System.Windows.Forms.CheckBox
    Public WithEvents CGamma As System.Windows.Forms.CheckBox
    Public WithEvents CAGI As System.Windows.Forms.CheckBox
    Public WithEvents LblCoesivi_PANEL As System.Windows.Forms.Label
    Public WithEvents Frame21 As System.Windows.Forms.GroupBox
    Public WithEvents Chk_QlimP As System.Windows.Forms.CheckBox
    Public WithEvents Chk_Liquefazione As System.Windows.Forms.CheckBox
    Public WithEvents Chk_QlimS As System.Windows.Forms.CheckBox
    Public WithEvents LblAltro_PANEL As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmdok As Button
    Public WithEvents cmdannulla As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_SceltaParam))
        Me.Frame22 = New System.Windows.Forms.GroupBox()
        Me.chkqcincoerenti = New System.Windows.Forms.CheckBox()
        Me.IGammaSaturo = New System.Windows.Forms.CheckBox()
        Me.Idr = New System.Windows.Forms.CheckBox()
        Me.Ifi = New System.Windows.Forms.CheckBox()
        Me.IEy = New System.Windows.Forms.CheckBox()
        Me.lBLiNCOERENTI_PANEL = New System.Windows.Forms.Label()
        Me.IEd = New System.Windows.Forms.CheckBox()
        Me.IAGI = New System.Windows.Forms.CheckBox()
        Me.IGamma = New System.Windows.Forms.CheckBox()
        Me.Ipoisson = New System.Windows.Forms.CheckBox()
        Me.IG = New System.Windows.Forms.CheckBox()
        Me.Ionde = New System.Windows.Forms.CheckBox()
        Me.ILiquefazione = New System.Windows.Forms.CheckBox()
        Me.IKo = New System.Windows.Forms.CheckBox()
        Me.Frame21 = New System.Windows.Forms.GroupBox()
        Me.Chkqc = New System.Windows.Forms.CheckBox()
        Me.CGammaSaturo = New System.Windows.Forms.CheckBox()
        Me.Ccu = New System.Windows.Forms.CheckBox()
        Me.CEy = New System.Windows.Forms.CheckBox()
        Me.CEd = New System.Windows.Forms.CheckBox()
        Me.CGamma = New System.Windows.Forms.CheckBox()
        Me.CAGI = New System.Windows.Forms.CheckBox()
        Me.LblCoesivi_PANEL = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Chk_QlimP = New System.Windows.Forms.CheckBox()
        Me.Chk_Liquefazione = New System.Windows.Forms.CheckBox()
        Me.Chk_QlimS = New System.Windows.Forms.CheckBox()
        Me.LblAltro_PANEL = New System.Windows.Forms.Label()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.cmdannulla = New System.Windows.Forms.Button()
        Me.Frame22.SuspendLayout()
        Me.Frame21.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame22
        '
        Me.Frame22.BackColor = System.Drawing.SystemColors.Control
        Me.Frame22.Controls.Add(Me.chkqcincoerenti)
        Me.Frame22.Controls.Add(Me.IGammaSaturo)
        Me.Frame22.Controls.Add(Me.Idr)
        Me.Frame22.Controls.Add(Me.Ifi)
        Me.Frame22.Controls.Add(Me.IEy)
        Me.Frame22.Controls.Add(Me.lBLiNCOERENTI_PANEL)
        Me.Frame22.Controls.Add(Me.IEd)
        Me.Frame22.Controls.Add(Me.IAGI)
        Me.Frame22.Controls.Add(Me.IGamma)
        Me.Frame22.Controls.Add(Me.Ipoisson)
        Me.Frame22.Controls.Add(Me.IG)
        Me.Frame22.Controls.Add(Me.Ionde)
        Me.Frame22.Controls.Add(Me.ILiquefazione)
        Me.Frame22.Controls.Add(Me.IKo)
        Me.Frame22.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame22.Location = New System.Drawing.Point(8, 8)
        Me.Frame22.Name = ""
        Me.Frame22.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame22.Size = New System.Drawing.Size(345, 338)
        Me.Frame22.TabIndex = 0
        Me.Frame22.TabStop = False
        Me.Frame22.Tag = ""
        Me.Frame22.Text = ""
        '
        'chkqcincoerenti
        '
        Me.chkqcincoerenti.AutoSize = True
        Me.chkqcincoerenti.BackColor = System.Drawing.SystemColors.Control
        Me.chkqcincoerenti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkqcincoerenti.Font = New System.Drawing.Font("", 8.25!)
        Me.chkqcincoerenti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkqcincoerenti.Location = New System.Drawing.Point(8, 310)
        Me.chkqcincoerenti.Name = ""
        Me.chkqcincoerenti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkqcincoerenti.Size = New System.Drawing.Size(161, 18)
        Me.chkqcincoerenti.TabIndex = 25
        Me.chkqcincoerenti.Tag = ""
        Me.chkqcincoerenti.Text = ""
        Me.chkqcincoerenti.UseVisualStyleBackColor = False
        '
        'IGammaSaturo
        '
        Me.IGammaSaturo.AutoSize = True
        Me.IGammaSaturo.BackColor = System.Drawing.SystemColors.Control
        Me.IGammaSaturo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IGammaSaturo.Font = New System.Drawing.Font("", 8.25!)
        Me.IGammaSaturo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IGammaSaturo.Location = New System.Drawing.Point(8, 166)
        Me.IGammaSaturo.Name = ""
        Me.IGammaSaturo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IGammaSaturo.Size = New System.Drawing.Size(176, 18)
        Me.IGammaSaturo.TabIndex = 14
        Me.IGammaSaturo.Tag = ""
        Me.IGammaSaturo.Text = ""
        Me.IGammaSaturo.UseVisualStyleBackColor = False
        '
        'Idr
        '
        Me.Idr.AutoSize = True
        Me.Idr.BackColor = System.Drawing.SystemColors.Control
        Me.Idr.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Idr.Font = New System.Drawing.Font("", 8.25!)
        Me.Idr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Idr.Location = New System.Drawing.Point(8, 22)
        Me.Idr.Name = ""
        Me.Idr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Idr.Size = New System.Drawing.Size(111, 18)
        Me.Idr.TabIndex = 2
        Me.Idr.Tag = ""
        Me.Idr.Text = ""
        Me.Idr.UseVisualStyleBackColor = False
        '
        'Ifi
        '
        Me.Ifi.AutoSize = True
        Me.Ifi.BackColor = System.Drawing.SystemColors.Control
        Me.Ifi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ifi.Font = New System.Drawing.Font("", 8.25!)
        Me.Ifi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Ifi.Location = New System.Drawing.Point(8, 46)
        Me.Ifi.Name = ""
        Me.Ifi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Ifi.Size = New System.Drawing.Size(118, 18)
        Me.Ifi.TabIndex = 4
        Me.Ifi.Tag = ""
        Me.Ifi.Text = ""
        Me.Ifi.UseVisualStyleBackColor = False
        '
        'IEy
        '
        Me.IEy.AutoSize = True
        Me.IEy.BackColor = System.Drawing.SystemColors.Control
        Me.IEy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IEy.Font = New System.Drawing.Font("", 8.25!)
        Me.IEy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IEy.Location = New System.Drawing.Point(8, 70)
        Me.IEy.Name = ""
        Me.IEy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IEy.Size = New System.Drawing.Size(124, 18)
        Me.IEy.TabIndex = 6
        Me.IEy.Tag = ""
        Me.IEy.Text = ""
        Me.IEy.UseVisualStyleBackColor = False
        '
        'lBLiNCOERENTI_PANEL
        '
        Me.lBLiNCOERENTI_PANEL.BackColor = System.Drawing.Color.Gainsboro
        Me.lBLiNCOERENTI_PANEL.Font = New System.Drawing.Font("", 8.25!)
        Me.lBLiNCOERENTI_PANEL.ForeColor = System.Drawing.Color.Black
        Me.lBLiNCOERENTI_PANEL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lBLiNCOERENTI_PANEL.Location = New System.Drawing.Point(0, 0)
        Me.lBLiNCOERENTI_PANEL.Name = ""
        Me.lBLiNCOERENTI_PANEL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lBLiNCOERENTI_PANEL.Size = New System.Drawing.Size(345, 19)
        Me.lBLiNCOERENTI_PANEL.TabIndex = 26
        Me.lBLiNCOERENTI_PANEL.Tag = ""
        Me.lBLiNCOERENTI_PANEL.Text = ""
        Me.lBLiNCOERENTI_PANEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IEd
        '
        Me.IEd.AutoSize = True
        Me.IEd.BackColor = System.Drawing.SystemColors.Control
        Me.IEd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IEd.Font = New System.Drawing.Font("", 8.25!)
        Me.IEd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IEd.Location = New System.Drawing.Point(8, 94)
        Me.IEd.Name = ""
        Me.IEd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IEd.Size = New System.Drawing.Size(134, 18)
        Me.IEd.TabIndex = 8
        Me.IEd.Tag = ""
        Me.IEd.Text = ""
        Me.IEd.UseVisualStyleBackColor = False
        '
        'IAGI
        '
        Me.IAGI.AutoSize = True
        Me.IAGI.BackColor = System.Drawing.SystemColors.Control
        Me.IAGI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IAGI.Font = New System.Drawing.Font("", 8.25!)
        Me.IAGI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IAGI.Location = New System.Drawing.Point(8, 118)
        Me.IAGI.Name = ""
        Me.IAGI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IAGI.Size = New System.Drawing.Size(107, 18)
        Me.IAGI.TabIndex = 10
        Me.IAGI.Tag = ""
        Me.IAGI.Text = ""
        Me.IAGI.UseVisualStyleBackColor = False
        '
        'IGamma
        '
        Me.IGamma.AutoSize = True
        Me.IGamma.BackColor = System.Drawing.SystemColors.Control
        Me.IGamma.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IGamma.Font = New System.Drawing.Font("", 8.25!)
        Me.IGamma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IGamma.Location = New System.Drawing.Point(8, 142)
        Me.IGamma.Name = ""
        Me.IGamma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IGamma.Size = New System.Drawing.Size(139, 18)
        Me.IGamma.TabIndex = 12
        Me.IGamma.Tag = ""
        Me.IGamma.Text = ""
        Me.IGamma.UseVisualStyleBackColor = False
        '
        'Ipoisson
        '
        Me.Ipoisson.AutoSize = True
        Me.Ipoisson.BackColor = System.Drawing.SystemColors.Control
        Me.Ipoisson.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ipoisson.Font = New System.Drawing.Font("", 8.25!)
        Me.Ipoisson.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Ipoisson.Location = New System.Drawing.Point(8, 190)
        Me.Ipoisson.Name = ""
        Me.Ipoisson.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Ipoisson.Size = New System.Drawing.Size(129, 18)
        Me.Ipoisson.TabIndex = 16
        Me.Ipoisson.Tag = ""
        Me.Ipoisson.Text = ""
        Me.Ipoisson.UseVisualStyleBackColor = False
        '
        'IG
        '
        Me.IG.AutoSize = True
        Me.IG.BackColor = System.Drawing.SystemColors.Control
        Me.IG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IG.Font = New System.Drawing.Font("", 8.25!)
        Me.IG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IG.Location = New System.Drawing.Point(8, 214)
        Me.IG.Name = ""
        Me.IG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IG.Size = New System.Drawing.Size(126, 18)
        Me.IG.TabIndex = 18
        Me.IG.Tag = ""
        Me.IG.Text = ""
        Me.IG.UseVisualStyleBackColor = False
        '
        'Ionde
        '
        Me.Ionde.AutoSize = True
        Me.Ionde.BackColor = System.Drawing.SystemColors.Control
        Me.Ionde.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ionde.Font = New System.Drawing.Font("", 8.25!)
        Me.Ionde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Ionde.Location = New System.Drawing.Point(8, 238)
        Me.Ionde.Name = ""
        Me.Ionde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Ionde.Size = New System.Drawing.Size(102, 18)
        Me.Ionde.TabIndex = 20
        Me.Ionde.Tag = ""
        Me.Ionde.Text = ""
        Me.Ionde.UseVisualStyleBackColor = False
        '
        'ILiquefazione
        '
        Me.ILiquefazione.AutoSize = True
        Me.ILiquefazione.BackColor = System.Drawing.SystemColors.Control
        Me.ILiquefazione.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ILiquefazione.Font = New System.Drawing.Font("", 8.25!)
        Me.ILiquefazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ILiquefazione.Location = New System.Drawing.Point(8, 262)
        Me.ILiquefazione.Name = ""
        Me.ILiquefazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ILiquefazione.Size = New System.Drawing.Size(165, 18)
        Me.ILiquefazione.TabIndex = 22
        Me.ILiquefazione.Tag = ""
        Me.ILiquefazione.Text = ""
        Me.ILiquefazione.UseVisualStyleBackColor = False
        '
        'IKo
        '
        Me.IKo.AutoSize = True
        Me.IKo.BackColor = System.Drawing.SystemColors.Control
        Me.IKo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IKo.Font = New System.Drawing.Font("", 8.25!)
        Me.IKo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IKo.Location = New System.Drawing.Point(8, 286)
        Me.IKo.Name = ""
        Me.IKo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IKo.Size = New System.Drawing.Size(89, 18)
        Me.IKo.TabIndex = 24
        Me.IKo.Tag = ""
        Me.IKo.Text = ""
        Me.IKo.UseVisualStyleBackColor = False
        '
        'Frame21
        '
        Me.Frame21.BackColor = System.Drawing.SystemColors.Control
        Me.Frame21.Controls.Add(Me.Chkqc)
        Me.Frame21.Controls.Add(Me.CGammaSaturo)
        Me.Frame21.Controls.Add(Me.Ccu)
        Me.Frame21.Controls.Add(Me.CEy)
        Me.Frame21.Controls.Add(Me.CEd)
        Me.Frame21.Controls.Add(Me.CGamma)
        Me.Frame21.Controls.Add(Me.CAGI)
        Me.Frame21.Controls.Add(Me.LblCoesivi_PANEL)
        Me.Frame21.Font = New System.Drawing.Font("", 8.25!)
        Me.Frame21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame21.Location = New System.Drawing.Point(359, 8)
        Me.Frame21.Name = ""
        Me.Frame21.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame21.Size = New System.Drawing.Size(346, 195)
        Me.Frame21.TabIndex = 1
        Me.Frame21.TabStop = False
        Me.Frame21.Tag = ""
        Me.Frame21.Text = ""
        '
        'Chkqc
        '
        Me.Chkqc.AutoSize = True
        Me.Chkqc.BackColor = System.Drawing.SystemColors.Control
        Me.Chkqc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chkqc.Font = New System.Drawing.Font("", 8.25!)
        Me.Chkqc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chkqc.Location = New System.Drawing.Point(8, 167)
        Me.Chkqc.Name = ""
        Me.Chkqc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chkqc.Size = New System.Drawing.Size(161, 18)
        Me.Chkqc.TabIndex = 15
        Me.Chkqc.Tag = ""
        Me.Chkqc.Text = ""
        Me.Chkqc.UseVisualStyleBackColor = False
        '
        'CGammaSaturo
        '
        Me.CGammaSaturo.AutoSize = True
        Me.CGammaSaturo.BackColor = System.Drawing.SystemColors.Control
        Me.CGammaSaturo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CGammaSaturo.Font = New System.Drawing.Font("", 8.25!)
        Me.CGammaSaturo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CGammaSaturo.Location = New System.Drawing.Point(8, 119)
        Me.CGammaSaturo.Name = ""
        Me.CGammaSaturo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CGammaSaturo.Size = New System.Drawing.Size(175, 18)
        Me.CGammaSaturo.TabIndex = 11
        Me.CGammaSaturo.Tag = ""
        Me.CGammaSaturo.Text = ""
        Me.CGammaSaturo.UseVisualStyleBackColor = False
        '
        'Ccu
        '
        Me.Ccu.AutoSize = True
        Me.Ccu.BackColor = System.Drawing.SystemColors.Control
        Me.Ccu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Ccu.Font = New System.Drawing.Font("", 8.25!)
        Me.Ccu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Ccu.Location = New System.Drawing.Point(8, 23)
        Me.Ccu.Name = ""
        Me.Ccu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Ccu.Size = New System.Drawing.Size(147, 18)
        Me.Ccu.TabIndex = 3
        Me.Ccu.Tag = ""
        Me.Ccu.Text = ""
        Me.Ccu.UseVisualStyleBackColor = False
        '
        'CEy
        '
        Me.CEy.AutoSize = True
        Me.CEy.BackColor = System.Drawing.SystemColors.Control
        Me.CEy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CEy.Font = New System.Drawing.Font("", 8.25!)
        Me.CEy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CEy.Location = New System.Drawing.Point(8, 47)
        Me.CEy.Name = ""
        Me.CEy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CEy.Size = New System.Drawing.Size(121, 18)
        Me.CEy.TabIndex = 5
        Me.CEy.Tag = ""
        Me.CEy.Text = ""
        Me.CEy.UseVisualStyleBackColor = False
        '
        'CEd
        '
        Me.CEd.AutoSize = True
        Me.CEd.BackColor = System.Drawing.SystemColors.Control
        Me.CEd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CEd.Font = New System.Drawing.Font("", 8.25!)
        Me.CEd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CEd.Location = New System.Drawing.Point(8, 71)
        Me.CEd.Name = ""
        Me.CEd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CEd.Size = New System.Drawing.Size(134, 18)
        Me.CEd.TabIndex = 7
        Me.CEd.Tag = ""
        Me.CEd.Text = ""
        Me.CEd.UseVisualStyleBackColor = False
        '
        'CGamma
        '
        Me.CGamma.AutoSize = True
        Me.CGamma.BackColor = System.Drawing.SystemColors.Control
        Me.CGamma.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CGamma.Font = New System.Drawing.Font("", 8.25!)
        Me.CGamma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CGamma.Location = New System.Drawing.Point(8, 95)
        Me.CGamma.Name = ""
        Me.CGamma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CGamma.Size = New System.Drawing.Size(139, 18)
        Me.CGamma.TabIndex = 9
        Me.CGamma.Tag = ""
        Me.CGamma.Text = ""
        Me.CGamma.UseVisualStyleBackColor = False
        '
        'CAGI
        '
        Me.CAGI.AutoSize = True
        Me.CAGI.BackColor = System.Drawing.SystemColors.Control
        Me.CAGI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CAGI.Font = New System.Drawing.Font("", 8.25!)
        Me.CAGI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CAGI.Location = New System.Drawing.Point(8, 143)
        Me.CAGI.Name = ""
        Me.CAGI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CAGI.Size = New System.Drawing.Size(107, 18)
        Me.CAGI.TabIndex = 13
        Me.CAGI.Tag = ""
        Me.CAGI.Text = ""
        Me.CAGI.UseVisualStyleBackColor = False
        '
        'LblCoesivi_PANEL
        '
        Me.LblCoesivi_PANEL.BackColor = System.Drawing.Color.Gainsboro
        Me.LblCoesivi_PANEL.Font = New System.Drawing.Font("", 8.25!)
        Me.LblCoesivi_PANEL.ForeColor = System.Drawing.Color.Black
        Me.LblCoesivi_PANEL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblCoesivi_PANEL.Location = New System.Drawing.Point(0, 0)
        Me.LblCoesivi_PANEL.Name = ""
        Me.LblCoesivi_PANEL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCoesivi_PANEL.Size = New System.Drawing.Size(346, 19)
        Me.LblCoesivi_PANEL.TabIndex = 27
        Me.LblCoesivi_PANEL.Tag = ""
        Me.LblCoesivi_PANEL.Text = ""
        Me.LblCoesivi_PANEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Chk_QlimP)
        Me.Frame2.Controls.Add(Me.Chk_Liquefazione)
        Me.Frame2.Controls.Add(Me.Chk_QlimS)
        Me.Frame2.Controls.Add(Me.LblAltro_PANEL)
        Me.Frame2.Font = New System.Drawing.Font("", 8.25!)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(359, 209)
        Me.Frame2.Name = ""
        Me.Frame2.Padding = New System.Windows.Forms.Padding(5)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(346, 137)
        Me.Frame2.TabIndex = 17
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = ""
        Me.Frame2.Text = ""
        '
        'Chk_QlimP
        '
        Me.Chk_QlimP.AutoSize = True
        Me.Chk_QlimP.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_QlimP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chk_QlimP.Font = New System.Drawing.Font("", 8.25!)
        Me.Chk_QlimP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_QlimP.Location = New System.Drawing.Point(8, 47)
        Me.Chk_QlimP.Name = ""
        Me.Chk_QlimP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_QlimP.Size = New System.Drawing.Size(206, 18)
        Me.Chk_QlimP.TabIndex = 21
        Me.Chk_QlimP.Tag = ""
        Me.Chk_QlimP.Text = ""
        Me.Chk_QlimP.UseVisualStyleBackColor = False
        '
        'Chk_Liquefazione
        '
        Me.Chk_Liquefazione.AutoSize = True
        Me.Chk_Liquefazione.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Liquefazione.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chk_Liquefazione.Font = New System.Drawing.Font("", 8.25!)
        Me.Chk_Liquefazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Liquefazione.Location = New System.Drawing.Point(8, 71)
        Me.Chk_Liquefazione.Name = ""
        Me.Chk_Liquefazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Liquefazione.Size = New System.Drawing.Size(98, 18)
        Me.Chk_Liquefazione.TabIndex = 23
        Me.Chk_Liquefazione.Tag = ""
        Me.Chk_Liquefazione.Text = ""
        Me.Chk_Liquefazione.UseVisualStyleBackColor = False
        '
        'Chk_QlimS
        '
        Me.Chk_QlimS.AutoSize = True
        Me.Chk_QlimS.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_QlimS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Chk_QlimS.Font = New System.Drawing.Font("", 8.25!)
        Me.Chk_QlimS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_QlimS.Location = New System.Drawing.Point(8, 23)
        Me.Chk_QlimS.Name = ""
        Me.Chk_QlimS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_QlimS.Size = New System.Drawing.Size(213, 18)
        Me.Chk_QlimS.TabIndex = 19
        Me.Chk_QlimS.Tag = ""
        Me.Chk_QlimS.Text = ""
        Me.Chk_QlimS.UseVisualStyleBackColor = False
        '
        'LblAltro_PANEL
        '
        Me.LblAltro_PANEL.BackColor = System.Drawing.Color.Gainsboro
        Me.LblAltro_PANEL.Font = New System.Drawing.Font("", 8.25!)
        Me.LblAltro_PANEL.ForeColor = System.Drawing.Color.Black
        Me.LblAltro_PANEL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblAltro_PANEL.Location = New System.Drawing.Point(0, 0)
        Me.LblAltro_PANEL.Name = ""
        Me.LblAltro_PANEL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblAltro_PANEL.Size = New System.Drawing.Size(346, 19)
        Me.LblAltro_PANEL.TabIndex = 28
        Me.LblAltro_PANEL.Tag = ""
        Me.LblAltro_PANEL.Text = ""
        Me.LblAltro_PANEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdok
        '
        Me.cmdok.BackColor = System.Drawing.SystemColors.Control
        Me.cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdok.Font = New System.Drawing.Font("", 8.25!)
        Me.cmdok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdok.Location = New System.Drawing.Point(503, 352)
        Me.cmdok.Name = ""
        Me.cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdok.Size = New System.Drawing.Size(100, 23)
        Me.cmdok.TabIndex = 30
        Me.cmdok.Tag = ""
        Me.cmdok.Text = ""
        Me.cmdok.UseVisualStyleBackColor = False
        '
        'cmdannulla
        '
        Me.cmdannulla.BackColor = System.Drawing.SystemColors.Control
        Me.cmdannulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdannulla.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdannulla.Font = New System.Drawing.Font("", 8.25!)
        Me.cmdannulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdannulla.Location = New System.Drawing.Point(605, 352)
        Me.cmdannulla.Name = ""
        Me.cmdannulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdannulla.Size = New System.Drawing.Size(100, 23)
        Me.cmdannulla.TabIndex = 31
        Me.cmdannulla.Tag = ""
        Me.cmdannulla.Text = ""
        Me.cmdannulla.UseVisualStyleBackColor = False
        '
        'FRM_SceltaParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdannulla
        Me.ClientSize = New System.Drawing.Size(713, 384)
        Me.Controls.Add(Me.Frame22)
        Me.Controls.Add(Me.Frame21)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdok)
        Me.Controls.Add(Me.cmdannulla)
        Me.Font = New System.Drawing.Font("", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(""), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ""
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = ""
        Me.Frame22.ResumeLayout(False)
        Me.Frame22.PerformLayout()
        Me.Frame21.ResumeLayout(False)
        Me.Frame21.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
