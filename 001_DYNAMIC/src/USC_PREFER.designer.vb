<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USC_PREFER
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then If Not err Is Nothing Then err.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdImage As Button
    Public WithEvents cPathlogo As Button
    Public WithEvents TextLogoA As TextBox
    Public WithEvents TextDs_4 As TextBox
    Public WithEvents TextFirma2 As TextBox
    Public WithEvents TextFirma1 As TextBox
    Public WithEvents TextAutorizzazione As TextBox
    Public WithEvents TextDs_1 As TextBox
    Public WithEvents TextDs_2 As TextBox
    Public WithEvents TextDs_3 As TextBox
    Public WithEvents _TextDs_5 As TextBox
    Public WithEvents _TextDs_6 As TextBox
    Public WithEvents _TextDs_7 As TextBox
    Public WithEvents _TextDs_8 As TextBox
    Public WithEvents TextLogo As TextBox
    Public WithEvents PushButton1 As Button
    Public WithEvents _Label9_1 As Label
    Public WithEvents _Label3_6 As Label
    Public WithEvents _Label8_1 As Label
    Public WithEvents _Label7_1 As Label
    Public WithEvents _Label6_1 As Label
    Public WithEvents _Label5_1 As Label
    Public WithEvents _Label4_1 As Label
    Public WithEvents _Label1_17 As Label
    Public WithEvents LabelFirma1 As Label
    Public WithEvents LabelFirma2 As Label
    Public WithEvents LabelAutorizzazione As Label
    Public WithEvents _Label4_2 As Label
    Public WithEvents Label19 As Label
    Public WithEvents cPath_22 As Button
    Public WithEvents cPath_0 As Button
    Public WithEvents cPath_1 As Button
    Public WithEvents cPath_2 As Button
    Public WithEvents cPath_3 As Button
    Public WithEvents Text1_22 As TextBox
    Public WithEvents Text1_0 As TextBox
    Public WithEvents Text1_1 As TextBox
    Public WithEvents Text1_2 As TextBox
    Public WithEvents Text1_3 As TextBox
    Public WithEvents _Label3_7 As Label
    Public WithEvents _Label3_0 As Label
    Public WithEvents _Label3_2 As Label
    Public WithEvents _Label3_3 As Label
    Public WithEvents _Label3_4 As Label
    Public WithEvents Check2 As CheckBox
    Public WithEvents Command3 As Button
    Public WithEvents Text1_8 As TextBox
    Public WithEvents _Frame1_0 As GroupBox
    Public WithEvents Text1_7 As TextBox
    Public WithEvents Text1_6 As TextBox
    Public WithEvents Text1_5 As TextBox
    Public WithEvents Text1_4 As TextBox
    Public WithEvents Label18 As Label
    Public WithEvents Label17 As Label
    Public WithEvents Label16 As Label
    Public WithEvents Label15 As Label
    Public WithEvents _Label1_3 As Label
    Public WithEvents _Label1_4 As Label
    Public WithEvents _Label1_2 As Label
    Public WithEvents _Label1_1 As Label
    Public WithEvents Check1 As CheckBox
    Public WithEvents PictTableB As PictureBox
    Public WithEvents PictTableI As PictureBox
    Public WithEvents _Label4_0 As Label
    Public WithEvents _Label3_5 As Label
    Public WithEvents _Label5_0 As Label
    Public WithEvents RdGuidaLocale As RadioButton
    Public WithEvents RdGuidaWeb As RadioButton
    Public WithEvents _lblTEXTURE_2 As Label
    Public WithEvents LblDatiSocieta As Label
    Public WithEvents _lblREPORT_1 As Label
    Public WithEvents _lblREPORT_0 As Label
    Public WithEvents Label1 As Label
    Public WithEvents ChkConnessioniWeb As CheckBox
    Public WithEvents LblDownload As Label
    Public WithEvents LinkDownloadTextures As LinkLabel
    Public WithEvents ProgressBar1 As ProgressBar
    Public WithEvents LinkLabel1 As LinkLabel
    Public WithEvents Button1 As Button
    Public WithEvents Text1_Hatch As TextBox
    Public WithEvents Labelhatch As Label
    Public WithEvents Button2 As Button
    Public WithEvents TextBox1 As TextBox
    Public WithEvents CB_MostraDiagrammi As CheckBox
    Public WithEvents CB_MostraNote As CheckBox
    Public WithEvents CB_MostraData As CheckBox
    Friend WithEvents TB_DimensioneTesti As TextBox
    Public WithEvents Label3 As Label
    Public WithEvents CMBCaratteristicheStrumentali As ComboBox
    Public WithEvents CMBTipo_stampa As ComboBox
    Public WithEvents Label5 As Label
    Private NomefileScaricato As String
End Class
