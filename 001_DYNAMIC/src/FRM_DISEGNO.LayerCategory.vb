' Builds a per-layer summary of the current test and opens the classification dialog. The click
' handler checks that a test is selected, that its instrument has a nonzero step and that layers
' exist. Unless an entry already matches the test, it then appends one to the shared ProvaXCat
' array. The entry holds copied layer depths and descriptions, default indices, a soil-type label
' and two averages per layer from ValorimediNellostrato: one unscaled and one scaled by the
' instrument's correlation coefficient. FRM_CLASSIFICAZIONE is then shown modally and disposed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    Sub mnucategoriasustratigrafia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucategoriasustratigrafia.Click

        ' Any runtime error is skipped and execution moves to the next statement, so a failed
        ' lookup or array access leaves values at their defaults instead of stopping the handler.
        On Error Resume Next

        Dim IndiceStrumento As Short
        Dim CategoriaEsistente As Boolean
        Dim NuovaDim As Short
        Dim passo As Single
        Dim CoefCorrelazione As Single

        Dim J As Short
        Dim Il As Short
        Dim ValoriNspt() As Single
        Dim ValoriNcolpi() As Single
        Dim StratoLiquefacibile As Integer


        If Provacorrente = 0 Then
            Call GMsgBox(Lr(688, ir(10641)), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        IndiceStrumento = Find_Strumento(Provacorrente)
        ' The step divided by 100 becomes the depth added per reading in ValorimediNellostrato; a
        ' zero step would never advance depth, hence the check below.
        passo = Strumenti(IndiceStrumento).Passo / 100
        CoefCorrelazione = Strumenti(IndiceStrumento).Coefcorrelaznspt
        If passo = 0 Then
            Call GMsgBox(Lr(844, ir(10676)), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        Il = UBound(ProvaX(Provacorrente).strati, 1)
        If Il <= 0 Then
            Call GMsgBox(Lr(986, ir(11376)), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        ' An entry that already exists for this test is kept as it is, and the dialog opens on it
        ' without rebuilding.
        For J = 1 To UBound(ProvaXCat, 1)
            If ProvaXCat(J).Id = ProvaX(Provacorrente).Id Then
                CategoriaEsistente = True
            End If
        Next J

        Il = UBound(ProvaX(Provacorrente).strati, 1)
        If Il <= 0 Then
            Call GMsgBox(Lr(986, ir(11414)), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        If Not CategoriaEsistente Then
            ' The array grows by one slot and the new entry is filled below.
            NuovaDim = UBound(ProvaXCat, 1) + 1
            ReDim Preserve ProvaXCat(NuovaDim)
            StratoLiquefacibile = 0
            ' The flag becomes 1 if at least one layer has a liquefaction potential above 0 and
            ' below 1.
            For J = 1 To UBound(ProvaX(Provacorrente).strati, 1)
                If ValR(ProvaX(Provacorrente).strati(J).P_Incoerenti.Potenziale_LiqueFazione) > 0 Then
                    If ProvaX(Provacorrente).strati(J).P_Incoerenti.Potenziale_LiqueFazione < 1 Then
                        StratoLiquefacibile = 1
                    End If
                End If
            Next J
            ProvaXCat(NuovaDim).Id = Provacorrente
            ProvaXCat(NuovaDim).SiglaProva = ProvaX(Provacorrente).SiglaProva
            ProvaXCat(NuovaDim).Data = ProvaX(Provacorrente).Data
            ProvaXCat(NuovaDim).IndiceStrumento = ProvaX(Provacorrente).StrumentoID
            ProvaXCat(NuovaDim).PassoSrumento = passo
            ProvaXCat(NuovaDim).ArrotondareNspt = ProvaX(Provacorrente).ArrotondareNspt
            ProvaXCat(NuovaDim).StratoLiquefacibile = StratoLiquefacibile
            ' Each per-layer array is sized to the layer count Il, so index J below lines up with
            ' strati(J) and with the averages.
            ReDim Preserve ProvaXCat(NuovaDim).NColpi(Il)
            ReDim Preserve ProvaXCat(NuovaDim).VS(Il)
            ReDim Preserve ProvaXCat(NuovaDim).Nspt(Il)
            ReDim Preserve ProvaXCat(NuovaDim).Cu(Il)
            ReDim Preserve ProvaXCat(NuovaDim).Tipo(Il)
            ReDim Preserve ProvaXCat(NuovaDim).TipoDescrizione(Il)
            ReDim Preserve ProvaXCat(NuovaDim).z(Il)
            ReDim Preserve ProvaXCat(NuovaDim).CoefCorrelazione(Il)

            ReDim Preserve ProvaXCat(NuovaDim).Descrizione(Il)
            ReDim Preserve ProvaXCat(NuovaDim).IndiceOthaGoto(Il)
            ReDim Preserve ProvaXCat(NuovaDim).IndiceAutoreCu(Il)
            ReDim Preserve ProvaXCat(NuovaDim).IndiceEtaDeposito(Il)
            ReDim Preserve ProvaXCat(NuovaDim).IndiceAutoreCu(Il)

            ' The same averaging runs twice: with a coefficient of 1 for plain means and with the
            ' instrument coefficient for the Nspt means.
            Call ValorimediNellostrato(Provacorrente, ValoriNcolpi, passo, 1)
            Call ValorimediNellostrato(Provacorrente, ValoriNspt, passo, CoefCorrelazione)
            For J = 1 To UBound(ProvaXCat(NuovaDim).NColpi, 1)
                ProvaXCat(NuovaDim).Descrizione(J) = ProvaX(Provacorrente).strati(J).Descrizione
                ProvaXCat(NuovaDim).z(J) = ProvaX(Provacorrente).strati(J).z
                ProvaXCat(NuovaDim).NColpi(J) = ValoriNcolpi(J)
                ProvaXCat(NuovaDim).Nspt(J) = ValoriNspt(J)
                ProvaXCat(NuovaDim).CoefCorrelazione(J) = ProvaX(Provacorrente).strati(J).CoefCorrelazione
                ProvaXCat(NuovaDim).IndiceOthaGoto(J) = 1
                ProvaXCat(NuovaDim).IndiceAutoreCu(J) = 1
                ProvaXCat(NuovaDim).IndiceEtaDeposito(J) = 1
                ProvaXCat(NuovaDim).IndiceAutoreCu(J) = 1
                ' TipoTerr 1 and 2 map to their own labels, and 3 joins both labels with " o ".
                ' Any other value leaves Tipo at 0 and the description empty.
                Select Case ProvaX(Provacorrente).strati(J).TipoTerr
                    Case 2
                        ProvaXCat(NuovaDim).Tipo(J) = 2
                        ProvaXCat(NuovaDim).TipoDescrizione(J) = Lr(726, ir(11443))
                    Case 1
                        ProvaXCat(NuovaDim).Tipo(J) = 1
                        ProvaXCat(NuovaDim).TipoDescrizione(J) = Lr(727, ir(56123))
                    Case 3
                        ProvaXCat(NuovaDim).Tipo(J) = 3
                        ProvaXCat(NuovaDim).TipoDescrizione(J) = Lr(726, ir(11443)) & " o " & Lr(727, ir(56123))
                End Select

            Next J
        End If
        ' The dialog is modal, so Dispose runs only after it closes.
        FRM_CLASSIFICAZIONE.ShowDialog(Me)
        FRM_CLASSIFICAZIONE.Dispose()

    End Sub
    ''' <summary>
    ''' Averages the readings inside each layer. ValoriMedi is reallocated here and returned by
    ''' reference, and a layer holding no reading stays 0.
    ''' </summary>
    Sub ValorimediNellostrato(ByRef Jprova As Short, ByRef ValoriMedi() As Single, ByRef Passo As Single, ByRef CoefCorrelazione As Single)
        Dim Stratovalido As Integer

        Dim Topstrato As Single, BaseStrato As Single
        Dim I As Short
        Dim Alasso As Single
        Dim J As Short
        Dim Somma As Single
        Dim Dim1 As Short

        Dim1 = UBound(ProvaX(Jprova).strati, 1)
        ReDim ValoriMedi(Dim1)
        For J = 1 To UBound(ProvaX(Jprova).strati, 1)
            ' Layer J runs from the depth of layer J-1 down to its own, so strati(0) gives the top
            ' of the first layer.
            Topstrato = ProvaX(Jprova).strati(J - 1).z
            BaseStrato = ProvaX(Jprova).strati(J).z
            Alasso = 0
            Stratovalido = 0
            Somma = 0
            For I = 1 To UBound(ProvaX(Jprova).NColpi, 1)
                Alasso = Alasso + Passo
                ' The tolerance absorbs rounding in the summed depth, and a reading exactly at the
                ' top belongs to the layer above. Example: with Passo 0.2, top 0.4 and base 1.0,
                ' readings 3, 4 and 5 at 0.6, 0.8 and 1.0 qualify; values 4, 6 and 8 give 18/3 =
                ' 6.
                If Alasso >= Topstrato + 0.00001 And Alasso <= BaseStrato + 0.00001 Then
                    Stratovalido = Stratovalido + 1
                    Somma = Somma + ProvaX(Jprova).NColpi(I) * CoefCorrelazione
                End If
                If Alasso > BaseStrato Then Exit For
            Next I
            If Stratovalido > 0 Then ValoriMedi(J) = Math.Round(Somma / Stratovalido, 2)
        Next J
    End Sub
End Class
