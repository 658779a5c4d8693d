' Partial Windows Forms class that declares the form's menu items and drawing-state fields, builds
' its controls in the constructor, and releases its component container on disposal. The
' constructor runs the designer setup first and then detaches the form from any MDI parent.
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Dormeto.xDirectCad

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'È possibile modificarla nell'ambiente di progettazione Windows Form.
    'Non modificarla nell'editor del codice.

    Public WithEvents mnugenerali As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declaring the menu items WithEvents lets Handles clauses bind their Click events, and Public
    ''' access lets code outside the form reach them directly.
    ''' </summary>
    Public WithEvents mnuimmissionedati As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuelimina As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnppp As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuelaborazionepasso As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuelabora As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnurielabora As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu22 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuelaboratutti As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu44 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnusintetica As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudastampare As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnupressione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu55 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnucategoriasupasso As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnucategoriasustratigrafia As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnurigeneracategoria As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClassificazionisuoli As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnume As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnu_edome_din_4094 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnume1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuportanza As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuportanza2 As System.Windows.Forms.ToolStripMenuItem
    'nuovi controlli

    Friend TMPPoints As New List(Of PointF) 'Matrice dove vengono temporaneamente salvati i punti dei poligoni quando si esce dalaboratutti

    Dim OnDraw As Boolean

    Dim CurKnot As Integer 'curve
    Dim CurFontSize As Single
    Dim CurFontName As String

    Dim ptCount As Integer
    Dim Sx, Sy, kx, ky As Single

    ''' <summary>
    ''' A new Class_VD is created for each form instance, so forms never share a canvas.
    ''' </summary>
    Public canvasVD As New Class_VD

    Dim lr_234_dati_Gen As String

    ''' <summary>
    ''' Shared, so a single value is seen by every FRM_DISEGNO instance; its type is Frm_Strati, not
    ''' this form.
    ''' </summary>
    Private Shared _instance As Frm_Strati

    Dim cp As Boolean
    Dim a, B As Main_Mod.Coord
    Dim Bx As Module_Draw.BoxStructure
    Dim Bt As Module_Draw.BoxStructure

    Dim MDIFORM1_ColoreCorrente As Integer

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' This runs after InitializeComponent so it overrides any MDI parent set during setup, and
        ' the form opens as a top-level window.
        Me.MdiParent = Nothing
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so managed components are released
        ' only then, and only when the container was created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, so the form's own resources are released on both paths.
        MyBase.Dispose(Disposing)
    End Sub
End Class
