Imports System.ComponentModel
Imports System.IO
Imports System.Net.Http
Imports System.Threading.Thread

Partial Public Class USC_PREFER
    Inherits System.Windows.Forms.UserControl

#Region "### Report - Generali"


    ''' <summary>
    ''' Firma al termine della relazione dei report 
    ''' </summary>
    Public Property Firma2() As String
        Get
            Firma2 = TextFirma2.Text
        End Get
        Set(Val As String)
            TextFirma2.Text = Val
        End Set
    End Property

#End Region

#Region "###Report - Tabelle"

    ''' <summary>
    ''' Margine superiore pagine tabelle
    ''' </summary>
    Public Property ReportMargineSuperiore() As Single
        Get
            ReportMargineSuperiore = ValR(Text1_4.Text)
        End Get
        Set(value As Single)
            Text1_4.Text = value.ToString()
        End Set
    End Property
    ''' <summary>
    ''' Margine inferiore pagine tabelle
    ''' </summary>
    Public Property ReportMargineInferiore() As Single
        Get
            ReportMargineInferiore = ValR(Text1_5.Text)
        End Get
        Set(value As Single)
            Text1_5.Text = value.ToString()
        End Set
    End Property
    ''' <summary>
    ''' Margine sinistro pagine tabelle
    ''' </summary>
    Public Property ReportMargineSinistro() As Single
        Get
            ReportMargineSinistro = ValR(Text1_6.Text)
        End Get
        Set(value As Single)
            Text1_6.Text = value.ToString()
        End Set
    End Property
    ''' <summary>
    ''' Margine destro pagine tabelle
    ''' </summary>
    Public Property ReportMargineDestro() As Single
        Get
            ReportMargineDestro = ValR(Text1_7.Text)
        End Get
        Set(value As Single)
            Text1_7.Text = value.ToString()
        End Set
    End Property
    ''' <summary>
    ''' Stabilisce se includere la teoria della verifica da parte del software all'interno della relazione di calcolo
    ''' </summary>
    Public Property ReportInclusioneTeoria() As Boolean
        Get
            ReportInclusioneTeoria = Check2.Checked
        End Get
        Set(value As Boolean)
            Check2.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Intestazione da applicare nelle pagine dell'elaborato grafico/tabelle
    ''' </summary>
    Public Property ReportIntestazione() As String
        Get
            Return Me.Text1_8.Text
        End Get
        Set(value As String)
            Text1_8.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Stabilisce se includere dei bordi in tutte le tabelle (Teoria spinta, Dettaglio colonne, Dettaglio vincoli...)
    ''' </summary>
    Public Property ReportTabelleBordo() As Boolean
        Get
            Return Me.Check1.Checked
        End Get
        Set(value As Boolean)
            Check1.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Imposta il colore della riga dove è ripotato l`intestazione delle varie tabelle
    ''' </summary>
    ''' <value>Value of type Color containing the color of the table header row</value>
    ''' <returns>Value of type Color containing the color of the table header row</returns>
    Public Property ReportTabelleColoreIntestazione() As Color
        Get
            Return PictTableI.BackColor
        End Get
        Set(value As Color)
            PictTableI.BackColor = value
        End Set
    End Property
    ''' <summary>
    ''' Imposta il colore dello sfondo per le tabelle 
    ''' </summary>
    ''' <value>Value of type Color containing the color of background tables</value>
    ''' <returns>Value of type Color containing the color of background tables</returns>
    Public Property ReportTabelleColoreSfondo() As Color
        Get
            Return PictTableB.BackColor
        End Get
        Set(value As Color)
            PictTableB.BackColor = value
        End Set
    End Property

#End Region

#Region "### Report - Logo"

    Private Shared Function ValR(Number As String) As Single
        ValR = CSng(Val(Replace(Number, ",", ".")))
    End Function

#End Region

    Private Sub Command3_Click(sender As Object, e As EventArgs) Handles Command3.Click

        Text1_4.Text = "2" : Text1_5.Text = "2" : Text1_6.Text = "2" : Text1_7.Text = "2" : Text1_8.Text = "Dynamic Calculation Pile Designer"
        Check1.Checked = False
        PictTableB.BackColor = Color.White : PictTableI.BackColor = Color.White

    End Sub


#Region "###Textures"


    Private Sub cmdImage_Click(sender As Object, e As EventArgs) Handles cmdImage.Click
        Dim OpenFileDialog As OpenFileDialog
        OpenFileDialog = cmdDialog
        OpenFileDialog.FileName = ""
        OpenFileDialog.Filter = translateForms(126388)
        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then TextLogo.text = OpenFileDialog.FileName
    End Sub

    Private Sub PushButton1_Click(sender As Object, e As EventArgs) Handles PushButton1.Click
        Dim OpenFileDialog As OpenFileDialog
        OpenFileDialog = cmdDialog
        OpenFileDialog.FileName = ""
        OpenFileDialog.Filter = translateForms(102936)
        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then TextLogoA.Text = OpenFileDialog.FileName
    End Sub


    ''' <summary>
    ''' Cartella texture per terreni incoerenti.
    ''' Es. c:\Textures\1000_Incoerenti\*.bmp
    ''' </summary>
    ''' <value>Cartella texture per terreni incoerenti</value>
    ''' <returns>Cartella texture per terreni incoerenti</returns>
    Public Property TextureIncoerenti() As String
        Get
            Return Text1_0.Text
        End Get
        Set(ByVal Val As String)
            Text1_0.Text = Val
            If Not Directory.Exists(Text1_0.Text) Then
                LinkDownloadTextures.Enabled = True
                err.SetError(Text1_0, (translateForms(103007)))
            Else
                err.SetError(Text1_0, "")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cartella texture per terreni coesivi
    ''' Es. c:\Textures\2000_Coesivi\*.bmp
    ''' </summary>
    ''' <value>Cartella texture per terreni coesivi</value>
    ''' <returns>Cartella texture per terreni coesivi</returns>
    Public Property TextureCoesivi() As String
        Get
            Return Text1_1.Text
        End Get
        Set(ByVal Val As String)
            Text1_1.Text = Val
            If Not Directory.Exists(Text1_1.Text) Then
                LinkDownloadTextures.Enabled = True
                err.SetError(Text1_1, (translateForms(102997)))
            Else
                err.SetError(Text1_1, "")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cartella texture per le rocce
    ''' </summary>
    ''' <value>Cartella texture per le rocce</value>
    ''' <returns>Cartella texture per le rocce</returns>
    Public Property TextureRocce() As String
        Get
            Return Text1_2.Text
        End Get
        Set(ByVal Val As String)
            Text1_2.Text = Val
            If Not Directory.Exists(Text1_2.Text) Then
                LinkDownloadTextures.Enabled = True
                err.SetError(Text1_2, (translateForms(103019)))
            Else
                err.SetError(Text1_2, "")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cartella texture per gli "Altri" terreni (stratigrafie terzi).
    ''' Es. c:\Textures\3000_Altro\*.bmp
    ''' </summary>
    ''' <value>Directory nella quale cercare le texture per gli "Altri" terreni</value>
    ''' <returns>Directory nella quale cercare le texture per gli "Altri" terreni</returns>
    Public Property TextureAltri() As String
        Get
            Return Text1_3.Text
        End Get
        Set(ByVal Val As String)
            Text1_3.Text = Val
            If Not Directory.Exists(Text1_3.Text) Then
                LinkDownloadTextures.Enabled = True
                err.SetError(Text1_3, (translateForms(103054)))
            Else
                err.SetError(Text1_3, "")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cartella pattern retinature per disegni cad (non legati ai terreni).
    ''' Es. c:\Textures\50_pattern\*.bmp
    ''' </summary>
    ''' <value>Directory dove cercare i pattern di retiniture per disegni cad</value>
    ''' <returns>Directory dove cercare i pattern di retiniture per disegni cad</returns>
    Public Property TextureHatchPatterns() As String
        Get
            Return Text1_Hatch.Text
        End Get
        Set(ByVal Val As String)
            Text1_Hatch.Text = Val
        End Set
    End Property

    ''' <summary>
    ''' Path Cartella-Editor di terreni per abbinare le texture ai nomi dinamici
    ''' </summary>
    Public Property TextureEditor() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal Val As String)
            TextBox1.Text = Val
        End Set
    End Property

    Private Sub cPath_0_Click(sender As Object, e As EventArgs) Handles cPath_0.Click
        If CommonDialog1Open.ShowDialog(Me) = DialogResult.OK Then Text1_0.Text = CommonDialog1Open.SelectedPath
    End Sub

    Private Sub cPath_1_Click(sender As Object, e As EventArgs) Handles cPath_1.Click
        If CommonDialog1Open.ShowDialog(Me) = DialogResult.OK Then Text1_1.Text = CommonDialog1Open.SelectedPath
    End Sub

    Private Sub cPath_2_Click(sender As Object, e As EventArgs) Handles cPath_2.Click
        If CommonDialog1Open.ShowDialog(Me) = DialogResult.OK Then Text1_2.Text = CommonDialog1Open.SelectedPath
    End Sub

    Private Sub cPath_3_Click(sender As Object, e As EventArgs) Handles cPath_3.Click
        If CommonDialog1Open.ShowDialog(Me) = DialogResult.OK Then Text1_3.Text = CommonDialog1Open.SelectedPath
    End Sub

    Private Sub cPath_22_Click(sender As Object, e As EventArgs) Handles cPath_22.Click
        If CommonDialog1Open.ShowDialog(Me) = DialogResult.OK Then Text1_22.Text = CommonDialog1Open.SelectedPath
    End Sub

#End Region

#Region "### Unità di Misura"

    ''' <summary>
    ''' Imposta il radiobutton dell'unità di misura in MKS.
    ''' </summary>
    Public Property UmMKS() As Boolean
        Get
            UmMKS = RDMKS.Checked
        End Get
        Set(value As Boolean)
            RDMKS.Checked = value
        End Set
    End Property


    ''' <summary>
    ''' Imposta il radiobutton dell'unità di misura in SI.
    ''' </summary>
    Public Property UmSI() As Boolean
        Get
            Return RDSI.Checked
        End Get
        Set(value As Boolean)
            RDSI.Checked = value
        End Set
    End Property

#End Region

#Region "### Help"


    ''' <summary>
    ''' Imposta il radiobutton per la visualizzazione del manuale locale .
    ''' </summary>
    Public Property HelpLocale() As Boolean
        Get
            Return RdGuidaLocale.Checked
        End Get
        Set(value As Boolean)
            RdGuidaLocale.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Imposta il radiobutton per la visualizzazione del manuale online .
    ''' </summary>
    Public Property HelpOnline() As Boolean
        Get
            Return RdGuidaWeb.Checked
        End Get
        Set(value As Boolean)
            RdGuidaWeb.Checked = value
        End Set
    End Property


#End Region

#Region "### Grafica"

    Private Sub PictTableI_Click(sender As Object, e As EventArgs) Handles PictTableI.Click

        cmdcolor.Color = PictTableI.BackColor
        cmdcolor.ShowDialog(Me)
        PictTableI.BackColor = cmdcolor.Color

    End Sub

    Private Sub PictTableB_Click(sender As Object, e As EventArgs) Handles PictTableB.Click
        cmdcolor.Color = PictTableB.BackColor
        cmdcolor.ShowDialog(Me)
        PictTableB.BackColor = cmdcolor.Color
    End Sub
    ''' <summary>
    ''' Dimensionamento Asse Cursore
    ''' </summary>
    Public Property GraficaDimAsseCursone() As Single
        Get
            Return ValR(TBCursoreAxeSize.Text)
        End Get
        Set(valu As Single)
            TBCursoreAxeSize.Text = valu.ToString()
        End Set
    End Property

#End Region

#Region "###Event Param"

    ''' <summary>
    ''' Escludi le connessioni Web in questa sezione
    ''' </summary>
    ''' <value>Escludi le connessioni internet in tutto il Software: Aggiornamenti, Rest-API, Updater</value>
    ''' <returns>Escludi le connessioni internet in tutto il Software: Aggiornamenti, Rest-API, Updater</returns>
    Public Property EscsludiConnessioniInternet() As Boolean
        Get
            Return ChkConnessioniWeb.Checked
        End Get
        Set(ByVal Val As Boolean)
            ChkConnessioniWeb.Checked = Val
        End Set
    End Property

#End Region

#Region "   --- Download Textures ---"


    Private Sub UserControl_Pref_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.LinkDownloadTextures.Enabled = False
    End Sub

    Private Sub LinkDownloadTextures_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkDownloadTextures.LinkClicked
        ScaricaTextures(translateNotForm(103084))
    End Sub

    Public Sub ScaricaTextures(Optional url As String = "http://download.vendor.example/textures/textures_setup.exe")

        Dim localPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), translateForms(103123))
        Me.NomefileScaricato = localPath & translateForms(103141)

        Me.ProgressBar1.Visible = True

        DownloadTexturesAsync(url)

    End Sub

    Private Async Sub DownloadTexturesAsync(url As String)

        Dim downloadError As Exception = Nothing

        Try
            Using client As New HttpClient()
                Using response As HttpResponseMessage = Await client.GetAsync(url, HttpCompletionOption.ResponseHeadersRead)
                    response.EnsureSuccessStatusCode()
                    Dim totalBytes As Long = If(response.Content.Headers.ContentLength, -1L)

                    Using contentStream As Stream = Await response.Content.ReadAsStreamAsync()
                        Using outStream As New FileStream(Me.NomefileScaricato, FileMode.Create, FileAccess.Write, FileShare.None, 81920, True)
                            Dim buffer As Byte() = New Byte(81919) {}
                            Dim totalRead As Long = 0
                            Dim bytesRead As Integer

                            Do
                                bytesRead = Await contentStream.ReadAsync(buffer, 0, buffer.Length)
                                If bytesRead = 0 Then Exit Do

                                Await outStream.WriteAsync(buffer, 0, bytesRead)
                                totalRead += bytesRead

                                If totalBytes > 0 Then
                                    Me.ProgressBar1.Value = CInt(Math.Min(100L, totalRead * 100L \ totalBytes))
                                End If
                            Loop
                        End Using
                    End Using
                End Using
            End Using
        Catch ex As Exception
            downloadError = ex
        End Try

        OnDownloadTexturesCompleted(downloadError)

    End Sub

    Private Async Sub OnDownloadTexturesCompleted(downloadError As Exception)

        Me.ProgressBar1.Visible = False

        If downloadError IsNot Nothing Then
            GMsgBox(downloadError.Message, MsgBoxStyle.ApplicationModal, Nothing)
            Exit Sub
        End If

        GMsgBox(translateForms(103197) & Me.NomefileScaricato, MsgBoxStyle.ApplicationModal, Nothing)

        If File.Exists(Me.NomefileScaricato) Then

            Dim TimeoutInstallazione As Integer = 30000
            Using prs As Process = Process.Start(New ProcessStartInfo() With {.FileName = Me.NomefileScaricato})
                Await System.Threading.Tasks.Task.Run(Sub() prs.WaitForInputIdle())

                Await System.Threading.Tasks.Task.Run(Sub() prs.WaitForExit(TimeoutInstallazione))
                If Not prs.HasExited Then
                    If prs.Responding Then
                        ' Still at work (or waiting on the user): closing it could abort the installation midway.
                        Await System.Threading.Tasks.Task.Run(Sub() prs.WaitForExit())
                    Else
                        prs.Kill()
                        MessageBox.Show((translateForms(103305)))
                        Exit Sub
                    End If
                End If
            End Using
            Dim ConfigTexturesDirectoryName As String = GetSetting(translateNotForm(103200), translateForms(103247), translateForms(103262), Application.StartupPath)
            If Directory.Exists(ConfigTexturesDirectoryName) Then
                Me.Text1_0.Text = ConfigTexturesDirectoryName & translateForms(103248)
                Me.Text1_1.Text = ConfigTexturesDirectoryName & translateForms(103266)
                Me.Text1_2.Text = ConfigTexturesDirectoryName & translateForms(103288)
                Me.Text1_3.Text = ConfigTexturesDirectoryName & translateForms(103281)
            End If

        End If

    End Sub


#End Region

#Region "   --- Textures Paths ---"

    Private Sub Text1_0_Validating(sender As Object, e As CancelEventArgs) Handles Text1_0.Validating
        If Not Directory.Exists(Text1_0.Text) Then
            LinkDownloadTextures.Enabled = True
            err.SetError(Text1_0, (translateForms(103318)))
        Else
            err.SetError(Text1_0, "")
        End If
    End Sub

    Private Sub Text1_1_Validating(sender As Object, e As CancelEventArgs) Handles Text1_1.Validating
        If Not Directory.Exists(Text1_1.Text) Then
            LinkDownloadTextures.Enabled = True
            err.SetError(Text1_1, (translateForms(103337)))
        Else
            err.SetError(Text1_1, "")
        End If
    End Sub

    Private Sub Text1_2_Validating(sender As Object, e As CancelEventArgs) Handles Text1_2.Validating
        If Not Directory.Exists(Text1_2.Text) Then
            LinkDownloadTextures.Enabled = True
            err.SetError(Text1_2, (translateForms(103359)))
        Else
            err.SetError(Text1_2, "")
        End If
    End Sub

    Private Sub Text1_3_Validating(sender As Object, e As CancelEventArgs) Handles Text1_3.Validating
        If Not Directory.Exists(Text1_3.Text) Then
            LinkDownloadTextures.Enabled = True
            err.SetError(Text1_3, (translateForms(103349)))
        Else
            err.SetError(Text1_3, "")
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If CommonDialog1Open.ShowDialog(Me) = DialogResult.OK Then Text1_Hatch.Text = CommonDialog1Open.SelectedPath
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim openFD As New OpenFileDialog
        openFD.Filter = "Executables|*.exe|All Files|*.*"
        If openFD.ShowDialog(Me) = DialogResult.OK Then TextBox1.Text = openFD.FileName
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        If File.Exists(TextBox1.Text) Then
            Process.Start(TextBox1.Text)
        Else
            MessageBox.Show((translateForms(103380)))
        End If

    End Sub


#End Region

End Class
