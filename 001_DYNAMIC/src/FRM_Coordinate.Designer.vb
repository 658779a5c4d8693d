<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Coordinate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents FG2 As C1.Win.FlexGrid.C1FlexGrid
    Public WithEvents CmdAnnulla As System.Windows.Forms.Button
    Public WithEvents Cmdok As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_Coordinate))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FG2 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.CmdAnnulla = New System.Windows.Forms.Button()
        Me.Cmdok = New System.Windows.Forms.Button()
        Me.C1ThemeController1 = New C1.Win.Themes.C1ThemeController()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FG2
        '
        Me.FG2.BackColor = System.Drawing.Color.White
        Me.FG2.BorderStyle = C1.Win.FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FG2.ColumnInfo = resources.GetString("FG2.ColumnInfo")
        Me.FG2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FG2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FG2.Location = New System.Drawing.Point(3, 3)
        Me.FG2.Name = "FG2"
        Me.FG2.Rows.DefaultSize = 19
        Me.FG2.Size = New System.Drawing.Size(524, 390)
        Me.FG2.StyleInfo = resources.GetString("FG2.StyleInfo")
        Me.FG2.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.FG2, "(none)")
        Me.FG2.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        '
        'CmdAnnulla
        '
        Me.CmdAnnulla.BackColor = System.Drawing.SystemColors.Control
        Me.CmdAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmdAnnulla.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.CmdAnnulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdAnnulla.Location = New System.Drawing.Point(467, 440)
        Me.CmdAnnulla.Name = "CmdAnnulla"
        Me.CmdAnnulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdAnnulla.Size = New System.Drawing.Size(70, 23)
        Me.CmdAnnulla.TabIndex = 1
        Me.CmdAnnulla.Tag = "1011"
        Me.CmdAnnulla.Text = "Cancel"
        Me.CmdAnnulla.UseVisualStyleBackColor = False
        '
        'Cmdok
        '
        Me.Cmdok.BackColor = System.Drawing.SystemColors.Control
        Me.Cmdok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cmdok.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Cmdok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmdok.Location = New System.Drawing.Point(391, 440)
        Me.Cmdok.Name = "Cmdok"
        Me.Cmdok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmdok.Size = New System.Drawing.Size(70, 23)
        Me.Cmdok.TabIndex = 2
        Me.Cmdok.Tag = "1010"
        Me.Cmdok.Text = "Save"
        Me.Cmdok.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 396)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(524, 26)
        Me.Label1.TabIndex = 3
        Me.Label1.Tag = "1352"
        Me.Label1.Text = "Coordinate | Relative to cartesian axis and vertices| geographical (Longitude, La" & _
    "titude, Altitude)"
        Me.C1ThemeController1.SetTheme(Me.Label1, "Office2016Colorful")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FG2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(530, 422)
        Me.TableLayoutPanel1.TabIndex = 4
        Me.C1ThemeController1.SetTheme(Me.TableLayoutPanel1, "Office2016Colorful")
        '
        'FRM_Coordinate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(554, 475)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CmdAnnulla)
        Me.Controls.Add(Me.Cmdok)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_Coordinate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1351"
        Me.Text = "Coordinate"
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
