''' <summary>
''' Binds the shared data objects DatiG, OpzChart, SintesiUscite and the ProvaX array to this
''' panel's controls in both directions. The Load handler fills every combo's item list and selects
''' entries from the current state; CaricaDati pushes the same state into the controls again, and
''' SalvaDatiGrid reads all of it back in one pass. Between those calls, each edit is also written
''' straight into the shared objects by its own event handler, and most display options then call
''' Redraw on FRM_DISEGNO.canvasVD. Every two-entry option combo follows one convention: index 0
''' means True and index 1 means False. Because setting a ComboBox SelectedIndex past its item count
''' raises an exception, the Load handler must fill the lists before CaricaDati runs.
''' </summary>
Friend Class USC_PD

    ''' <summary>
    ''' Copies the shared state into the controls. Only the values 0 and 1 of SintesiUscite are
    ''' matched, so any other value leaves CMBTipo_stampa's current selection as it is.
    ''' </summary>
    Public Sub CaricaDati()
        Select Case SintesiUscite
            Case 0
                Me.CMBTipo_stampa.SelectedIndex = 0
            Case 1
                Me.CMBTipo_stampa.SelectedIndex = 1
        End Select
        ' A True flag selects entry 0 and a False flag selects entry 1, which SalvaDatiGrid and
        ' the SelectedIndexChanged handlers read back the same way.
        If OpzChart.CarattStrumentali = True Then
            CMBCaratteristicheStrumentali.SelectedIndex = 0
        Else
            CMBCaratteristicheStrumentali.SelectedIndex = 1
        End If
        ' TBFont1 is a combo with a list of items, but its Text is assigned directly, so a stored
        ' size that is not in the list still shows as text.
        TBFont1.Text = OpzChart.DimensioneFont1
        If OpzChart.Visualizzadata = True Then
            CMBData.SelectedIndex = 0
        Else
            CMBData.SelectedIndex = 1
        End If
        If OpzChart.VisualizzaNote = True Then
            CMBNote.SelectedIndex = 0
        Else
            CMBNote.SelectedIndex = 1
        End If
        If OpzChart.VistaDinamica = True Then
            CMBVista_dinamica.SelectedIndex = 0
        Else
            CMBVista_dinamica.SelectedIndex = 1
        End If

        If SintesiUscite = 0 Then
            Me.CMBTipo_stampa.SelectedIndex = 0
        ElseIf SintesiUscite = 1 Then
            Me.CMBTipo_stampa.SelectedIndex = 1
        End If

        Me.txtCodiceComessa.Text = DatiG.CodiceCommessa
        Me.txtNumeroCertificatiAllegati.Text = DatiG.NumeroCertificatiAllegati

    End Sub

    ''' <summary>
    ''' Reads every field back from the controls at once, including text boxes whose TextChanged
    ''' handlers already keep DatiG up to date.
    ''' </summary>
    Public Sub SalvaDatiGrid()
        DatiG.Committente = TBCommittente.Text
        DatiG.Descrizione = TBDescrizione.Text
        DatiG.Localita = TBLocalità.Text
        DatiG.Operatore = TBOperatore_prova.Text
        DatiG.ContraenteGenerale = TBContraente_generale.Text

        DatiG.CodiceCommessa = txtCodiceComessa.Text
        DatiG.NumeroCertificatiAllegati = ValR(txtNumeroCertificatiAllegati.Text)

        ' Any index other than 1 becomes 0. With nothing selected, SelectedIndex is -1, which
        ' gives 0.
        SintesiUscite = CByte(If(CMBTipo_stampa.SelectedIndex = 1, 1, 0))
        ' Each flag is the result of comparing the index to 0, so entry 1 or an empty selection
        ' (-1) stores False.
        OpzChart.CarattStrumentali = CMBCaratteristicheStrumentali.SelectedIndex = 0
        OpzChart.Visualizzadata = CMBData.SelectedIndex = 0
        OpzChart.VisualizzaNote = CMBNote.SelectedIndex = 0
        OpzChart.VistaDinamica = CMBVista_dinamica.SelectedIndex = 0
        OpzChart.DimensioneFont1 = ValR(TBFont1.Text)
    End Sub

    ''' <summary>
    ''' Raising SelectedIndexChanged from the assignments below runs the handlers further down,
    ''' which write the same values back to OpzChart and redraw the canvas while the panel loads.
    ''' </summary>
    Private Sub FRM_PannelloDestro_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        TableLayoutPanel1.BorderStyle = BorderStyle.None
        TableLayoutPanel1.Dock = DockStyle.Fill

        ' The font sizes 0.1 to 0.6 are offered as strings. Text typed into TBFont1 is handled
        ' separately by its TextUpdate handler.
        Dim realArr2() As Single = New Single() {0.1, 0.2, 0.3, 0.4, 0.5, 0.6}

        With TBFont1
            .Items.Clear()
            For Each ff As Single In realArr2 : .Items.Add(ff.ToString) : Next
        End With
        TBFont1.Text = OpzChart.DimensioneFont1

        With CmbStampe
            .Items.Clear()
            .Items.Add(Lr(737, "Landscape"))
            .Items.Add(Lr(736, "Portrait"))
        End With

        With CMBVista_dinamica
            .Items.Clear()
            .Items.Add(Lr(737, "Landscape"))
            .Items.Add(Lr(736, "Portrait"))
        End With
        With CMBNote
            .Items.Clear()
            .Items.Add(Lr(737, "Landscape"))
            .Items.Add(Lr(736, "Portrait"))
        End With
        With CMBVista_dinamica
            .Items.Clear()
            .Items.Add(Lr(737, "Landscape"))
            .Items.Add(Lr(736, "Portrait"))
        End With
        With CMBData
            .Items.Clear()
            .Items.Add(Lr(737, "Landscape"))
            .Items.Add(Lr(736, "Portrait"))
        End With
        With CMBTipo_stampa
            .Items.Clear()
            .Items.Add(Lr(906, "con Foro media campione"))
            .Items.Add(Lr(907, "solo Dati Grezzi"))
            ' Any SintesiUscite other than 1 selects entry 0. For example, 1 gives 1, while 0 or 2
            ' gives 0.
            .SelectedIndex = If(SintesiUscite = 1, 1, 0)
        End With

        With CMBCaratteristicheStrumentali
            .Items.Clear()
            .Items.Add(Lr(737, "Landscape"))
            .Items.Add(Lr(736, "Portrait"))
            .SelectedIndex = If(OpzChart.CarattStrumentali, 0, 1)
        End With

        ' CmbStampe follows SintesiUscite. A value other than 0 or 1 leaves it with no selection.
        Select Case SintesiUscite
            Case 0
                CmbStampe.SelectedIndex = 0
            Case 1
                CmbStampe.SelectedIndex = 1
        End Select
        If OpzChart.CarattStrumentali = True Then
            CMBCaratteristicheStrumentali.SelectedIndex = 0
        Else
            CMBCaratteristicheStrumentali.SelectedIndex = 1
        End If
        If OpzChart.Visualizzadata = True Then
            CMBData.SelectedIndex = 0
        Else
            CMBData.SelectedIndex = 1
        End If
        If OpzChart.VisualizzaNote = True Then
            CMBNote.SelectedIndex = 0
        Else
            CMBNote.SelectedIndex = 1
        End If
        If OpzChart.VistaDinamica = True Then
            CMBVista_dinamica.SelectedIndex = 0
        Else
            CMBVista_dinamica.SelectedIndex = 1
        End If

    End Sub

    ''' <summary>
    ''' Each keystroke writes the text straight into DatiG, so DatiG is current even when
    ''' SalvaDatiGrid is never called.
    ''' </summary>
    Private Sub TBCommittente_TextChanged(sender As Object, e As EventArgs) Handles TBCommittente.TextChanged
        DatiG.Committente = TBCommittente.Text
    End Sub

    Private Sub TBDescrione_TextChanged(sender As Object, e As EventArgs) Handles TBDescrizione.TextChanged
        DatiG.Descrizione = TBDescrizione.Text
    End Sub

    Private Sub TBLocalità_TextChanged(sender As Object, e As EventArgs) Handles TBLocalità.TextChanged
        DatiG.Localita = TBLocalità.Text
    End Sub

    Private Sub TBOperatore_prova_TextChanged(sender As Object, e As EventArgs) Handles TBOperatore_prova.TextChanged
        DatiG.Operatore = TBOperatore_prova.Text
    End Sub

    Private Sub TBContraente_generale_TextChanged(sender As Object, e As EventArgs) Handles TBContraente_generale.TextChanged
        DatiG.ContraenteGenerale = TBContraente_generale.Text
    End Sub

    ''' <summary>
    ''' The record index comes from TxtIndiceProva through Val, so non-numeric text gives 0 and
    ''' "12abc" gives 12. Only the upper bound is checked here, so index 0 can be edited, unlike in
    ''' the coordinate handlers.
    ''' </summary>
    Private Sub TBSigla_prova_TextChanged(sender As Object, e As EventArgs) Handles TBSigla_prova.TextChanged
        Dim Indice As Integer
        Indice = Val(TxtIndiceProva.Text)
        If Indice > UBound(ProvaX) Then Exit Sub
        ProvaX(Indice).SiglaProva = Me.TBSigla_prova.Text
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub TBX_TextChanged(sender As Object, e As EventArgs) Handles TBX.TextChanged
        Dim Indice As Integer
        Indice = Val(TxtIndiceProva.Text)

        ' Index 0, which also results from empty or non-numeric text, is rejected, so coordinates
        ' change only for entries from 1 up to UBound(ProvaX).
        If Indice = 0 Then Exit Sub
        If Indice > UBound(ProvaX) Then Exit Sub

        ProvaX(Indice).Vert(1).x = ValR(Me.TBX.Text)
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub TBY_TextChanged(sender As Object, e As EventArgs) Handles TBY.TextChanged
        Dim Indice As Integer
        Indice = Val(TxtIndiceProva.Text)
        If Indice = 0 Then Exit Sub
        If Indice > UBound(ProvaX) Then Exit Sub

        ProvaX(Indice).Vert(1).Y = ValR(Me.TBY.Text)
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub TBZ_TextChanged(sender As Object, e As EventArgs) Handles TBZ.TextChanged
        Dim Indice As Integer
        Indice = Val(TxtIndiceProva.Text)
        If Indice = 0 Then Exit Sub
        If Indice > UBound(ProvaX) Then Exit Sub

        ProvaX(Indice).Vert(1).z = ValR(Me.TBZ.Text)
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub TBNote_TextChanged(sender As Object, e As EventArgs) Handles TBNote.TextChanged
        Dim i As Integer
        i = Val(TxtIndiceProva.Text)
        If i > UBound(ProvaX) Then Exit Sub

        ' Leading and trailing spaces are trimmed before the note is stored. Index 0 is accepted,
        ' as with the sigla.
        ProvaX(i).Note = Trim(TBNote.Text)
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub TBFont2_TextChanged(sender As Object, e As EventArgs)
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub


    ''' <summary>
    ''' The dialog opens on the button's current colour. Whatever colour it returns becomes the
    ''' button colour and is stored in ProvaX as the packed integer from ToArgb, then the canvas is
    ''' redrawn and the dialog is disposed.
    ''' </summary>
    Private Sub Piccolore_Click(sender As Object, e As EventArgs) Handles Piccolore.Click
        Dim DialogoColore As ColorDialog = New ColorDialog()
        Dim indice As Integer = Val(Me.TxtIndiceProva.Text)
        DialogoColore.Color = Me.Piccolore.BackColor
        DialogoColore.ShowDialog(Me)
        Me.Piccolore.BackColor = DialogoColore.Color
        ProvaX(indice).ColoreProva = Me.Piccolore.BackColor.ToArgb

        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)

        DialogoColore.Dispose()
    End Sub

    ''' <summary>
    ''' Updates the flag with no redraw, unlike the note, date and dynamic view handlers.
    ''' </summary>
    Private Sub CMBCaratteristicheStrumentali_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMBCaratteristicheStrumentali.SelectedIndexChanged
        OpzChart.CarattStrumentali = CMBCaratteristicheStrumentali.SelectedIndex = 0

    End Sub

    Private Sub CMBTipo_stampa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMBTipo_stampa.SelectedIndexChanged
        ' Stores the raw index with no redraw, while SalvaDatiGrid maps the same index to 0 or 1.
        SintesiUscite = CMBTipo_stampa.SelectedIndex
    End Sub

    Private Sub CMBNote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMBNote.SelectedIndexChanged
        OpzChart.VisualizzaNote = CMBNote.SelectedIndex = 0
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub CMBData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMBData.SelectedIndexChanged
        OpzChart.Visualizzadata = CMBData.SelectedIndex = 0
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub CMBVista_dinamica_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMBVista_dinamica.SelectedIndexChanged
        OpzChart.VistaDinamica = CMBVista_dinamica.SelectedIndex = 0
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    ''' <summary>
    ''' Covers picks from the dropdown list, and TextUpdate covers typed text, so either way the
    ''' size reaches OpzChart and the canvas is redrawn.
    ''' </summary>
    Private Sub TBFont1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TBFont1.SelectedIndexChanged
        OpzChart.DimensioneFont1 = ValR(TBFont1.Text)
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    Private Sub TBFont1_TextUpdate(sender As Object, e As EventArgs) Handles TBFont1.TextUpdate
        OpzChart.DimensioneFont1 = ValR(TBFont1.Text)
        Redraw(FRM_DISEGNO.canvasVD, 1, 0, False)
    End Sub

    ''' <summary>
    ''' Keeps DatiG in step with each edit, as the other DatiG text handlers do.
    ''' </summary>
    Private Sub txtCodiceComessa_TextChanged(sender As Object, e As EventArgs) Handles txtCodiceComessa.TextChanged
        DatiG.CodiceCommessa = txtCodiceComessa.Text
    End Sub

    Private Sub txtNumeroCertificatiAllegati_TextChanged(sender As Object, e As EventArgs) Handles txtNumeroCertificatiAllegati.TextChanged
        DatiG.NumeroCertificatiAllegati = ValR(txtNumeroCertificatiAllegati.Text)
    End Sub

End Class
