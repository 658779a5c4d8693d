<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Canvas
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.B_Credits = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'B_Credits
        '
        Me.B_Credits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Credits.Cursor = System.Windows.Forms.Cursors.Default
        Me.B_Credits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Credits.Location = New System.Drawing.Point(553, 405)
        Me.B_Credits.Name = "B_Credits"
        Me.B_Credits.Size = New System.Drawing.Size(18, 18)
        Me.B_Credits.TabStop = False
        Me.B_Credits.Text = "i"
        ' 
        ' Canvas
        ' 
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0F, 15.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Cursor = System.Windows.Forms.Cursors.Cross
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "Canvas"
        Me.Size = New System.Drawing.Size(573, 425)
        Me.Controls.Add(Me.B_Credits)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents B_Credits As System.Windows.Forms.Button

End Class
