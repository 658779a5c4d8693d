' Options dialog whose buttons decide how it closes: the OK handler saves through SalvaDati, then
' calls I_Utente, then closes, while the Apply handler only closes, so nothing is saved on that
' path. The image button lets the user pick a picture file and stores only its path in Text_Logo.
Imports C1.Win
Imports C1.Win.Themes
Imports TXTextControl
Imports Dormeto.WebBrowser.OSM._8._25
Imports Dormeto.DirectCad.NET8
Imports Dormeto.Updater._8._25
Imports Dormeto.Translation._8._25
Imports System.Web
Imports System.Diagnostics.Process
Imports System.Net.Mail
Imports CoordinateSharp
Imports Microsoft.Office.Interop
Imports Dormeto.Converter._8._25
Imports Dormeto.DataFormat._8._25
Imports Dormeto.Report._8._25

#Region "Form FRM_OPZIONIGRAFICO Designer"
Partial Friend Class FRM_OPZIONIGRAFICO
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents Picture4 As System.Windows.Forms.Panel
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents Image2 As System.Windows.Forms.PictureBox
    Public WithEvents Image4 As System.Windows.Forms.PictureBox
    Public WithEvents Image5 As System.Windows.Forms.PictureBox
    Public WithEvents Image6 As System.Windows.Forms.PictureBox
    Public WithEvents Image7 As System.Windows.Forms.PictureBox
    Public WithEvents Image8 As System.Windows.Forms.PictureBox
    Public WithEvents Image10 As System.Windows.Forms.PictureBox

    Public WithEvents ImgData As System.Windows.Forms.PictureBox
    Public WithEvents TBLogoW As System.Windows.Forms.TextBox
#End Region

    Private Sub BackstageButtonAutorizzazione_Click()
        Dim button As Object
        button.IsChecked = Not button.IsChecked
    End Sub

    ''' <summary>
    ''' Closes without calling SalvaDati or I_Utente.
    ''' </summary>
    Private Sub CmdApplica_Click(eventSender As Object, eventArgs As EventArgs) Handles CmdApplica.Click
        Me.Close()

    End Sub

    Private Sub cmdImage_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdImage.Click

        Using fd As OpenFileDialog = New OpenFileDialog()
            With fd
                .FileName = ""
                ' Only these four extensions are listed; the path is copied as chosen, without
                ' checking that the file loads as an image.
                .Filter = "Pictures|*.bmp;*.jpg;*.gif;*.png"
                ' On Cancel, Text_Logo keeps its previous value.
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                    Text_Logo.Text = .FileName


                End If
            End With
        End Using

    End Sub

    Private Sub Cmdok_Click(eventSender As Object, eventArgs As EventArgs) Handles Cmdok.Click

        ' Saving comes before I_Utente and Close, so both run after the data is stored.
        SalvaDati()

        I_Utente()
        Me.Close()
    End Sub


End Class
#End Region
