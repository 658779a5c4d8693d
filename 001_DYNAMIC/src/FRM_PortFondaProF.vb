' Edits one deep-foundation record, FondazP(Provacorrente), in a dialog. Load copies its six input
' values into the text boxes and shows the three results that QProfonde computes from them. Any
' later edit to an input box recomputes those results. The OK button writes the inputs and the
' displayed results back to the same record, while Command1 closes without writing anything.
Imports Dormeto.Translation.ClassTranslate

Friend Class FRM_PortFondaProF
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Index into FondazP, fixed at load, so OK writes back to the record that was shown even if
	''' Provacorrente changes later.
	''' </summary>
	Private Jprova As Short


    Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdHelp.Click
        Call HTMLHelpContextual(Me, 1033, "")
	End Sub
	
	Private Sub Cmdok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdok.Click
		'**** aggiorna dati
		With FondazP(Jprova)
			.Lunghezza = ValR(_Text1_0.Text)
			.NsptMedioP = ValR(_Text1_1.Text)
			.NsptMedioL = ValR(_Text1_2.Text)
			.Diametro = ValR(_Text1_3.Text)
			.CoefL = ValR(_Text1_6.Text)
			.CoefP = ValR(_Text1_7.Text)
			' The results are parsed back from the formatted output boxes, so the saved values are
			' the two-decimal figures on screen rather than a fresh calculation.
			.PortanzaL = CSng(_Text1_4.Text)
			.PortanzaP = CSng(_Text1_5.Text)
			.Qamm = CSng(_Text1_8.Text)
			
		End With
		Call Me.Close()
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Call Me.Close()
	End Sub
	
    Private Sub FRM_PortFondaProF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        DormetoTrial.DemoOverlay.Cover(Me, ClassRegistrazione.VersioneGPA_WP() <> ClassRegistrazione.EVersion.FULL, Translate().CurrentLanguage)
        Jprova = Provacorrente
		Call Translate_TranslateForm(Me)
		Dim Fl, Cp, Qp As Single
		With FondazP(Jprova)
			' Each assignment below raises TextChanged and so runs SalvaDatiCalcola; the explicit
			' QProfonde call afterwards sets the final displayed results.
			_Text1_0.Text = .Lunghezza
			_Text1_1.Text = .NsptMedioP
			_Text1_2.Text = .NsptMedioL
			_Text1_3.Text = .Diametro
			_Text1_6.Text = .CoefL
			_Text1_7.Text = .CoefP
			
            Call QProfonde(.Diametro, .Lunghezza, .NsptMedioP, .NsptMedioL, .CoefP, .CoefL, Qp, Fl, Cp)
            _Text1_4.Text = (Format(Qp, "###,##0.00"))
            _Text1_5.Text = (Format(Fl, "###,##0.00"))
            _Text1_8.Text = (Format(Cp, "###,##0.00"))
        End With
	End Sub

    Private Sub SalvaDatiCalcola()
        Dim L, Np, Nl, Diam, Qp, Ql As Single
        Dim Fl, Fp, Ftot As Single

        ' Recalculation happens only when all six input boxes hold numbers; otherwise the three
        ' result boxes keep their previous text.
        If IsNumeric(_Text1_0.Text) AndAlso IsNumeric(_Text1_1.Text) AndAlso _
            IsNumeric(_Text1_2.Text) AndAlso IsNumeric(_Text1_3.Text) AndAlso _
            IsNumeric(_Text1_6.Text) AndAlso IsNumeric(_Text1_7.Text) Then

            L = ValR(_Text1_0.Text)
            Np = ValR(_Text1_1.Text)
            Nl = ValR(_Text1_2.Text)
            Diam = ValR(_Text1_3.Text)
            Qp = ValR(_Text1_6.Text)
            Ql = ValR(_Text1_7.Text)
            Call Module_PortanzaMod.QProfonde(Diam, L, Np, Nl, Ql, Qp, Fp, Fl, Ftot)

            _Text1_4.Text = (Format(Fp, "##,##0.00"))
            _Text1_5.Text = (Format(Fl, "##,##0.00"))
            _Text1_8.Text = (Format(Ftot, "##,##0.00"))
        End If
    End Sub

    Private Sub _Text1_0_TextChanged(sender As Object, e As EventArgs) Handles _Text1_0.TextChanged, _Text1_6.TextChanged, _Text1_7.TextChanged, _Text1_1.TextChanged, _Text1_3.TextChanged, _Text1_2.TextChanged
        SalvaDatiCalcola()

    End Sub
End Class
