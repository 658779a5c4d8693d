' Edits the general project data kept in the shared DatiG record and shows a map of the site in an
' embedded browser. Load copies DatiG into the text boxes and reopens the saved map address. The
' map buttons build an address from the zone, the coordinates or the test points and put it in
' FlatEdit1. The Calcola button writes every box back to DatiG, so that address becomes
' StringaConnessione, and then closes the form. Another button saves a screen capture of the
' browser to a file.
#Region "Imports"
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
#End Region
Partial Friend Class FRM_DATIGENERALI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in Load and disposed in FormClosed.
    ''' </summary>
    Private ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Created only when an image is saved, so FormClosed checks it for Nothing before disposing
    ''' it.
    ''' </summary>
    Private CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Bottone Calcola
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd.Click
        ' A result of -1 from AgeExe stops here, so nothing is written to DatiG and the form stays
        ' open.
        If CDbl(AgeExe("")) = -1 Then Exit Sub
        With DatiG
            .Committente = _txtdatigen_1.Text
            .Descrizione = _txtdatigen_2.Text
            .Localita = _txtdatigen_3.Text
            .ContraenteGenerale = txtdittaesecutrice.Text
            .Operatore = txtoperatore.Text
            .CodiceCommessa = Trim(txtCodiceComessa.Text) 'Codice della commessa
            ' Val gives 0 for empty or non-numeric text instead of raising an error.
            .NumeroCertificatiAllegati = Val(txtNumeroCertificatiAllegati.Text) ' numero di cerificati allegati
            .Zona = Trim(TextZona.Text)
            ' Latitude and longitude are stored as one string joined by a separator; Load splits
            ' it back only when its own separator is found in it.
            .LatLong = TextWGS84Lat.Text & ax.ir(61697) & TextWGS84Long.Text
            .StringaConnessione = FlatEdit1.Text
            ' The close comes after every field is copied, so DatiG already holds the edited
            ' values when the caller resumes.
            Me.Close()
            Me.Dispose()
        End With
    End Sub
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Close()
    End Sub
    Private Sub FlatEdit1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FlatEdit1.KeyPress
        ' The key is turned into its code and back, and a zero code marks the key as handled so it
        ' is not typed.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        eventArgs.KeyChar = CChar(Chr(KeyAscii))
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    '=======================================================================
    ' Fonction §  :  Chargement Form Dati generali
    '=======================================================================
    Private Sub FRM_DATIGENERALI_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any failing step is skipped and loading goes on, so a bad stored value leaves its box as
        ' it was.
        On Error Resume Next
        ToolTip1 = New System.Windows.Forms.ToolTip
        Translate_TranslateForm(Me)
        SplitContainer1.Dock = DockStyle.Fill
        WebBrowser1.Dock = DockStyle.Fill
        _txtdatigen_1.Text = DatiG.Committente
        _txtdatigen_2.Text = DatiG.Descrizione
        _txtdatigen_3.Text = DatiG.Localita
        txtdittaesecutrice.Text = DatiG.ContraenteGenerale
        txtoperatore.Text = DatiG.Operatore
        ' A zero safety coefficient is replaced by the default of 20 each time the form opens.
        If DatiG_Coeff_Sicurezza = 0 Then DatiG_Coeff_Sicurezza = 20
        txtCodiceComessa.Text = DatiG.CodiceCommessa
        txtNumeroCertificatiAllegati.Text = CStr(DatiG.NumeroCertificatiAllegati)
        ' The check ensures that Split returns at least two parts before Temp(1) is read.
        If InStr(DatiG.LatLong, ax.ir(61729)) > 0 Then
            Dim Temp() As String
            Temp = Split(DatiG.LatLong, ax.ir(61729))
            TextWGS84Lat.Text = Temp(0)
            TextWGS84Long.Text = Temp(1)
        End If
        TextZona.Text = DatiG.Zona
        FlatEdit1.Text = DatiG.StringaConnessione

        ' The browser is navigated only when the saved address contains the marker text, so a
        ' blank or unrelated value loads nothing.
        If InStr(DatiG.StringaConnessione, ax.ir(61759)) > 0 Then
            WebBrowser1.Navigate(DatiG.StringaConnessione)
        End If
        Me.Text = Lr(275, "")
    End Sub
    Private Sub FRM_DATIGENERALI_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
    End Sub
    Private Const UrlBase As String = "https://maps.example/AzureMaps.aspx"
    Private Sub PushButton1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButton1.Click
        Dim Filename As String
        Dim nomefile As String = ""

        ' The capture is taken before the dialog opens because CopyFromScreen copies screen pixels
        ' that the dialog would otherwise cover.
        Dim strFile As System.Drawing.Image = CaptureImageWebBrowser()

        CommonDialog1Save = New System.Windows.Forms.SaveFileDialog

        CommonDialog1Save.InitialDirectory = My.Application.Info.DirectoryPath
        CommonDialog1Save.Filter = ax.ir(61761)
        CommonDialog1Save.FileName = nomefile
        CommonDialog1Save.ShowDialog(Me)
        Filename = CommonDialog1Save.FileName
        ' If the dialog is cancelled, FileName stays empty, so nothing is saved, but the bitmap is
        ' still disposed.
        If Not Len(Filename) = 0 Then
            strFile.Save(Filename)
            nomefile = Filename
        End If
        strFile.Dispose()
    End Sub

    Private Sub PushButtonIndividuaZona_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButtonIndividuaZona.Click
        Dim Zoom As String = CStr(17)

        Dim SubScriptA As String
        Dim SubScriptB As String
        TextZona.Text = Trim(TextZona.Text)
        Try
            ' Zone text longer than three characters is used as a place query; otherwise the
            ' address is built from the two coordinate boxes.
            If Len(TextZona.Text) > 3 Then
                SubScriptA = Replace(TextZona.Text, ax.ir(61807), ax.ir(61792))
                SubScriptA = SubScriptA & ax.ir(61820) & Zoom & ax.ir(61813)
                SubScriptB = ax.ir(61824) & SubScriptA
            Else
                SubScriptA = Replace(TextWGS84Lat.Text, ax.ir(61877), ax.ir(61875)) & ax.ir(61908) & Replace(TextWGS84Long.Text, ax.ir(61877), ax.ir(61875))
                ' When both coordinates are blank, the joined text is too short and a fixed
                ' fallback is used instead.
                If Len(SubScriptA) < 2 Then SubScriptA = ax.ir(61906)
                SubScriptA = SubScriptA & ax.ir(61820) & Zoom & ax.ir(62977)
                SubScriptB = ax.ir(62992) & SubScriptA
            End If
            SubScriptB = SubScriptB & ax.ir(63043)
            FlatEdit1.Text = SubScriptB
            ' The same address is also shown in the main form's info box.
            MDIFORM1.TXTINFO.Text = SubScriptB
            WebBrowser1.Navigate(SubScriptB)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub PushButtonLocalizzatutte_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButtonLocalizzatutte.Click
        Dim i As Short
        Dim SubScriptB As String
        ' Costruisco stringa con tutti i punti se presenti
        Dim SubScriptA As String = ""
        Try
            ' The loop starts at 1, so element 0 of ProvaX is never included.
            For i = 1 To UBound(ProvaX)
                ' A point is added only when both X and Y of its first vertex are non-zero.
                If Not ProvaX(i).Vert(0).X = 0 And Not ProvaX(i).Vert(0).Y = 0 Then
                    ' Each coordinate is followed by the separator; for points (10,20) and (30,40)
                    ' the text reads 10 s 20 s 30 s 40 s, where s is the separator.
                    SubScriptA = SubScriptA & CStr(ProvaX(i).Vert(0).X) & ax.ir(63127) & CStr(ProvaX(i).Vert(0).Y) & ax.ir(63127)
                End If
            Next i
            If Len(SubScriptA) = 0 Then
                ToolTip(PushButtonLocalizzatutte, ax.ir(63148))
                Exit Sub
            End If
            ' This removes the trailing separator left by the loop.
            SubScriptA = Mid(SubScriptA, 1, Len(SubScriptA) - 1)
            SubScriptB = ax.ir(63457) & SubScriptA & ax.ir(62506)
            WebBrowser1.Navigate(SubScriptB)
            FlatEdit1.Text = SubScriptB
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Function CaptureImageWebBrowser() As System.Drawing.Bitmap
        ' The bitmap is 18 pixels smaller than the browser in each dimension, so an 800x600
        ' browser gives a 782x582 image copied from its top-left corner. The caller owns the
        ' result and must dispose it.
        Dim CaptureScreen As New System.Drawing.Bitmap(WebBrowser1.ClientRectangle.Width - 18, WebBrowser1.ClientRectangle.Height - 18)
        Dim GraphcisImage As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(CaptureScreen)
        GraphcisImage.CopyFromScreen(WebBrowser1.PointToScreen(New System.Drawing.Point(0, 0)), New System.Drawing.Point(0, 0), New System.Drawing.Size(WebBrowser1.Width - 18, WebBrowser1.Height - 18))
        GraphcisImage.Dispose()
        Return CaptureScreen
    End Function


    Private Sub FRM_DATIGENERALI_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Not CommonDialog1Save Is Nothing Then CommonDialog1Save.Dispose()
        ToolTip1.Dispose()
    End Sub
    Private Sub SplitContainer1_Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel2.Paint

    End Sub
End Class
