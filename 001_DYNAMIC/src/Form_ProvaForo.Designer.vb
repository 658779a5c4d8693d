<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ProvaForo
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

    Public WithEvents SSPanel7_panel As System.Windows.Forms.Label
    Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
    Public WithEvents Cmbstrumenti As System.Windows.Forms.ComboBox
    Friend WithEvents lab_lat As System.Windows.Forms.TextBox
    Friend WithEvents lab_long As System.Windows.Forms.TextBox
    Friend WithEvents lab_quota As System.Windows.Forms.TextBox
    Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
    Public WithEvents TbData As System.Windows.Forms.TextBox
    Public WithEvents Txt_Note As System.Windows.Forms.TextBox
    Friend WithEvents _cColor_0 As System.Windows.Forms.PictureBox
    Public WithEvents CbSisma As System.Windows.Forms.ComboBox
    Public WithEvents ComboFalda As System.Windows.Forms.ComboBox
    Friend WithEvents FG3 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents FGSpt As C1.Win.FlexGrid.C1FlexGrid
    Public WithEvents cmdok As System.Windows.Forms.Button
    Public WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SSPanel7_panel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me._Text1_0 = New System.Windows.Forms.TextBox()
        Me.Cmbstrumenti = New System.Windows.Forms.ComboBox()
        Me.lab_lat = New System.Windows.Forms.TextBox()
        Me.lab_long = New System.Windows.Forms.TextBox()
        Me.lab_quota = New System.Windows.Forms.TextBox()
        Me._Text1_4 = New System.Windows.Forms.TextBox()
        Me._Text1_5 = New System.Windows.Forms.TextBox()
        Me.TbData = New System.Windows.Forms.TextBox()
        Me.Txt_Note = New System.Windows.Forms.TextBox()
        Me._cColor_0 = New System.Windows.Forms.PictureBox()
        Me.CbSisma = New System.Windows.Forms.ComboBox()
        Me.ComboFalda = New System.Windows.Forms.ComboBox()
        Me.FG3 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.FGSpt = New C1.Win.FlexGrid.C1FlexGrid()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        CType(Me._cColor_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FG3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FGSpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSPanel7_panel
        '
        Me.SSPanel7_panel.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.SSPanel7_panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SSPanel7_panel.Name = "SSPanel7_panel"
        Me.SSPanel7_panel.Size = New System.Drawing.Size(560, 24)
        Me.SSPanel7_panel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1: one caption and one field per row
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 32)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(300, 340)
        Dim campi() As System.Windows.Forms.Control = {Me._Text1_0, Me.Cmbstrumenti, Me.lab_lat, Me.lab_long, Me.lab_quota, Me._Text1_4,
            Me._Text1_5, Me.TbData, Me.Txt_Note, Me._cColor_0, Me.CbSisma, Me.ComboFalda}
        Dim didascalie() As String = {"Sigla", "Strumento", "Lat", "Long", "Quota", "Prof. (m)", "Diametro foro", "Data", "Note", "Colore", "ag", "Falda"}
        Me.TableLayoutPanel1.RowCount = campi.Length
        For i As Integer = 0 To campi.Length - 1
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
            Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label With {.Text = didascalie(i), .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, i)
            campi(i).Dock = System.Windows.Forms.DockStyle.Fill
            campi(i).TabIndex = i
            Me.TableLayoutPanel1.Controls.Add(campi(i), 1, i)
        Next
        Me._Text1_0.Name = "_Text1_0"
        Me.Cmbstrumenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmbstrumenti.Name = "Cmbstrumenti"
        Me.lab_lat.Name = "lab_lat"
        Me.lab_long.Name = "lab_long"
        Me.lab_quota.Name = "lab_quota"
        Me._Text1_4.Name = "_Text1_4"
        Me._Text1_5.Name = "_Text1_5"
        Me.TbData.Name = "TbData"
        Me.Txt_Note.Name = "Txt_Note"
        Me._cColor_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cColor_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me._cColor_0.Name = "_cColor_0"
        Me.CbSisma.Name = "CbSisma"
        Me.ComboFalda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFalda.Name = "ComboFalda"
        '
        'FG3
        '
        Me.FG3.BackColor = System.Drawing.Color.White
        Me.FG3.Location = New System.Drawing.Point(324, 32)
        Me.FG3.Name = "FG3"
        Me.FG3.Rows.Count = 11
        Me.FG3.Cols.Count = 2
        Me.FG3.Cols.Fixed = 0
        Me.FG3.Rows.DefaultSize = 19
        Me.FG3.Size = New System.Drawing.Size(224, 166)
        Me.FG3.TabIndex = 12
        '
        'FGSpt: the start depth of each SPT, one per row
        '
        Me.FGSpt.BackColor = System.Drawing.Color.White
        Me.FGSpt.Location = New System.Drawing.Point(324, 206)
        Me.FGSpt.Name = "FGSpt"
        Me.FGSpt.Rows.Count = 41
        Me.FGSpt.Cols.Count = 1
        Me.FGSpt.Cols.Fixed = 0
        Me.FGSpt.Rows.DefaultSize = 19
        Me.FGSpt.Size = New System.Drawing.Size(224, 166)
        Me.FGSpt.TabIndex = 13
        '
        'cmdok
        '
        Me.cmdok.Location = New System.Drawing.Point(402, 382)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(70, 23)
        Me.cmdok.TabIndex = 14
        Me.cmdok.Tag = "1010"
        Me.cmdok.Text = "OK"
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(478, 382)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(70, 23)
        Me.BtnCancel.TabIndex = 15
        Me.BtnCancel.Tag = "1011"
        Me.BtnCancel.Text = "Cancel"
        '
        'Form_ProvaForo
        '
        Me.AcceptButton = Me.cmdok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(560, 415)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.FG3)
        Me.Controls.Add(Me.FGSpt)
        Me.Controls.Add(Me.cmdok)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.SSPanel7_panel)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_ProvaForo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me._cColor_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FG3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FGSpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
