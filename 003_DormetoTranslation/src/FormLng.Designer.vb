Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLng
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelCurrentLang = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.LanguageComboBox = New System.Windows.Forms.ComboBox()
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.InnerLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.IconPanel = New System.Windows.Forms.Panel()
        Me.LogoPanel = New System.Windows.Forms.Panel()
        Me.MainLayout.SuspendLayout()
        Me.InnerLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelCurrentLang
        '
        Me.LabelCurrentLang.BackColor = System.Drawing.Color.Transparent
        Me.LabelCurrentLang.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LabelCurrentLang.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.LabelCurrentLang.Location = New System.Drawing.Point(148, 9)
        Me.LabelCurrentLang.Name = "LabelCurrentLang"
        Me.LabelCurrentLang.Padding = New System.Windows.Forms.Padding(5)
        Me.LabelCurrentLang.Size = New System.Drawing.Size(158, 133)
        Me.LabelCurrentLang.TabIndex = 1
        Me.LabelCurrentLang.Text = "Current Language"
        Me.LabelCurrentLang.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OkButton
        '
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OkButton.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.OkButton.Location = New System.Drawing.Point(206, 150)
        Me.OkButton.Name = "BtnOK"
        Me.OkButton.Size = New System.Drawing.Size(100, 23)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "Ok"
        '
        'LanguageComboBox
        '
        Me.LanguageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LanguageComboBox.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LanguageComboBox.Location = New System.Drawing.Point(12, 150)
        Me.LanguageComboBox.MaxDropDownItems = 5
        Me.LanguageComboBox.Name = "CmbLang"
        Me.LanguageComboBox.Size = New System.Drawing.Size(191, 23)
        Me.LanguageComboBox.TabIndex = 3
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 3
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.Controls.Add(Me.InnerLayout, 0, 0)
        Me.MainLayout.Location = New System.Drawing.Point(506, 250)
        Me.MainLayout.Name = "GroupBoxDataStampa"
        Me.MainLayout.RowCount = 2
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.MainLayout.Size = New System.Drawing.Size(231, 122)
        Me.MainLayout.TabIndex = 4
        '
        'InnerLayout
        '
        Me.InnerLayout.BackColor = System.Drawing.Color.White
        Me.InnerLayout.ColumnCount = 1
        Me.InnerLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.InnerLayout.Controls.Add(Me.IconPanel, 0, 0)
        Me.InnerLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerLayout.Location = New System.Drawing.Point(3, 3)
        Me.InnerLayout.Name = "TableLayoutPanelLogo"
        Me.InnerLayout.RowCount = 1
        Me.InnerLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.InnerLayout.Size = New System.Drawing.Size(63, 85)
        Me.InnerLayout.TabIndex = 4
        '
        'IconPanel
        '
        Me.IconPanel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.IconPanel.BackgroundImage = My.Resources.Resources.FirstBitmap
        Me.IconPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.IconPanel.Location = New System.Drawing.Point(14, 25)
        Me.IconPanel.Name = "Flag"
        Me.IconPanel.Size = New System.Drawing.Size(35, 35)
        Me.IconPanel.TabIndex = 0
        '
        'LogoPanel
        '
        Me.LogoPanel.BackgroundImage = My.Resources.Resources.SecondBitmap
        Me.LogoPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.LogoPanel.Location = New System.Drawing.Point(12, 9)
        Me.LogoPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.LogoPanel.Name = "Gruppo"
        Me.LogoPanel.Size = New System.Drawing.Size(133, 133)
        Me.LogoPanel.TabIndex = 5
        '
        'FormLng
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 183)
        Me.Controls.Add(Me.LabelCurrentLang)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.LanguageComboBox)
        Me.Controls.Add(Me.LogoPanel)
        Me.Controls.Add(Me.MainLayout)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLng"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Language"
        Me.MainLayout.ResumeLayout(False)
        Me.InnerLayout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents LanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LabelCurrentLang As System.Windows.Forms.Label
    Friend WithEvents InnerLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents IconPanel As System.Windows.Forms.Panel
    Friend WithEvents LogoPanel As System.Windows.Forms.Panel

End Class
