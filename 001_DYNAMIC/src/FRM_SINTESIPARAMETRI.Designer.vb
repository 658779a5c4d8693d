<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_SINTESIPARAMETRI
#Region "Codice generato da Progettazione Windows Form "
	Inherits System.Windows.Forms.Form

	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents mnucopia As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnustampa As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents FG2 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_SINTESIPARAMETRI))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnufile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucopia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.FG2 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        Me.MainMenu1.SuspendLayout()
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnufile})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(6, 4, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(567, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'mnufile
        '
        Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucopia, Me.mnustampa})
        Me.mnufile.Name = "mnufile"
        Me.mnufile.Size = New System.Drawing.Size(37, 19)
        Me.mnufile.Text = "File"
        Me.mnufile.Visible = False
        '
        'mnucopia
        '
        Me.mnucopia.Name = "mnucopia"
        Me.mnucopia.Size = New System.Drawing.Size(114, 22)
        Me.mnucopia.Text = "Copy to clipboard"
        '
        'mnustampa
        '
        Me.mnustampa.Name = "mnustampa"
        Me.mnustampa.Size = New System.Drawing.Size(114, 22)
        Me.mnustampa.Text = "Print"
        '
        'FG2
        '
        Me.FG2.BackColor = System.Drawing.Color.White
        Me.FG2.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.FG2.ColumnInfo = "14,1,0,0,0,100,Columns:"
        Me.FG2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FG2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG2.Location = New System.Drawing.Point(0, 24)
        Me.FG2.Name = "FG2"
        Me.FG2.Padding = New System.Windows.Forms.Padding(0, 19, 0, 0)
        Me.FG2.Rows.DefaultSize = 19
        Me.FG2.Size = New System.Drawing.Size(567, 376)
        Me.FG2.StyleInfo = resources.GetString("FG2.StyleInfo")
        Me.FG2.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.FG2, "(none)")
        Me.FG2.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'FRM_SINTESIPARAMETRI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(567, 400)
        Me.Controls.Add(Me.FG2)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MinimizeBox = False
        Me.Name = "FRM_SINTESIPARAMETRI"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "1003"
        Me.Text = "Overview"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
