Partial Class FormOutput
    Inherits C1.Win.Ribbon.C1RibbonForm

    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents RulerBar1 As TXTextControl.RulerBar
    Friend WithEvents RulerBar2 As TXTextControl.RulerBar
    Friend WithEvents StatusBar1 As TXTextControl.StatusBar
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents TagliaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CopiaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents IncollaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As ToolStripSeparator
    Friend WithEvents ParagrafoToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As ToolStripSeparator
    Friend WithEvents TrovaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Ribbon As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents GroupAppunti As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ButtonIncolla As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonTaglia As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonCopia As C1.Win.Ribbon.RibbonButton
    Friend WithEvents GroupModifica As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ButtonTrova As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonSostituisci As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonElimina As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonAnnulla As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonRipeti As C1.Win.Ribbon.RibbonButton
    Friend WithEvents GroupCarattere As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ComboFont As C1.Win.Ribbon.RibbonFontComboBox
    Friend WithEvents ComboFontSize As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents ToggleBold As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ToggleItalic As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ToggleUnderline As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonSeparator2 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ColorText As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ColorBack As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ToggleTextLeft As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ToggleTextCenter As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ToggletextRight As C1.Win.Ribbon.RibbonToggleButton
End Class
