Partial Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuff As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuesporta As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnum1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuparametricaratteristici As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuprova As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnunuova As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuforo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnugestione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnucreasezione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnueliminasezione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnusezione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuopzelaborato As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuopz1 As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents _Cursori_0 As System.Windows.Forms.PictureBox
    Public WithEvents _Cursori_1 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_15 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_14 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_7 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_1 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_3 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_4 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_5 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_6 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_9 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_12 As System.Windows.Forms.PictureBox
    Public WithEvents _Imgcursor_13 As System.Windows.Forms.PictureBox
End Class
