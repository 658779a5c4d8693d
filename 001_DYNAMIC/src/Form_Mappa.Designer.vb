<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Mappa
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextWGS84Lat = New System.Windows.Forms.TextBox()
        Me.TextWGS84Long = New System.Windows.Forms.TextBox()
        Me.TextZona = New System.Windows.Forms.TextBox()
        Me.PushButtonIndividuaZona = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.bOk = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.WebBrowser1 = New Dormeto.WebBrowser.GSControlWebBrowser()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextWGS84Lat
        '
        Me.TextWGS84Lat.AcceptsReturn = True
        Me.TextWGS84Lat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextWGS84Lat.BackColor = System.Drawing.SystemColors.Window
        Me.TextWGS84Lat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWGS84Lat.Font = New System.Drawing.Font("", 8.25!)
        Me.TextWGS84Lat.ForeColor = System.Drawing.Color.Black
        Me.TextWGS84Lat.Location = New System.Drawing.Point(116, 5)
        Me.TextWGS84Lat.MaxLength = 0
        Me.TextWGS84Lat.Name = "TextWGS84Lat"
        Me.TextWGS84Lat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWGS84Lat.Size = New System.Drawing.Size(150, 22)
        Me.TextWGS84Lat.TabIndex = 38
        Me.TextWGS84Lat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextWGS84Long
        '
        Me.TextWGS84Long.AcceptsReturn = True
        Me.TextWGS84Long.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextWGS84Long.BackColor = System.Drawing.SystemColors.Window
        Me.TextWGS84Long.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWGS84Long.Font = New System.Drawing.Font("", 8.25!)
        Me.TextWGS84Long.ForeColor = System.Drawing.Color.Black
        Me.TextWGS84Long.Location = New System.Drawing.Point(272, 5)
        Me.TextWGS84Long.MaxLength = 0
        Me.TextWGS84Long.Name = "TextWGS84Long"
        Me.TextWGS84Long.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWGS84Long.Size = New System.Drawing.Size(150, 22)
        Me.TextWGS84Long.TabIndex = 40
        Me.TextWGS84Long.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextZona
        '
        Me.TextZona.AcceptsReturn = True
        Me.TextZona.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextZona.BackColor = System.Drawing.SystemColors.Window
        Me.TextZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextZona.Font = New System.Drawing.Font("", 8.25!)
        Me.TextZona.ForeColor = System.Drawing.Color.Black
        Me.TextZona.Location = New System.Drawing.Point(42, 7)
        Me.TextZona.MaxLength = 0
        Me.TextZona.Name = "TextZona"
        Me.TextZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextZona.Size = New System.Drawing.Size(627, 22)
        Me.TextZona.TabIndex = 37
        '
        'PushButtonIndividuaZona
        '
        Me.PushButtonIndividuaZona.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PushButtonIndividuaZona.BackColor = System.Drawing.SystemColors.Control
        Me.PushButtonIndividuaZona.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PushButtonIndividuaZona.Font = New System.Drawing.Font("", 8.25!)
        Me.PushButtonIndividuaZona.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PushButtonIndividuaZona.Location = New System.Drawing.Point(675, 6)
        Me.PushButtonIndividuaZona.Name = "PushButtonIndividuaZona"
        Me.PushButtonIndividuaZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButtonIndividuaZona.Size = New System.Drawing.Size(100, 23)
        Me.PushButtonIndividuaZona.TabIndex = 39
        Me.PushButtonIndividuaZona.Text = ""
        Me.PushButtonIndividuaZona.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Command2.Font = New System.Drawing.Font("", 8.25!)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(693, 4)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(82, 23)
        Me.Command2.TabIndex = 42
        Me.Command2.Tag = ""
        Me.Command2.Text = ""
        Me.Command2.UseVisualStyleBackColor = False
        '
        'bOk
        '
        Me.bOk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bOk.BackColor = System.Drawing.SystemColors.Control
        Me.bOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bOk.Font = New System.Drawing.Font("", 8.25!)
        Me.bOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bOk.Location = New System.Drawing.Point(607, 4)
        Me.bOk.Name = "bOk"
        Me.bOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bOk.Size = New System.Drawing.Size(80, 23)
        Me.bOk.TabIndex = 41
        Me.bOk.Tag = ""
        Me.bOk.Text = ""
        Me.bOk.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(3, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextZona, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PushButtonIndividuaZona, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(778, 36)
        Me.TableLayoutPanel1.TabIndex = 44
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Command2, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.bOk, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextWGS84Long, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextWGS84Lat, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 426)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(778, 32)
        Me.TableLayoutPanel2.TabIndex = 45
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.WebBrowser1, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(784, 461)
        Me.TableLayoutPanel3.TabIndex = 46
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WebBrowser1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 45)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.SelectedLanguage = ""
        Me.WebBrowser1.Size = New System.Drawing.Size(778, 375)
        Me.WebBrowser1.TabIndex = 46
        '
        'Form_Mappa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 500)
        Me.Name = "Form_Mappa"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form_Mappa"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents TextWGS84Lat As System.Windows.Forms.TextBox
    Public WithEvents TextWGS84Long As System.Windows.Forms.TextBox
    Public WithEvents TextZona As System.Windows.Forms.TextBox
    Public WithEvents PushButtonIndividuaZona As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents bOk As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label4 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents WebBrowser1 As Dormeto.WebBrowser.GSControlWebBrowser
End Class
