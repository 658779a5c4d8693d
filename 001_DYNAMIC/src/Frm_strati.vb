' Declares the menu items, tab pages, C1FlexGrid grids, drawing canvases, picture box and theme
' controller of the Frm_Strati form, together with its private working state. That state covers
' coefficients, instrument and layer counters, and arrays of layer positions. Control fields are
' declared WithEvents so Handles clauses can bind their events. Dispose frees the components
' container before the base Form cleans up.
Imports Dormeto.ChPars_Rd
Imports CoordinateSharp
Imports C1.Win.FlexGrid
Imports Dormeto.DirectCad.Net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Frm_Strati
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public exposes these menu items to code outside the form; with WithEvents, assigning a new
    ''' item to a field moves any Handles-bound handlers from the old item to the new one.
    ''' </summary>
    Public WithEvents mnucolore As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnutexture As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuselezionatutto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnucopia As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuincolla As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnutaglia As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnum2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnugridp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnugridm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuesporta As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuopzionigrafico1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnugestionetesti As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuopzioni As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudeseleziona As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuinsertlayer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FullPage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnusposta As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuesportaexcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSFg2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each FlexGrid sits on its own TabPage inside a TabControl, so only the grid on the selected
    ''' tab is visible at a time.
    ''' </summary>
    Friend WithEvents Fg2 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Fg2R As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TBS As System.Windows.Forms.TabControl
    Friend WithEvents Incoerenti As System.Windows.Forms.TabPage
    Friend WithEvents Coesivi As System.Windows.Forms.TabPage
    Friend WithEvents Rocce As System.Windows.Forms.TabPage
    Friend WithEvents Altri As System.Windows.Forms.TabPage
    Friend WithEvents TabControlFG As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents FG3 As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents FGPasso As C1.Win.FlexGrid.C1FlexGrid
    Friend WithEvents VD As Dormeto.xDirectCad.Canvas
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents VectorDrawBaseControl1 As Dormeto.xDirectCad.Canvas
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomTuttoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoomLarghezzaToolStripMenuItem As ToolStripMenuItem

    Private mes_clay_fraction As String

    ' soil clay fraction
    Private Coef_CS As Single   ' granulare
    ''' <summary>
    ''' Single fields start at 0 until assigned, so any calculation that reads a coefficient before
    ''' it is set runs with zero rather than failing.
    ''' </summary>
    Private Coef_CR As Single ' rocce provino debole
    Private Coef_CE As Single ' terreni marginali
    Private Coef_CB As Single ' argille tenere
    Private Coef_CN As Single ' argille normali

    ''' <summary>
    ''' Unlike the other instrument fields this one is Public, so other code can preset it; as a
    ''' Short it is limited to -32768 through 32767.
    ''' </summary>
    Public IndiceStrumentoDaSelezionare As Short
    Private passoxr As Single
    Private RendimentoNormalizzato As Single

    Private _nIconRetini As NotifyIcon


    ''' <summary>
    ''' A Boolean field starts False, so nothing is flagged for saving until code sets it.
    ''' </summary>
    Private Da_salvare As Boolean

    '   **********************************************************
    '   Variabili di collegamento con la classe Rdprogetto 
    '   **********************************************************
    '
    Private XlOCALTool As TlocalTools

    Private Rivestimento As Short
    Private IndiceStrumento As Short
    Private PassoStrumento As Short
    ''' <summary>
    ''' An array declared without bounds is Nothing until ReDim or an assignment gives it storage;
    ''' indexing it before then throws a NullReferenceException.
    ''' </summary>
    Private Coefcorrelaznspt() As Single   ' corelazione coefficente
    Private Yop As Single ' origine

    ''' <summary>
    ''' Shared makes one value common to every Frm_Strati instance and to any class that writes it,
    ''' so changing it from one form affects all of them.
    ''' </summary>
    Public Shared YOrigineGrafici As Single

    Private Numstrati As Short
    Private plscala As Single
    Private NumeroLetture As Short
    Private JAnalysis As Short

    ''' <summary>
    ''' Like the coefficient array, this holds no elements until it is dimensioned.
    ''' </summary>
    Private Ystrato() As Single
    Private xflayer As Single ' per le finestrelle dei valori in tabella indicano dove stanno gli strati
    Private skip As Boolean
    Private h0 As Single

    Private h1 As Single

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)

        ' Disposing is True only on an explicit Dispose call; on the finalizer path it is False,
        ' and managed objects must not be touched then.
        If Disposing Then
            ' The container can be Nothing when no component needing it was created, so the check
            ' avoids a null call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the Form still releases its window handle and its
        ' own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
