Partial Class USC_PREFER
    Inherits System.Windows.Forms.UserControl

    Public WithEvents framesocieta As System.Windows.Forms.GroupBox
    Public WithEvents fretini As System.Windows.Forms.GroupBox
    Public WithEvents frelazione As System.Windows.Forms.GroupBox
    Public WithEvents fraSample1 As System.Windows.Forms.GroupBox
End Class
