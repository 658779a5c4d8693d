Imports C1.Win.FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FRM_OPZIONIGRAFICO
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdImage As System.Windows.Forms.Button
    Public WithEvents Text_Logo As System.Windows.Forms.TextBox
    Public WithEvents Text_Ditta2 As System.Windows.Forms.TextBox
    Public WithEvents Text_Ditta3 As System.Windows.Forms.TextBox
    Public WithEvents Text_Ditta1 As System.Windows.Forms.TextBox
    Public WithEvents Text_Ditta4 As System.Windows.Forms.TextBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents PushButton1 As System.Windows.Forms.Button
    Public WithEvents PushButton3 As System.Windows.Forms.Button
    Public WithEvents Text_Autorizzazione4 As System.Windows.Forms.TextBox
    Public WithEvents Text_Autorizzazione3 As System.Windows.Forms.TextBox
    Public WithEvents Text_Autorizzazione2 As System.Windows.Forms.TextBox
    Public WithEvents Text_Autorizzazione1 As System.Windows.Forms.TextBox
    Public WithEvents Text_LogoA As System.Windows.Forms.TextBox
    Public WithEvents CheckAutorizzazioneVisibile As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents C1ThemeController1 As C1.Win.Themes.C1ThemeController

    Dim ToolTip(8) As System.Windows.Forms.ToolTip
    Dim CommonDialog1Font As System.Windows.Forms.FontDialog
    Dim FRMOPZ As System.Windows.Forms.Form
    Dim UserFontDialog As USR_FONTDIALOG

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
