''' <summary>
''' Edits the inputs of an oedometric modulus calculation kept in the shared EdomBiedermannDati
''' record, and shows its results. On load the record is seeded from the first layer of the current
''' test and copied into the controls. Calcola writes the controls back through SalvaDati, then
''' calls Edom_Biedermann and shows w1, w2 and Edom. The confirm button saves and closes without
''' recalculating.
''' </summary>
Friend Class FRM_EDOM_BIEDERMANN
 
    Private Sub cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd.Click
        SalvaDati()
        Me.Close()

    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Calcola()
    End Sub

 

    Private Sub FRM_EDOM_BIEDERMANN_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The demo overlay covers the form whenever the registered version is not FULL.
        DormetoTrial.DemoOverlay.Cover(Me, ClassRegistrazione.VersioneGPA_WP <> ClassRegistrazione.EVersion.FULL, Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)

        Translate_TranslateForm(Me)
        Me.Text = LR(427, "") & ""

        ' Seeds the record from layer 1, passing TipoTerr minus one so it becomes a zero-based
        ' index. Any exception is discarded, so the form still opens with the record's existing
        ' values.
        Try
            With ProvaX(Provacorrente)
                Edom_Biedermann_Init(.strati(1).NsptMedio, .strati(1).TipoTerr - 1)
            End With
        Catch ex As Exception

        End Try


        With CmbTipoPenetrometro
            .Items.Clear()
            .Items.Add("Soft soil: Limit 150 Blows/m")
            .Items.Add("Rock: Refusal 30 Blows/m")
        End With

        With CmbTipoTerreno
            .Items.Clear()
            .Items.Add(LR(635, ""))
            .Items.Add(LR(925, ""))
        End With

        ' This runs after both combos are filled, because setting SelectedIndex beyond the item
        ' count throws.
        With EdomBiedermannDati
            TBTensioneBasefondazione.Text = .sigmaPv
            TBTensioneBasefondazioneIncremento.Text = .DeltaSigmaV
            TBN10L.Text = .N10L
            TBN10H.Text = .N10H
            TbWL.Text = .WL
            TBIP.Text = .Ip
            CmbTipoPenetrometro.SelectedIndex = .TipoPenetrometro
            CmbTipoTerreno.SelectedIndex = .TipoTerreno_Renamed
            TbW1W2.Text = "w1=" & .w1 & " w2=" & .w2
            TBEdom.Text = Format(.Edom, "#,##0")
        End With
    End Sub


    ''' <summary>
    ''' Only inputs are written here; w1, w2 and Edom are left untouched.
    ''' </summary>
    Public Sub SalvaDati()
        With EdomBiedermannDati
            .sigmaPv = ValR(TBTensioneBasefondazione.Text)
            .DeltaSigmaV = ValR(TBTensioneBasefondazioneIncremento.Text)
            .N10L = ValR(TBN10L.Text)
            .N10H = ValR(TBN10H.Text)
            .TipoPenetrometro = Val(CmbTipoPenetrometro.SelectedIndex)
            .TipoTerreno_Renamed = CmbTipoTerreno.SelectedIndex
            .Ip = ValR(TBIP.Text)
            .WL = ValR(TbWL.Text)
        End With
    End Sub

    Public Sub Calcola()
        SalvaDati()
        With EdomBiedermannDati
            Edom_Biedermann(.TipoTerreno_Renamed, .TipoPenetrometro, .Ip, .WL, .N10L, .N10H, .sigmaPv, .DeltaSigmaV, .w1, .w2, .Edom)
            TbW1W2.Text = .w1 & " e " & .w2
            ' Edom 12345.6 shows as "12,346 kPa" (the separator follows the culture), whereas the
            ' load path shows no unit.
            TBEdom.Text = Format(.Edom, "#,##0 kPa")
        End With
    End Sub

    Private Sub FRM_EDOM_BIEDERMANN_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HTMLHelpContextual(Me, 1456, "")
    End Sub
End Class
