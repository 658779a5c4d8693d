<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FRM_ABOUT
#Region "Codice generato da Progettazione Windows Form "
	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents AlphaImgCtl2 As System.Windows.Forms.PictureBox
	Public WithEvents LablAvviso As System.Windows.Forms.Label
	Public WithEvents Pict_Alert As System.Windows.Forms.Panel
	Public WithEvents LablAggiornato As System.Windows.Forms.Label
	Public WithEvents AlphaImgCtl1 As System.Windows.Forms.PictureBox
	Public WithEvents Pict_Updated As System.Windows.Forms.Panel
	Public WithEvents AlphaImgCtl_Update As System.Windows.Forms.PictureBox
	Public WithEvents LblDisponibileUpdate As System.Windows.Forms.Label
	Public WithEvents Pict_UpdatedAvailable As System.Windows.Forms.Panel
	Public WithEvents AlphaImgCtl3 As System.Windows.Forms.PictureBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Picture1 As System.Windows.Forms.Panel
	Public WithEvents FlatEdit1 As System.Windows.Forms.TextBox
	Public WithEvents FlatEdit2 As System.Windows.Forms.TextBox
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Pict_Alert = New System.Windows.Forms.Panel()
        AlphaImgCtl2 = New System.Windows.Forms.PictureBox()
        LablAvviso = New System.Windows.Forms.Label()
        Pict_Updated = New System.Windows.Forms.Panel()
        LablAggiornato = New System.Windows.Forms.Label()
        AlphaImgCtl1 = New System.Windows.Forms.PictureBox()
        Pict_UpdatedAvailable = New System.Windows.Forms.Panel()
        AlphaImgCtl_Update = New System.Windows.Forms.PictureBox()
        LblDisponibileUpdate = New System.Windows.Forms.Label()
        Picture1 = New System.Windows.Forms.Panel()
        Label1 = New System.Windows.Forms.Label()
        AlphaImgCtl3 = New System.Windows.Forms.PictureBox()
        FlatEdit1 = New System.Windows.Forms.TextBox()
        FlatEdit2 = New System.Windows.Forms.TextBox()
        OKButton = New System.Windows.Forms.Button()
        Label2 = New System.Windows.Forms.Label()
        Pict_Alert.SuspendLayout()
        CType(AlphaImgCtl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Pict_Updated.SuspendLayout()
        CType(AlphaImgCtl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Pict_UpdatedAvailable.SuspendLayout()
        CType(AlphaImgCtl_Update, System.ComponentModel.ISupportInitialize).BeginInit()
        Picture1.SuspendLayout()
        CType(AlphaImgCtl3, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Pict_Alert
        ' 
        Pict_Alert.BackColor = System.Drawing.SystemColors.Window
        Pict_Alert.Controls.Add(AlphaImgCtl2)
        Pict_Alert.Controls.Add(LablAvviso)
        Pict_Alert.Cursor = System.Windows.Forms.Cursors.Default
        Pict_Alert.Font = New System.Drawing.Font("Arial", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Pict_Alert.ForeColor = System.Drawing.SystemColors.WindowText
        Pict_Alert.Location = New System.Drawing.Point(225, 400)
        Pict_Alert.Name = "Pict_Alert"
        Pict_Alert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Pict_Alert.Size = New System.Drawing.Size(200, 32)
        Pict_Alert.TabIndex = 9
        Pict_Alert.Visible = False
        ' 
        ' AlphaImgCtl2
        ' 
        AlphaImgCtl2.Image = My.Resources.Resources.alert
        AlphaImgCtl2.Location = New System.Drawing.Point(5, 5)
        AlphaImgCtl2.Name = "AlphaImgCtl2"
        AlphaImgCtl2.Size = New System.Drawing.Size(24, 24)
        AlphaImgCtl2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        AlphaImgCtl2.TabIndex = 0
        AlphaImgCtl2.TabStop = False
        ' 
        ' LablAvviso
        ' 
        LablAvviso.AutoSize = True
        LablAvviso.BackColor = System.Drawing.Color.Transparent
        LablAvviso.Cursor = System.Windows.Forms.Cursors.Default
        LablAvviso.Font = New System.Drawing.Font("Tahoma", 8.25F)
        LablAvviso.ForeColor = System.Drawing.Color.Black
        LablAvviso.Location = New System.Drawing.Point(40, 9)
        LablAvviso.Name = "LablAvviso"
        LablAvviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        LablAvviso.Size = New System.Drawing.Size(39, 13)
        LablAvviso.TabIndex = 10
        LablAvviso.Text = "Avviso"
        ' 
        ' Pict_Updated
        ' 
        Pict_Updated.BackColor = System.Drawing.SystemColors.Window
        Pict_Updated.Controls.Add(LablAggiornato)
        Pict_Updated.Controls.Add(AlphaImgCtl1)
        Pict_Updated.Cursor = System.Windows.Forms.Cursors.Default
        Pict_Updated.Font = New System.Drawing.Font("Arial", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Pict_Updated.ForeColor = System.Drawing.SystemColors.WindowText
        Pict_Updated.Location = New System.Drawing.Point(590, 110)
        Pict_Updated.Name = "Pict_Updated"
        Pict_Updated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Pict_Updated.Size = New System.Drawing.Size(200, 32)
        Pict_Updated.TabIndex = 7
        ' 
        ' LablAggiornato
        ' 
        LablAggiornato.AutoSize = True
        LablAggiornato.BackColor = System.Drawing.Color.Transparent
        LablAggiornato.Cursor = System.Windows.Forms.Cursors.Default
        LablAggiornato.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        LablAggiornato.ForeColor = System.Drawing.Color.Black
        LablAggiornato.Location = New System.Drawing.Point(40, 9)
        LablAggiornato.Name = "LablAggiornato"
        LablAggiornato.RightToLeft = System.Windows.Forms.RightToLeft.No
        LablAggiornato.Size = New System.Drawing.Size(48, 13)
        LablAggiornato.TabIndex = 8
        LablAggiornato.Text = "Upgrade"
        ' 
        ' AlphaImgCtl1
        ' 
        AlphaImgCtl1.Image = My.Resources.Resources.check_mark_icon_32
        AlphaImgCtl1.Location = New System.Drawing.Point(0, 0)
        AlphaImgCtl1.Name = "AlphaImgCtl1"
        AlphaImgCtl1.Size = New System.Drawing.Size(32, 29)
        AlphaImgCtl1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        AlphaImgCtl1.TabIndex = 9
        AlphaImgCtl1.TabStop = False
        ' 
        ' Pict_UpdatedAvailable
        ' 
        Pict_UpdatedAvailable.BackColor = System.Drawing.SystemColors.Window
        Pict_UpdatedAvailable.Controls.Add(AlphaImgCtl_Update)
        Pict_UpdatedAvailable.Controls.Add(LblDisponibileUpdate)
        Pict_UpdatedAvailable.Cursor = System.Windows.Forms.Cursors.Default
        Pict_UpdatedAvailable.Font = New System.Drawing.Font("Arial", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Pict_UpdatedAvailable.ForeColor = System.Drawing.SystemColors.WindowText
        Pict_UpdatedAvailable.Location = New System.Drawing.Point(13, 400)
        Pict_UpdatedAvailable.Name = "Pict_UpdatedAvailable"
        Pict_UpdatedAvailable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Pict_UpdatedAvailable.Size = New System.Drawing.Size(200, 32)
        Pict_UpdatedAvailable.TabIndex = 5
        Pict_UpdatedAvailable.Visible = False
        ' 
        ' AlphaImgCtl_Update
        ' 
        AlphaImgCtl_Update.Image = My.Resources.Resources.update
        AlphaImgCtl_Update.Location = New System.Drawing.Point(0, 5)
        AlphaImgCtl_Update.Name = "AlphaImgCtl_Update"
        AlphaImgCtl_Update.Size = New System.Drawing.Size(24, 24)
        AlphaImgCtl_Update.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        AlphaImgCtl_Update.TabIndex = 0
        AlphaImgCtl_Update.TabStop = False
        ' 
        ' LblDisponibileUpdate
        ' 
        LblDisponibileUpdate.AutoSize = True
        LblDisponibileUpdate.BackColor = System.Drawing.Color.Transparent
        LblDisponibileUpdate.Cursor = System.Windows.Forms.Cursors.Default
        LblDisponibileUpdate.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        LblDisponibileUpdate.ForeColor = System.Drawing.Color.Black
        LblDisponibileUpdate.Location = New System.Drawing.Point(30, 9)
        LblDisponibileUpdate.Name = "LblDisponibileUpdate"
        LblDisponibileUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblDisponibileUpdate.Size = New System.Drawing.Size(48, 13)
        LblDisponibileUpdate.TabIndex = 6
        LblDisponibileUpdate.Text = "Upgrade"
        LblDisponibileUpdate.Visible = False
        ' 
        ' Picture1
        ' 
        Picture1.BackColor = System.Drawing.Color.White
        Picture1.Controls.Add(Label1)
        Picture1.Controls.Add(AlphaImgCtl3)
        Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Picture1.Font = New System.Drawing.Font("Arial", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Picture1.Location = New System.Drawing.Point(0, 0)
        Picture1.Name = "Picture1"
        Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Picture1.Size = New System.Drawing.Size(460, 81)
        Picture1.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Cursor = System.Windows.Forms.Cursors.Default
        Label1.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Label1.Location = New System.Drawing.Point(361, 51)
        Label1.Name = "Label1"
        Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label1.Size = New System.Drawing.Size(81, 13)
        Label1.TabIndex = 4
        Label1.Text = "Copyright 201X"
        ' 
        ' AlphaImgCtl3
        ' 
        AlphaImgCtl3.Image = My.Resources.Resources.dormeto_logo_b
        AlphaImgCtl3.Location = New System.Drawing.Point(15, 12)
        AlphaImgCtl3.Name = "AlphaImgCtl3"
        AlphaImgCtl3.Size = New System.Drawing.Size(436, 63)
        AlphaImgCtl3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        AlphaImgCtl3.TabIndex = 0
        AlphaImgCtl3.TabStop = False
        ' 
        ' FlatEdit1
        ' 
        FlatEdit1.AcceptsReturn = True
        FlatEdit1.BackColor = System.Drawing.SystemColors.Window
        FlatEdit1.Cursor = System.Windows.Forms.Cursors.IBeam
        FlatEdit1.Font = New System.Drawing.Font("Tahoma", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FlatEdit1.ForeColor = System.Drawing.Color.Black
        FlatEdit1.Location = New System.Drawing.Point(10, 87)
        FlatEdit1.MaxLength = 0
        FlatEdit1.Multiline = True
        FlatEdit1.Name = "FlatEdit1"
        FlatEdit1.RightToLeft = System.Windows.Forms.RightToLeft.No
        FlatEdit1.Size = New System.Drawing.Size(441, 149)
        FlatEdit1.TabIndex = 1
        ' 
        ' FlatEdit2
        ' 
        FlatEdit2.AcceptsReturn = True
        FlatEdit2.BackColor = System.Drawing.SystemColors.Window
        FlatEdit2.Cursor = System.Windows.Forms.Cursors.IBeam
        FlatEdit2.Font = New System.Drawing.Font("Tahoma", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FlatEdit2.ForeColor = System.Drawing.Color.Black
        FlatEdit2.Location = New System.Drawing.Point(10, 242)
        FlatEdit2.MaxLength = 0
        FlatEdit2.Multiline = True
        FlatEdit2.Name = "FlatEdit2"
        FlatEdit2.RightToLeft = System.Windows.Forms.RightToLeft.No
        FlatEdit2.Size = New System.Drawing.Size(441, 129)
        FlatEdit2.TabIndex = 2
        ' 
        ' OKButton
        ' 
        OKButton.BackColor = System.Drawing.SystemColors.Control
        OKButton.Cursor = System.Windows.Forms.Cursors.Default
        OKButton.Enabled = False
        OKButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        OKButton.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        OKButton.Location = New System.Drawing.Point(380, 445)
        OKButton.Name = "OKButton"
        OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        OKButton.Size = New System.Drawing.Size(61, 24)
        OKButton.TabIndex = 3
        OKButton.Tag = "525"
        OKButton.Text = "Ok"
        OKButton.UseVisualStyleBackColor = False
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.BackColor = System.Drawing.Color.Transparent
        Label2.Cursor = System.Windows.Forms.Cursors.Default
        Label2.Font = New System.Drawing.Font("Arial", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = System.Drawing.SystemColors.GrayText
        Label2.Location = New System.Drawing.Point(10, 456)
        Label2.Name = "Label2"
        Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label2.Size = New System.Drawing.Size(39, 14)
        Label2.TabIndex = 11
        Label2.Text = "Label2"
        ' 
        ' FRM_ABOUT
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.Color.White
        ClientSize = New System.Drawing.Size(470, 491)
        ControlBox = False
        Controls.Add(Pict_Alert)
        Controls.Add(Pict_Updated)
        Controls.Add(Pict_UpdatedAvailable)
        Controls.Add(Picture1)
        Controls.Add(FlatEdit1)
        Controls.Add(FlatEdit2)
        Controls.Add(OKButton)
        Controls.Add(Label2)
        Cursor = System.Windows.Forms.Cursors.Default
        Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Location = New System.Drawing.Point(3, 25)
        MaximizeBox = False
        MinimizeBox = False
        Name = "FRM_ABOUT"
        RightToLeft = System.Windows.Forms.RightToLeft.No
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "Dormeto"
        Pict_Alert.ResumeLayout(False)
        Pict_Alert.PerformLayout()
        CType(AlphaImgCtl2, System.ComponentModel.ISupportInitialize).EndInit()
        Pict_Updated.ResumeLayout(False)
        Pict_Updated.PerformLayout()
        CType(AlphaImgCtl1, System.ComponentModel.ISupportInitialize).EndInit()
        Pict_UpdatedAvailable.ResumeLayout(False)
        Pict_UpdatedAvailable.PerformLayout()
        CType(AlphaImgCtl_Update, System.ComponentModel.ISupportInitialize).EndInit()
        Picture1.ResumeLayout(False)
        Picture1.PerformLayout()
        CType(AlphaImgCtl3, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
#End Region
End Class
