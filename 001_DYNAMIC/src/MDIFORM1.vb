' Declares the fields of an MDI parent form built on the Windows Forms designer. These include the
' designer's component container, a tooltip, open and save file dialogs, ribbon buttons, toggles,
' separators, groups and a progress bar, a theme controller and two tab pages. It also holds
' form-level state and a set of fixed constants.
Imports System.Resources
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDIFORM1
    Inherits System.Windows.Forms.Form

#Region "DECLARATIONS"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These fields are Public but not WithEvents, so other code can reach them directly, yet
    ''' Handles clauses cannot bind to their events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls' events. Assigning a new object to
    ''' one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents RibbonSeparator25 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RbTVista3D As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonSeparator33 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RBModello3D As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RBVisualizzaCoordinate As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RbAssiRiferimento As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonSeparator34 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents PaneStrumenti As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator35 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator36 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents Panegrid As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonSeparator171 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator37 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonButton16 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RbApriCartellaPrinxcipale As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonProgressBar1 As C1.Win.Ribbon.RibbonProgressBar
    Friend WithEvents RibbonButton8 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator38 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonButton9 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator39 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RibbonSeparator40 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator30 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonGroup3 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RB_AutoLearning As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonToggleButton1 As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonGroup13 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RTB_ElaborazioneRIdotta As C1.Win.Ribbon.RibbonToggleButton

    ''' <summary>
    ''' Typed as the interface, so any implementing object can be assigned. It stays Nothing until
    ''' something sets it.
    ''' </summary>
    Public checkUpd As ICheckVersion
    Public File1 As FileListBox
    ''' <summary>
    ''' Dim at class scope makes this Private to the form. As a Short it starts at 0 and cannot
    ''' exceed 32767.
    ''' </summary>
    Dim SalvaOgni As Short
    ''' <summary>
    ''' These single-character constants are fixed at compile time, and their values are copied into
    ''' each place that uses them.
    ''' </summary>
    Const Undo As String = "U"
    Const Redo As String = "R"
    Public ColoreCorrente As Integer
    ''' <summary>
    ''' These values are Short constants, so each must fit the Short range and cannot change at run
    ''' time.
    ''' </summary>
    Const ID_TEXT_HIGHLIGHTCOLOR As Short = 23
    Const ID_DRAW_LINEA As Short = 3061
    Const ID_DRAW_CERCHIO As Short = 3060
    Const ID_ESPORTA_LETTURE As Short = 3067
    Const ID_ESPORTA_ELABORAZIONEAUTORE As Short = 3062
    Const ID_ESPORTA_ELABORAZIONITUTTIAUTORI As Short = 947
#End Region

End Class
