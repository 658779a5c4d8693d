' Edits one continuous penetrometric test record in the shared ProvaX array, at the index taken
' from Provacorrente when the form loads. The Load handler fills the instrument and falda combos,
' the falda grid and the fields from that record. Where no latitude and longitude are saved, it
' shows the stored map point converted to WGS84. On OK, SalvaDati validates the input and checks
' the chosen instrument with TestDatistrumentali. It then writes everything back into
' ProvaX(JAnalysis), snaps the depth to the instrument step, copies the record into ProvaXPasso
' and calls Put_FileTemp. The ItemData entries carry instrument ids through the combo, so saving
' uses the id and not the list position.
Friend Partial Class Form_ProvaContinuo
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Index into ProvaX of the record being edited. Load sets it from Provacorrente before any
	''' use. SalvaDati writes to it and skips it in the duplicate-name check.
	''' </summary>
	Private JAnalysis As Short
	
    Private nuovaProva As Boolean 'Parametro nuovaprova
    Private Sub CmdAnnulla_Click()
        Me.Close()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before any designer control is touched. The flag defaults to
    ''' False when the argument is omitted.
    ''' </summary>
    Public Sub New(Optional ByVal nuovaProva As Boolean = False)
        InitializeComponent()
        Me.nuovaProva = nuovaProva

    End Sub


    ''' <summary>
    ''' Combo entry pairing an instrument Id with its display text. The combo shows Name through
    ''' DisplayMember, and the handlers cast SelectedItem back to ItemData to read _ID.
    ''' </summary>
    Public Structure ItemData
        Public _ID As Integer
        Public _Name As String

        Public Sub New(ByVal ID As Integer, ByVal Name As String)
            _ID = ID
            _Name = Name
        End Sub

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal Value As String)
                _Name = Value
            End Set
        End Property
    End Structure
    ''' <summary>
    ''' Returns False at the first failed check after showing a message. Checks run in this order:
    ''' name, the three coordinate fields, instrument choice, instrument data, duplicate name. Only
    ''' after these does it change ProvaX(JAnalysis), and later rejections restore the Prima
    ''' snapshot before returning.
    ''' </summary>
    Public Function SalvaDati() As Boolean

        'Programma per salvare campi modulo
        Dim qt As Short
        Dim L As Integer

        Dim ProfOld As Single
        Dim prm2 As Single
        Dim Stri2 As String
        Dim J As Short

        'If per controllo dati
        If Len(_Text1_0.Text) = 0 Then
            GMsgBox(Lr(854), MsgBoxStyle.Information, My.Application.Info.Title)
            Return False
        End If


        If Not IsNumeric(lab_lat.Text) Then
            GMsgBox(Lr(787) & ".  Latitude", MsgBoxStyle.Information, My.Application.Info.Title)
            Return False
        End If


        If Not IsNumeric(lab_long.Text) Then
            GMsgBox(Lr(787) & ".  Longitude", MsgBoxStyle.Information, My.Application.Info.Title)
            Return False
        End If

        If Not IsNumeric(lab_quota.Text) Then
            GMsgBox(Lr(787) & ".  Altitude", MsgBoxStyle.Information, My.Application.Info.Title)
            Return False
        End If


        If Cmbstrumenti.SelectedIndex = -1 Then
            GMsgBox(Lr(855), MsgBoxStyle.Information)
            Return False
        End If



        If TestDatistrumentali() = True Then Return False

        Stri2 = Trim(_Text1_0.Text)


        ' Compares the trimmed name with every other test from index 1, case-sensitively. The
        ' edited record is skipped, so saving it under its own name passes.
        For J = 1 To UBound(ProvaX)
            If JAnalysis <> J Then
                If ProvaX(J).SiglaProva = Stri2 Then
                    GMsgBox(Lr(856), MsgBoxStyle.Information)
                    Return False
                End If
            End If
        Next

        'conto quante quote falda ci sono
        ' With every row numeric, no row ends the count and all of them are levels.
        qt = FG3.Rows.Count - 1
        ' Counts leading numeric rows in column 0. If rows 1 and 2 hold numbers and row 3 is
        ' empty, qt is 2; if row 1 is empty, qt is 0.
        For L = 1 To FG3.Rows.Count - 1
            If Not IsNumeric(FG3.Item(L, 0)) Then
                qt = L - 1
                Exit For
            End If
        Next

        'output
        ' The record as it was, put back when a check below rejects the save. Vert is copied
        ' because its points are written in place.
        Dim Prima As ProvaSCPT = ProvaX(JAnalysis)
        Prima.Vert = CType(Prima.Vert.Clone(), Coord())
        ' Sets the upper bound of Qfalda to qt and keeps existing entries. Only indices 1 to qt
        ' are filled below.
        ReDim Preserve ProvaX(JAnalysis).Qfalda(qt)


        'salvataggio dati
        With ProvaX(JAnalysis)
            ' The cast is safe to read here because SelectedIndex was checked to be set above.
            .StrumentoID = CType(Cmbstrumenti.SelectedItem, ItemData)._ID
            .SiglaProva = _Text1_0.Text


            .Vert(0).x = ValR(lab_lat.Text)
            .Vert(0).Y = ValR(lab_long.Text)
            .Vert(0).z = ValR(lab_quota.Text)

            'localizzazione rispetto alla carta
            'esegue la localizzazione solo se è impostato il baricentro nelle impostazioni locali
            If .Vert(0).x <> 0 OrElse .Vert(0).Y <> 0 Then
                If DatiG.GetLatitude() <> 0 OrElse DatiG.GetLongitude() <> 0 Then
                    Dim coordTemp As Double()
                    coordTemp = WGS84ToCadCoord(.Vert(0).x, .Vert(0).Y, .Vert(0).z)
                    If Math.Abs(coordTemp(0)) <= 100000 AndAlso Math.Abs(coordTemp(1)) <= 100000 Then
                        .Vert(1).x = coordTemp(0)
                        .Vert(1).Y = coordTemp(1)
                        .Vert(1).z = coordTemp(2)
                    End If

                End If
            End If

            ' Val reads only a dot as the decimal mark, so commas are replaced first; Abs drops
            ' the sign, so "-12,5" becomes 12.5.
            .Prof = CSng(Math.Abs(Val(Replace(_Text1_4.Text, ",", "."))))
            .DimensioneForo = ValR(_Text1_5.Text)
            .Data = TbData.Text
            .Note = Trim(Txt_Note.Text)
            .ColoreProva = _cColor_0.BackColor.ToArgb
            .ColoreProva = System.Drawing.ColorTranslator.ToOle(_cColor_0.BackColor) ' coloreprova
            .CoefCorrelazVariabile = CheckNsptVariabile.CheckState = CheckState.Checked

            .ag = ValR(CbSisma.Text)

            ' With no selection (index -1), PreseFalda keeps its stored value.
            Select Case ComboFalda.SelectedIndex
                Case 0
                    .PreseFalda = True
                Case 1
                    .PreseFalda = False
            End Select


            'acquisizione quote falda
            ProfOld = -32000 'reset della profondita

            For L = 1 To qt
                .Qfalda(L).Qi = Math.Abs(ValR(FG3.Item(L, 0)))
                .Qfalda(L).Qs = Math.Abs(ValR(FG3.Item(L, 1)))
                ' A first-level lower depth of 0 is raised to 0.1 before the ordering test.
                If .Qfalda(1).Qi <= 0 Then .Qfalda(1).Qi = 0.1
                ' Each level needs Qi strictly below Qs. The message appends the row number L, and
                ' the record is rolled back.
                If .Qfalda(L).Qi >= .Qfalda(L).Qs Then
                    GMsgBox(Lr(822) & L, MsgBoxStyle.Information)
                    ProvaX(JAnalysis) = Prima
                    Return False
                End If
                'controlla la profondita e con la maggiore la scrive
                If .Qfalda(L).Qs > ProfOld Then
                    ProfOld = .Qfalda(L).Qs
                End If
            Next


            ' The test depth must reach the deepest level: levels ending at 8 with Prof 6 are
            ' rejected. With no levels, -32000 lets this pass.
            If ProfOld > .Prof Then
                GMsgBox(Lr(560), MsgBoxStyle.ApplicationModal)
                ProvaX(JAnalysis) = Prima
                Return False
            End If

            ' Depths over 60 need confirmation; answering No rolls the record back and aborts.
            If .Prof > 60 Then
                If GMsgBox(Lr(823), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then ProvaX(JAnalysis) = Prima : Return False
            End If

            ' No levels in the grid forces PreseFalda off, whatever the combo says.
            If qt <= 0 Then .PreseFalda = False

            ' J is reused here as an index into Strumenti.
            J = Find_Strumento(JAnalysis)

            ' Prof*100 must be a multiple of Passo, otherwise it is rounded to the nearest one.
            ' Example: Prof 5.37 with Passo 10 leaves 7, so Prof becomes CInt(53.7)*0.1 = 5.4.
            ' CInt rounds halves to even, so 52.5 gives 52.
            If (.Prof * 100) Mod Strumenti(J).Passo <> 0 Then
                prm2 = CInt(ProvaX(JAnalysis).Prof * 100 / Strumenti(J).Passo) * (Strumenti(J).Passo / 100.0#)
                .Prof = prm2
            End If

            ' ProvaXPasso is resized to reach JAnalysis and then receives the record as it stands
            ' after rounding, before the certificate string below is built.
            ReDim Preserve ProvaXPasso(JAnalysis)

            ProvaXPasso(JAnalysis) = ProvaX(JAnalysis) 'To calculation prof


            ' The three parts are joined with "-". Load refills the boxes only when splitting
            ' gives exactly three parts, so a part containing "-" will not be shown again.
            .Certificato = Trim(TextCertificato1.Text) & "-" & Trim(TextCertificato2.Text) & "-" & Trim(TextCertificato3.Text)

            ' Runs only once every check has passed, just before True is returned.
            Put_FileTemp(MDIFORM1.File1)

        End With
        Return True
    End Function


    ''' <summary>
    ''' Fills the controls from the record at Provacorrente. JAnalysis is set before the grid block
    ''' reads it, and each combo is filled before its selection is assigned.
    ''' </summary>
    Private Sub FRM_GenericContinuo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Load campi dell'analisi scelta
        Dim stri As Short

        Dim buff As String

        'initializing grid
        FG3.GetCellRange(1, 0, FG3.Rows.Count - 1, FG3.Cols.Count - 1).Data = ""

        GroupBox_UTM.Visible = False

        'eseguito qui l'allineamento per tenerlo in linea
        Dim diffX As Integer = GroupBox_WGS84.Location.X - GroupBox_UTM.Location.X

        If diffX > 0 Then
            GroupBox_WGS84.Location = New Point(GroupBox_UTM.Location.X, GroupBox_WGS84.Location.Y)
            bModificaWGS.Location = New Point(bModificaWGS.Location.X - diffX, bModificaWGS.Location.Y) 'aggiorno pulsante modifica wgs84
        End If


        'icona della form
        Try
            ' If the icon cannot be extracted, the error is ignored and the form keeps its current
            ' icon.
            Icon = System.Drawing.Icon.ExtractAssociatedIcon(System.Windows.Forms.Application.ExecutablePath)
        Catch ex As Exception
        End Try

        Call Translate_TranslateForm(Me)

        ' The button is shown only when the current language is "es".
        PushDormetoPs.Visible = (Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage = "es")

        buff = Lr(3032, "Local Coordinates") + " (UTM WGS 84) "

        GroupBox_UTM.Text = buff

        GroupBox_WGS84.Text = buff + " (WGS 84) "

        'riempimento della combobox dei valori di accelerazione
        With CbSisma
            ' Fixed acceleration choices. CbSisma.Text is assigned later from the record, so a
            ' stored value outside this list still shows, and SalvaDati reads the text back.
            .Items.Clear()
            .Items.Add("0.132 g")
            .Items.Add("0.10 g")
            .Items.Add("0.15 g")
            .Items.Add("0.176 g")
        End With


        JAnalysis = Provacorrente

        Text = Lr(775) & " Continuous Penetrometric Test :" & ProvaX(Provacorrente).SiglaProva
        SSPanel7_panel.Text = Text

        'riempimento Combo Strumento
        With Cmbstrumenti
            .Items.Clear()
            Dim selIndex As Short
            ' Combo entries follow Strumenti from index 1, hence the -1 below. If no Id matches,
            ' selIndex stays 0 and the selection becomes -1, so SalvaDati asks for a choice.
            For stri = 1 To UBound(Strumenti)
                .Items.Add(New ItemData(Strumenti(stri).Id, Strumenti(stri).Tipo))

                If ProvaX(Provacorrente).StrumentoID = Strumenti(stri).Id Then
                    selIndex = stri
                End If
            Next

            .SelectedIndex = selIndex - 1

            .DisplayMember = "Name" 'member's name we require to be shown in combobox
        End With


        'riempimento cmbfalda
        With ComboFalda
            .Items.Clear()
            .Items.Add(Lr(780))
            .Items.Add(Lr(781))

        End With
        'Riempimento Grid
        Flex_HeaderGriglia(FG3, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 50)
        With FG3
            .Item(0, 0) = Lr(755) & " /" & Lr(782) & " (m) "
            .Item(0, 1) = Lr(755) & " /" & Lr(783) & " (m) "

            'data visualizzazione da variabile globale
            With ProvaX(JAnalysis)
                ' Grid row L shows Qfalda(L) with two decimals; entry 0 is not shown.
                For stri = 1 To UBound(ProvaX(JAnalysis).Qfalda)
                    FG3.Item(stri, 0) = Format(ProvaX(JAnalysis).Qfalda(stri).Qi, "0.00")

                    FG3.Item(stri, 1) = Format(ProvaX(JAnalysis).Qfalda(stri).Qs, "0.00")

                Next


                ' An unset colour (0) is replaced by a default before the swatch is drawn. Values
                ' are OLE colours, which is the form SalvaDati stores.
                If .ColoreProva = 0 Then .ColoreProva = 65280    ' coloreprova
                _cColor_0.BackColor = System.Drawing.ColorTranslator.FromOle(.ColoreProva)

                TbData.Text = .Data

                Dim Lat, Lon, Quota As Double

                Lat = .Vert(0).x
                Lon = .Vert(0).Y
                Quota = .Vert(0).z

                ' With no saved latitude and longitude, and a reference centre set, the stored map
                ' point is converted back to WGS84 when there is one. Otherwise the centre is
                ' shown and altitude keeps the stored z. Without a centre, both stay 0.
                If Lat = 0 AndAlso Lon = 0 Then
                    If DatiG.GetLatitude() <> 0 OrElse DatiG.GetLongitude() <> 0 Then
                        If .Vert(1).x <> 0 OrElse .Vert(1).Y <> 0 Then
                            Dim coord As Double() = CadCoordToWGS84(.Vert(1).x, .Vert(1).Y, .Vert(1).z)

                            Lat = coord(0)
                            Lon = coord(1)
                            Quota = coord(2)
                            'coordinate in WGS84
                        Else
                            Lat = DatiG.GetLatitude()
                            Lon = DatiG.GetLongitude()
                        End If
                    End If
                End If

                lab_lat.Text = Lat
                lab_long.Text = Lon
                lab_quota.Text = Quota

                _Text1_0.Text = .SiglaProva
                _Text1_4.Text = .Prof
                _Text1_5.Text = .DimensioneForo
                _Txt_Note.Text = .Note

                'accelerazione sismica
                CbSisma.Text = .ag

                If .PreseFalda = True Then
                    ComboFalda.SelectedIndex = 0
                Else
                    ComboFalda.SelectedIndex = 1
                End If

            End With

            ' Both conditions are evaluated with And; the boxes are filled only for exactly three
            ' parts.
            If Len(ProvaX(JAnalysis).Certificato) > 0 And InStr(ProvaX(JAnalysis).Certificato, "-") > 0 Then
                Dim arr
                arr = Split(ProvaX(JAnalysis).Certificato, "-")

                If UBound(arr) = 2 Then
                    TextCertificato1.Text = arr(0)
                    TextCertificato2.Text = arr(1)
                    TextCertificato3.Text = arr(2)
                End If

            End If

            ' Only ever checks the box; a False value leaves it as it is.
            If ProvaX(JAnalysis).CoefCorrelazVariabile = True Then
                CheckNsptVariabile.CheckState = CheckState.Checked
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the selected instrument has any parameter at or below zero. All seven
    ''' checks run, so each failing one shows its own message. If the selected Id is not in
    ''' Strumenti, K3 stays -1 and the result is False.
    ''' </summary>
    Public Function TestDatistrumentali() As Boolean
        Dim K As Short
        Dim T As Object
        Dim K3 As Short
        Dim IdStrumento As Short


        T = False


        IdStrumento = CType(Cmbstrumenti.SelectedItem, ItemData)._ID
        K3 = -1

        For K = 1 To UBound(Strumenti)
            ' There is no Exit For, so when Ids repeat the last match wins.
            If Strumenti(K).Id = IdStrumento Then K3 = K
        Next



        If K3 > 0 Then

            With Strumenti(K3)

                If .Passo <= 0 Then
                    GMsgBox(Lr(857), MsgBoxStyle.Information)
                    T = True
                End If

                If .PesoMaglio <= 0 Then
                    GMsgBox(Lr(858), MsgBoxStyle.Information)
                    T = True
                End If

                If .Volata <= 0 Then
                    GMsgBox(Lr(859), MsgBoxStyle.Information)
                    T = True
                End If

                If .Areap <= 0 Then
                    GMsgBox(Lr(860), MsgBoxStyle.Information)
                    T = True
                End If

                If .Pesoaste <= 0 Then
                    GMsgBox(Lr(861), MsgBoxStyle.Information)
                    T = True
                End If

                If .Massapassiva <= 0 Then
                    GMsgBox(Lr(862), MsgBoxStyle.Information)
                    T = True
                End If

                If .Coefcorrelaznspt <= 0 Then
                    GMsgBox(Lr(863), MsgBoxStyle.Information)
                    T = True
                End If

            End With

        End If

        TestDatistrumentali = T
    End Function
    Private Sub GroupBox1_MouseUp(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef Y As Single)
    End Sub
    Private Sub mnulocalizza_Click()
        'menu meniù' veloci
        'menu localizza

    End Sub

    Private Sub PushButton1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButton1.Click
        ' After a Yes, the three certificate boxes get fixed parts.
        If GMsgBox(Lr(3076, "Verify certificate in the Contoso page ?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Information, My.Application.Info.Title) = MsgBoxResult.Yes Then
            TextCertificato1.Text = "CONTOSO"
            TextCertificato2.Text = "CP"
            TextCertificato3.Text = "01"

        End If


    End Sub

    ''' <summary>
    ''' UseShellExecute lets the system open the address in the default browser; any failure is
    ''' shown as a warning instead of being thrown.
    ''' </summary>
    Private Sub PushDormetoPS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushDormetoPs.Click
        Try
            Process.Start(New ProcessStartInfo("https://www.contoso.example/pagine/accessori-qualita-prezza/set-penetrometri/") With {.UseShellExecute = True})

        Catch ex As Exception

            MessageBox.Show(ex.Message, Lr(5009, "Contoso"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub Cmbstrumeni_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmbstrumenti.SelectedIndexChanged

        ' When the selection is cleared, SelectedItem is Nothing and converts to an ItemData with
        ' _ID 0.
        Dim IndPK As Integer = CType(Cmbstrumenti.SelectedItem, ItemData)._ID


        Dim I As Integer

        For I = 1 To UBound(Strumenti)
            If IndPK = Strumenti(I).Id Then
                Exit For
            End If
        Next
    End Sub


    Private Sub cmdok_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        ' DialogResult is set only after a successful save, which closes the form when it is shown
        ' modally. On failure the form stays open with the user's edits.
        If SalvaDati() Then DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub _cColor_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cColor_0.Click
        'colore dell'elemento
        Dim cDialogo As New ColorDialog

        Try
            cDialogo.Color = _cColor_0.BackColor
            ' The swatch changes only when the dialog returns OK.
            If cDialogo.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _cColor_0.BackColor = cDialogo.Color
            End If
        Catch ex As Exception
            'se cancellano la form si verifica errore
        End Try


    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub bModificaWGS_Click(sender As Object, e As EventArgs) Handles bModificaWGS.Click
        'UTM WGS84 or WGS 84 Window
        If MDIFORM1.ServiziWebBloccati Then Exit Sub

        If ValR(lab_lat.Text) = 0 And ValR(lab_long.Text) = 0 Then Exit Sub

        Using PFOSM As New Form_Mappa(lab_lat.Text & ", " & lab_long.Text)
            If PFOSM.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                lab_lat.Text = PFOSM.Lat
                lab_long.Text = PFOSM.Longit
                Exit Sub
            End If

        End Using

    End Sub

    Private Sub FRM_GenericContinuo_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' Opens the help for this form when the caption help button is clicked.
        HTMLHelpGeneral(Me)
    End Sub

End Class
