Partial Class Frm_Strati
	Inherits System.Windows.Forms.Form

	Public WithEvents mnusolograficidxf As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnucopiabmb As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnubmp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnustampa As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuchart As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnu_calcologamma As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnutabellastrati As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnulitologiaAutomatic As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnulitologia As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuesclusioneV As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuesclusi As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuesclusione As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnurigenerastratigrafiapasso As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnustratigrafiapasso As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents CheckCalcoloN160 As System.Windows.Forms.CheckBox
	Public WithEvents Image_Help_Strumenti As System.Windows.Forms.PictureBox
	Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Public WithEvents _Option1_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_0 As System.Windows.Forms.RadioButton
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents LblElaborazioneNumeroColpi As System.Windows.Forms.Label
	Public WithEvents LV As System.Windows.Forms.ListView
	Public WithEvents cmdannulla As System.Windows.Forms.Button
	Public WithEvents cmdok As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.Panel
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents _Cursori_1 As System.Windows.Forms.PictureBox
	Public WithEvents _Cursori_0 As System.Windows.Forms.PictureBox
End Class
