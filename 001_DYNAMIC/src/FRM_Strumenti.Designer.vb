<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Strumenti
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

    Public WithEvents FG2 As C1.Win.FlexGrid.C1FlexGrid
    Public WithEvents CmdAnnulla As System.Windows.Forms.Button
    Public WithEvents Cmdok As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FG2 = New C1.Win.FlexGrid.C1FlexGrid()
        Me.CmdAnnulla = New System.Windows.Forms.Button()
        Me.Cmdok = New System.Windows.Forms.Button()
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FG2
        '
        Me.FG2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FG2.BackColor = System.Drawing.Color.White
        Me.FG2.Location = New System.Drawing.Point(12, 12)
        Me.FG2.Name = "FG2"
        Me.FG2.Rows.DefaultSize = 19
        Me.FG2.Size = New System.Drawing.Size(760, 380)
        Me.FG2.TabIndex = 0
        '
        'CmdAnnulla
        '
        Me.CmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdAnnulla.Location = New System.Drawing.Point(702, 402)
        Me.CmdAnnulla.Name = "CmdAnnulla"
        Me.CmdAnnulla.Size = New System.Drawing.Size(70, 23)
        Me.CmdAnnulla.TabIndex = 1
        Me.CmdAnnulla.Tag = "1011"
        Me.CmdAnnulla.Text = "Cancel"
        '
        'Cmdok
        '
        Me.Cmdok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cmdok.Location = New System.Drawing.Point(626, 402)
        Me.Cmdok.Name = "Cmdok"
        Me.Cmdok.Size = New System.Drawing.Size(70, 23)
        Me.Cmdok.TabIndex = 2
        Me.Cmdok.Tag = "1010"
        Me.Cmdok.Text = "Save"
        '
        'FRM_Strumenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdAnnulla
        Me.ClientSize = New System.Drawing.Size(784, 437)
        Me.Controls.Add(Me.FG2)
        Me.Controls.Add(Me.CmdAnnulla)
        Me.Controls.Add(Me.Cmdok)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.MinimizeBox = False
        Me.Name = "FRM_Strumenti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "332"
        Me.Text = "Instruments"
        CType(Me.FG2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
