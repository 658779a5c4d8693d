' A Windows Forms dialog class whose fields hold its controls (menu items, file and print dialogs,
' text boxes, labels, a tree view, a progress bar and a theme controller) along with private
' calculation and layout state. The constructor builds the controls through InitializeComponent,
' and Dispose releases the component container before the base form cleans up. Fields marked
' WithEvents can be bound to handlers through Handles clauses, and reassigning such a field moves
' those bindings to the new object.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 and the three dialogs are declared without WithEvents, so no Handles clause can
    ''' attach to their events. Handlers for them would need AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuinviacorrelazione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnugestione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuseleziona As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnucopia As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnutaglia As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnucalcellatabella As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuannulla As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuripristina As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnustampa As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuzoomp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuzoommmeno As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnusalva As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Mnupersonalizza As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuexport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnucomprimi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnurtv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public CmDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CmDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CmDialog1Print As System.Windows.Forms.PrintDialog
    Public WithEvents Textmetodo As System.Windows.Forms.TextBox
    Public WithEvents Txtparent As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Trv As System.Windows.Forms.TreeView
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents Label4_panel As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel

    ''' <summary>
    ''' A class-level Dim is Private. These fields start at False, zero or Nothing until code
    ''' assigns them.
    ''' </summary>
    Dim CalcoloInCorso As Boolean
    Dim Jprova As Short
    Dim MargSup As Single
    Dim MargInf As Single
    Dim MargSin As Single
    Dim MargDes As Single
    Dim Header_Text As String
    Dim mostraetichettegrafico As Boolean
    Dim AccelerazioneAg As Single
    Public TablecolorBack As Integer
    Public TablecolorHeading As Integer
    Public TableStyleCell As Short
    ''' <summary>
    ''' Typed as Object, so member access on it is late-bound and is checked only at run time.
    ''' </summary>
    Public CenniTeorici_Renamed As Object
    Private calcolata As Boolean
    Dim PreseFalda As Boolean
    ''' <summary>
    ''' The array is Nothing until it is assigned, so indexing it or reading its length before then
    ''' throws.
    ''' </summary>
    Private strati() As Strato

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because those fields are
    ''' Nothing until it has run.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The container is disposed only when Disposing is True, which is the explicit Dispose
        ' path rather than finalization. The null check covers the case where no container was
        ' ever created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and child controls are still
        ' released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
