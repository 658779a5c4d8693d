<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_RASTER
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then
                imgCorrente?.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_RASTER))
        Me.TBimg = New System.Windows.Forms.TextBox()
        Me.BTNOpen = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TBY = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TBX = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TBDistanzareale = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.VD = New Dormeto.xDirectCad.Canvas()
        Me.TbDistanzaMisurata = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MisuraDistanzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBimg
        '
        Me.TBimg.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.TBimg.Location = New System.Drawing.Point(8, 32)
        Me.TBimg.Name = DYNAMIC.ax.ir(1536)
        Me.TBimg.Size = New System.Drawing.Size(321, 22)
        Me.TBimg.TabIndex = 4
        '
        'BTNOpen
        '
        Me.BTNOpen.BackColor = System.Drawing.Color.Transparent
        Me.BTNOpen.FlatAppearance.BorderSize = 0
        Me.BTNOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTNOpen.Font = New System.Drawing.Font(DYNAMIC.ax.ir(1562), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTNOpen.Image = CType(resources.GetObject(DYNAMIC.ax.ir(1555)), System.Drawing.Image)
        Me.BTNOpen.Location = New System.Drawing.Point(335, 31)
        Me.BTNOpen.Name = DYNAMIC.ax.ir(1573)
        Me.BTNOpen.Size = New System.Drawing.Size(23, 23)
        Me.BTNOpen.TabIndex = 5
        Me.BTNOpen.Text = DYNAMIC.ax.ir(1597)
        Me.BTNOpen.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TBY)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TBX)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(365, 116)
        Me.GroupBox1.Name = DYNAMIC.ax.ir(1594)
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Size = New System.Drawing.Size(278, 92)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = DYNAMIC.ax.ir(1584)
        Me.GroupBox1.Text = DYNAMIC.ax.ir(1604)
        '
        'TBY
        '
        Me.TBY.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.TBY.Location = New System.Drawing.Point(181, 51)
        Me.TBY.Name = DYNAMIC.ax.ir(1641)
        Me.TBY.Size = New System.Drawing.Size(67, 22)
        Me.TBY.TabIndex = 3
        Me.TBY.Text = DYNAMIC.ax.ir(1637)
        Me.TBY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.Label3.Location = New System.Drawing.Point(8, 54)
        Me.Label3.Name = DYNAMIC.ax.ir(2842)
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Tag = DYNAMIC.ax.ir(2850)
        Me.Label3.Text = DYNAMIC.ax.ir(2895)
        '
        'TBX
        '
        Me.TBX.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.TBX.Location = New System.Drawing.Point(181, 23)
        Me.TBX.Name = DYNAMIC.ax.ir(2910)
        Me.TBX.Size = New System.Drawing.Size(67, 22)
        Me.TBX.TabIndex = 1
        Me.TBX.Text = DYNAMIC.ax.ir(1637)
        Me.TBX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.Label2.Location = New System.Drawing.Point(8, 26)
        Me.Label2.Name = DYNAMIC.ax.ir(3263)
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Tag = DYNAMIC.ax.ir(3321)
        Me.Label2.Text = DYNAMIC.ax.ir(12554)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.Label4.Location = New System.Drawing.Point(365, 63)
        Me.Label4.Name = DYNAMIC.ax.ir(12566)
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Tag = DYNAMIC.ax.ir(12602)
        Me.Label4.Text = DYNAMIC.ax.ir(12598)
        '
        'TBDistanzareale
        '
        Me.TBDistanzareale.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.TBDistanzareale.Location = New System.Drawing.Point(546, 60)
        Me.TBDistanzareale.Name = DYNAMIC.ax.ir(12615)
        Me.TBDistanzareale.Size = New System.Drawing.Size(67, 22)
        Me.TBDistanzareale.TabIndex = 8
        Me.TBDistanzareale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.Label5.Location = New System.Drawing.Point(619, 63)
        Me.Label5.Name = DYNAMIC.ax.ir(12750)
        Me.Label5.Size = New System.Drawing.Size(16, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = DYNAMIC.ax.ir(13863)
        '
        'BtnOk
        '
        Me.BtnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnOk.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.BtnOk.Location = New System.Drawing.Point(471, 418)
        Me.BtnOk.Name = DYNAMIC.ax.ir(13857)
        Me.BtnOk.Size = New System.Drawing.Size(80, 23)
        Me.BtnOk.TabIndex = 10
        Me.BtnOk.Text = DYNAMIC.ax.ir(13899)
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnCancel.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.BtnCancel.Location = New System.Drawing.Point(557, 418)
        Me.BtnCancel.Name = DYNAMIC.ax.ir(13959)
        Me.BtnCancel.Size = New System.Drawing.Size(86, 23)
        Me.BtnCancel.TabIndex = 11
        Me.BtnCancel.Tag = DYNAMIC.ax.ir(13995)
        Me.BtnCancel.Text = DYNAMIC.ax.ir(14786)
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'VD
        '
        Me.VD.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.VD.AllowDrop = True
        Me.VD.AllowMouseFunct = True
        Me.VD.AngleDistance = DYNAMIC.ax.ir(14845)
        Me.VD.BackColor = System.Drawing.Color.White
        Me.VD.DrawColor = System.Drawing.Color.Black
        Me.VD.DrawSmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.VD.DrawStyle = Dormeto.xDirectCad.DormeToCad.Objects.ClassEnum.EnumLineStyle.LineStyleSolid
        Me.VD.ForeColor = System.Drawing.Color.Black
        Me.VD.GuideLines = False
        Me.VD.License = DYNAMIC.ax.ir(15929)
        Me.VD.Location = New System.Drawing.Point(8, 60)
        Me.VD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VD.Name = DYNAMIC.ax.ir(15510)
        Me.VD.Size = New System.Drawing.Size(350, 350)
        Me.VD.TabIndex = 19
        Me.VD.Trial = False
        Me.VD.ZoomRWindow = False
        '
        'TbDistanzaMisurata
        '
        Me.TbDistanzaMisurata.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.TbDistanzaMisurata.Location = New System.Drawing.Point(546, 88)
        Me.TbDistanzaMisurata.Name = DYNAMIC.ax.ir(15551)
        Me.TbDistanzaMisurata.Size = New System.Drawing.Size(67, 22)
        Me.TbDistanzaMisurata.TabIndex = 22
        Me.TbDistanzaMisurata.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.Label1.Location = New System.Drawing.Point(365, 92)
        Me.Label1.Name = DYNAMIC.ax.ir(15569)
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Tag = DYNAMIC.ax.ir(9085)
        Me.Label1.Text = DYNAMIC.ax.ir(9097)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.Label6.Location = New System.Drawing.Point(619, 91)
        Me.Label6.Name = DYNAMIC.ax.ir(9107)
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = DYNAMIC.ax.ir(13863)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(365, 211)
        Me.Label7.Name = DYNAMIC.ax.ir(9123)
        Me.Label7.Size = New System.Drawing.Size(278, 188)
        Me.Label7.TabIndex = 24
        Me.Label7.Tag = DYNAMIC.ax.ir(9136)
        Me.Label7.Text = DYNAMIC.ax.ir(9190)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MisuraDistanzaToolStripMenuItem, Me.ZoomTuttoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(5, 5)
        Me.MenuStrip1.Name = DYNAMIC.ax.ir(8393)
        Me.MenuStrip1.Size = New System.Drawing.Size(644, 24)
        Me.MenuStrip1.TabIndex = 25
        Me.MenuStrip1.Text = DYNAMIC.ax.ir(8393)
        '
        'MisuraDistanzaToolStripMenuItem
        '
        Me.MisuraDistanzaToolStripMenuItem.CheckOnClick = True
        Me.MisuraDistanzaToolStripMenuItem.Name = DYNAMIC.ax.ir(8414)
        Me.MisuraDistanzaToolStripMenuItem.Size = New System.Drawing.Size(101, 20)
        Me.MisuraDistanzaToolStripMenuItem.Tag = DYNAMIC.ax.ir(8605)
        Me.MisuraDistanzaToolStripMenuItem.Text = DYNAMIC.ax.ir(8600)
        '
        'ZoomTuttoToolStripMenuItem
        '
        Me.ZoomTuttoToolStripMenuItem.Name = DYNAMIC.ax.ir(8616)
        Me.ZoomTuttoToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ZoomTuttoToolStripMenuItem.Tag = DYNAMIC.ax.ir(8653)
        Me.ZoomTuttoToolStripMenuItem.Text = DYNAMIC.ax.ir(8648)
        '
        'FRM_RASTER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 452)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TbDistanzaMisurata)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.VD)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TBDistanzareale)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BTNOpen)
        Me.Controls.Add(Me.TBimg)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font(DYNAMIC.ax.ir(510), 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = DYNAMIC.ax.ir(9560)
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = DYNAMIC.ax.ir(9570)
        Me.Text = DYNAMIC.ax.ir(9588)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TBimg As TextBox
    Friend WithEvents BTNOpen As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TBY As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TBX As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TBDistanzareale As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents BtnOk As Button
    Friend WithEvents BtnCancel As Button
    Friend WithEvents VD As Dormeto.xDirectCad.Canvas
    Friend WithEvents TbDistanzaMisurata As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MisuraDistanzaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoomTuttoToolStripMenuItem As ToolStripMenuItem
End Class
