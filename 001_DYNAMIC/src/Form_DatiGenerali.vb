' Edits the project's general data kept in Main_Mod.DatiG and can add a raster map object centred
' on the project origin. The constructor copies DatiG into the controls. The map button can
' replace the zone, coordinates and connection string from Form_Mappa. OK writes every field back,
' then optionally builds the map in the shared obj and RastObj arrays through CurObj, NewObj and
' NewVert. Data is committed to DatiG before the map is generated.
#Region "Imports"

Imports Dormeto.Converter

#End Region

Public Class Form_DatiGenerali

    ''' <summary>
    ''' Holds the connection string apart from DatiG, so a value picked in Form_Mappa reaches DatiG
    ''' only when OK is pressed.
    ''' </summary>
    Dim stringaConnessione As String = ""

    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Any error while filling the controls skips to the next line, so a failing field keeps
        ' its designer default.
        On Error Resume Next
        Translate_TranslateForm(Me)
        _txtdatigen_1.Text = Main_Mod.DatiG.Committente
        ' Descrizione is set to an empty string when it is Nothing, so the Replace below cannot
        ' fail; that Replace drops the "Codice DYNAMIC:" prefix for display.
        If Main_Mod.DatiG.Descrizione Is Nothing Then Main_Mod.DatiG.Descrizione = ""
        _txtdatigen_2.Text = Main_Mod.DatiG.Descrizione.Replace("Codice DYNAMIC:", "")
        _txtdatigen_3.Text = Main_Mod.DatiG.Localita
        txtdittaesecutrice.Text = Main_Mod.DatiG.ContraenteGenerale
        txtoperatore.Text = Main_Mod.DatiG.Operatore
        ' The safety coefficient is written to the global when it is zero or negative, even if the
        ' dialog is later cancelled.
        If Main_Mod.DatiG_Coeff_Sicurezza <= 0 Then Main_Mod.DatiG_Coeff_Sicurezza = 20
        txtCodiceComessa.Text = Main_Mod.DatiG.CodiceCommessa
        txtNumeroCertificatiAllegati.Text = Main_Mod.DatiG.NumeroCertificatiAllegati
        TextZona.Text = Main_Mod.DatiG.Zona
        stringaConnessione = Main_Mod.DatiG.StringaConnessione
        Me.Text = Lr(234, "")
        TextWGS84Lat.Text = Main_Mod.DatiG.GetLatitude.ToString
        TextWGS84Long.Text = Main_Mod.DatiG.GetLongitude.ToString
        ' This default side length is the map's side, in the same units stored later in
        ' Distanzamisurata.
        tb_LungLatoMappa.Text = "200"
        CB_AggiornaCoordinate.Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MDIFORM1.ServiziWebBloccati() Then Exit Sub
        ' Form_Mappa receives the saved DatiG values, not the current text boxes, so unsaved edits
        ' here are not passed in.
        Using form = New Form_Mappa(Main_Mod.DatiG.Zona, Main_Mod.DatiG.LatLong, Main_Mod.DatiG.StringaConnessione)
            ' Results are copied back only on OK; the local connection string is updated but not
            ' yet committed.
            If form.ShowDialog(Me) = DialogResult.OK Then
                TextZona.Text = form.Zona
                TextWGS84Lat.Text = form.Lat
                TextWGS84Long.Text = form.Longit
                stringaConnessione = form.StringaConnessione
            End If
        End Using
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        With Main_Mod.DatiG
            ' Newlines are stripped from each text field, so every stored value stays on one line.
            .Committente = _txtdatigen_1.Text.Replace(Environment.NewLine, "")
            .Descrizione = _txtdatigen_2.Text.Replace(Environment.NewLine, "")
            .Localita = _txtdatigen_3.Text.Replace(Environment.NewLine, "")
            .ContraenteGenerale = txtdittaesecutrice.Text.Replace(Environment.NewLine, "")
            .Operatore = txtoperatore.Text.Replace(Environment.NewLine, "")
            .CodiceCommessa = Trim(txtCodiceComessa.Text).Replace(Environment.NewLine, "")
            .NumeroCertificatiAllegati = Val(txtNumeroCertificatiAllegati.Text)
            .Zona = Trim(TextZona.Text).Replace(Environment.NewLine, "")
            ' Coordinates are stored as one "lat;long" string, for example "45.1;9.2".
            .LatLong = (TextWGS84Lat.Text & ";" & TextWGS84Long.Text).Replace(Environment.NewLine, "")
            .StringaConnessione = If(stringaConnessione, "").Replace(Environment.NewLine, "")
        End With
        If stringaConnessione Is Nothing Then
            Main_Mod.DatiG.StringaConnessione = ""
        End If

        If Me.Check_GeneraMappa.Checked Then
            ' Both coordinates reading zero through ValR counts as "not entered".
            If ValR(TextWGS84Lat.Text) = 0 And ValR(TextWGS84Long.Text) = 0 Then
                Dim nErr As Integer = 5011
                Dim sStr As String = "Attention, you must enter coordinates !"
                MessageBox.Show(Lr(nErr, sStr) & Environment.NewLine & Environment.NewLine & Lr(5016, "Se vuoi vedere i sondaggi nella mappa devi inserire le coordinate"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf ValR(tb_LungLatoMappa.Text) < 1 Then
                Dim nErr As Integer = 5015
                Dim sStr As String = "Attention, you must enter a valid side length !"
                MessageBox.Show(Lr(nErr, sStr) & Environment.NewLine & Environment.NewLine & Lr(5016, "Se vuoi vedere i sondaggi nella mappa devi inserire le coordinate"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The map's Boolean result is ignored, and the dialog closes with OK even when
                ' generation fails or a warning was shown.
                GenerazioneMappaRaster()
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Function GenerazioneMappaRaster() As Boolean
        ' An early exit here returns the default False.
        If MDIFORM1.ServiziWebBloccati() Then Exit Function

        If Me.Check_GeneraMappa.Checked Then
            Dim lato As Single = ValR(tb_LungLatoMappa.Text)
            Try
                Dim latoOriginale As Single = lato
                Dim ZoomCalcolato As Double = CalcolaZoomBing(ValR(TextWGS84Lat.Text), 800, lato)
                ' The side grows by 1 until the zoom is 20 or less; the loop relies on the zoom
                ' falling as the side grows.
                While (ZoomCalcolato > 20)
                    lato += 1
                    ZoomCalcolato = CalcolaZoomBing(ValR(TextWGS84Lat.Text), 800, lato)
                End While
                Using dlg_Mappa = New Form_CreazioneAutomaticaMappa(TextWGS84Lat.Text, TextWGS84Long.Text, ZoomCalcolato, 800)
                dlg_Mappa.ShowDialog()
                If lato <> latoOriginale Then
                    ' The image is cropped back to the requested side: original 200 enlarged to
                    ' 250 gives Ceiling(800*200/250) = 640 pixels.
                    Dim pixels As Integer = CInt(Math.Ceiling(800 * latoOriginale / lato))
                    dlg_Mappa.CropImage(pixels)
                    lato = latoOriginale
                End If
                ' The origin is (0,0); the corner at (-lato/2, -lato/2) centres the map, so a side
                ' of 200 gives (-100,-100).
                Dim mom1 As Single = 0.0!
                Dim mom2 As Single = 0.0!
                If dlg_Mappa.Image IsNot Nothing Then
                    Dim nom As String = "MAPPAPROGETTO"
                    CurObj = 0
                    ' An existing Id 9 object named MAPPAPROGETTO is reused, so repeated runs
                    ' replace the map instead of adding copies.
                    For i = 1 To nObj
                        If obj(i).Id = 9 And obj(i).Text = nom Then
                            CurObj = i
                            Exit For
                        End If
                    Next
                    ' iNUM starts at the current upper bound; a new raster entry is appended one
                    ' past it.
                    Dim iNUM As Integer = UBound(RastObj)
                    If CurObj = 0 Then
                        'Raster
                        iNUM = iNUM + 1
                        ReDim Preserve RastObj(iNUM)
                        RastObj(iNUM).Text = nom
                        CurObj = NewObj(9, 0)
                        ' inserisce il punto angolare
                        NewVert(CurObj, mom1 - (lato / 2), mom2 - (lato / 2))
                    Else
                        ' If no raster entry has the name, iNUM stays at the upper bound.
                        For j = LBound(RastObj) To UBound(RastObj)
                            If RastObj(j).Text = nom Then
                                iNUM = j
                                Exit For
                            End If
                        Next
                    End If
                    obj(CurObj).DistanzaReale = dlg_Mappa.Image.Width
                    obj(CurObj).Distanzamisurata = lato
                    ' f1 maps pixels to drawing units, so W equals lato. For example, with width
                    ' 640 and lato 200, f1 is 0.3125 and a 640 height also becomes 200.
                    Dim f1 = CSng((obj(CurObj).Distanzamisurata / obj(CurObj).DistanzaReale))
                    obj(CurObj).W = Convert.ToSingle(dlg_Mappa.Image.Width * f1)
                    RastObj(iNUM).Pic = dlg_Mappa.Image
                    obj(CurObj).h = Convert.ToSingle(dlg_Mappa.Image.Height * f1)
                    obj(CurObj).Text = nom
                    obj(CurObj).Risoluzione = 1
                Else
                    Dim nErr As Integer = 5012
                    Dim sStr As String = "Attention, technical problem with the service"
                    ' A missing image is treated as a service failure.
                    MessageBox.Show(Lr(nErr, sStr), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                End Using
            Catch ex As Exception
                ' The error is written to the console and shown to the user.
                Console.WriteLine($"{ex.Message}")
                ' Any exception is reported, and the method returns False without adding the map.
                MessageBox.Show(Lr(5012, "Attention, technical problem with the service") & Environment.NewLine & ex.Message, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        End If
        ' True is also returned when the checkbox is unchecked.
        Return True
    End Function

    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        ' Cancel leaves DatiG untouched, apart from the coefficient default set in the
        ' constructor.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Check_GeneraMappa_CheckedChanged(sender As Object, e As EventArgs) Handles Check_GeneraMappa.CheckedChanged
        ' The side length can be edited only while map generation is selected.
        Me.tb_LungLatoMappa.Enabled = Me.Check_GeneraMappa.Checked
    End Sub

    Private Sub Form_DatiGenerali_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
